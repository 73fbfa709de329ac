Option Strict On
Option Explicit On
''' <summary>
''' Checks that the expander gates reached through the candidate pin take their input values in
''' increasing sort order across the circuit, so no value is used twice along one path.
''' Expansion_gate_inputs_NOT_sorted clears Expansion_gate_sort, then traces backward from the
''' candidate pin and forward through earlier pins. Each trace records every reached gate's first
''' and last sort keys and rejects on any two-way path. A final scan over the parts requires each
''' recorded gate's first key to exceed the previous gate's last key. Part_touched_bkfd and
''' Expander_algorithm_rejects_Next_number are shared with the other trace routines.
''' </summary>
Module SYN_Vis_ok4

    ''' <summary>
    ''' Last sort key of the previously recorded gate. It starts at 0, so any positive first key
    ''' passes the first comparison.
    ''' </summary>
    Private last_input_predecessor As Integer
    ''' <summary>
    ''' The index order is source primitive and pin primitive, each 0 to 13. A True entry lets the
    ''' sort traces pass through that pairing.
    ''' </summary>
    Friend Input_pin_has_expander(13, 13) As Boolean     'set in subroutine VIS_INIT
    ''' <summary>
    ''' Walks backward from src_output_number. It records in slot 0 the sort key of the first input
    ''' numbered above 3, and in slot 1 the key of the last scanned input. It rejects any input
    ''' already on the path and recurses into inputs whose source starts at or before Next_column
    ''' and whose primitive pairs with the candidate pin's.
    ''' </summary>
    Private Sub TRACE_BACK_sort_check(ByRef spec As SpecRecord, _
                         ByRef src_output_number As Integer)

        ''''''''''''''''''''TRACE BACKWARDS TOWARDS SOURCE (BACK)'''''''''''''''''''''''''

        Part_touched_bkfd(src_output_number) = True

        ' DO TRACEBACK PATH FIRST (BACKWARD)
        Dim last_input_column_rel_to_output As Integer
        If src_output_number = Input_pin(Next_column).Output_number Then
            last_input_column_rel_to_output = Next_column
        Else
            last_input_column_rel_to_output = spec.Source(src_output_number).Last_input_col
        End If

        ''''''''SORT CHECK''''''''''''
        Dim sort_placed_Expansion_signal As Boolean = False
        ' For example, inputs at columns 5 to 7 carrying signals 2, 9 and 12 give slot 0 the sort
        ' key of column 6 and slot 1 the key of column 7. With no input above 3, both slots stay
        ' 0.
        For col As Integer = spec.Source(src_output_number).First_input_col To last_input_column_rel_to_output

            If Not sort_placed_Expansion_signal And spec.Perm_number(col) > 3 Then
                Expansion_gate_sort(src_output_number, 0) = Perm_number_sort(col)
                sort_placed_Expansion_signal = True
            End If

            ' If the first qualifying input is also the last column, both slots get the same key.
            If sort_placed_Expansion_signal And col = last_input_column_rel_to_output Then
                Expansion_gate_sort(src_output_number, 1) = Perm_number_sort(col)
            End If

            ''''''''Check for expander in back path if a) first path not detected,
            '                                             b) signal not just previously checked
            If Part_touched_bkfd(spec.Perm_number(col)) Then
                'Path exists that goes both forward and back through current logic node
                Expander_algorithm_rejects_Next_number = True
                Return
            End If

            'Trace back all paths from current expander (including inverter-bridge)
            '''''''''''''  X-stim path - question is whether expander exists in a path from output to input-pin (FWD)..
            If spec.Source(spec.Perm_number(col)).First_input_col <= Next_column And _
                    Input_pin_has_expander(spec.Source(spec.Perm_number(col)).Primitive, Input_pin(Next_column).Primitive) Then
                ' Recursion records keys for the upstream gate under its own part number.
                TRACE_BACK_sort_check(spec, spec.Perm_number(col))
                ' EXPANDER ALGORITHM REJECTION....
                'Either (a) FOUND EXPANDER IN BACK PATH or ....
                '         (b)  BACK PATH IS ALREADY PART OF ANOTHER EXPANDER PATH
                If Expander_algorithm_rejects_Next_number Then Return
            End If

        Next

        ' Unmarked only on a normal return; rejection paths leave marks for the caller to sweep.
        Part_touched_bkfd(src_output_number) = False

    End Sub
    ''' <summary>
    ''' Records the sort keys of each forward node other than the candidate pin, whose keys the back
    ''' trace already set. It then follows every earlier pin fed by src_output_number whose
    ''' primitive pairs with the candidate pin's, and rejects a gate already on the path.
    ''' </summary>
    Private Sub TRACE_FWD_sort_check(ByRef spec As SpecRecord, _
                         ByRef src_output_number As Integer)

        ''''''''''''''''''''TRACE TOWARDS SINK (FWD)'''''''''''''''''''''''''

        If src_output_number <> Input_pin(Next_column).Output_number Then
            Part_touched_bkfd(src_output_number) = True

            ''''''''SORT CHECK''''''''''''
            Dim sort_placed_Expansion_signal As Boolean = False
            For col As Integer = spec.Source(src_output_number).First_input_col To spec.Source(src_output_number).Last_input_col

                If Not sort_placed_Expansion_signal And spec.Perm_number(col) > 3 Then
                    Expansion_gate_sort(src_output_number, 0) = Perm_number_sort(col)
                    sort_placed_Expansion_signal = True
                End If

                If sort_placed_Expansion_signal And col = spec.Source(src_output_number).Last_input_col Then
                    Expansion_gate_sort(src_output_number, 1) = Perm_number_sort(col)
                End If

            Next
        End If

        'When accubit from current pin/expander-gate/inv-bridge-gate is the only one left,
        '  also trace FWD to sink
        '''''''''''''  INPUT_PIN path  ''''''''''''''''

        For n As Integer = 1 To Input_pin(Next_column).First_input_col - 1

            'examine an expander connected to the current pathway
            '   exclude the back path source any expander-output-pin/bridge-scratchpad-pin AND
            'unclosed networks between the backbubble and the back expander

            'Look for a FWD path physically closer to the back path
            If spec.Perm_number(n) = src_output_number Then
                ''''''''expander has priority over this loop''''''''''''

                If Part_touched_bkfd(Input_pin(n).Output_number) Then
                    'Inverter-bridge gate connects with current pathway,
                    '  therefore cannot process expander because it could be an exp used in path going from
                    '                   pin to inverter-bridge-gate to Sink
                    'OR
                    '  expander blocks dead path at the expander output( which exits the bridge
                    Expander_algorithm_rejects_Next_number = True
                    Return
                End If
                ' The lookup is keyed by the candidate pin's primitive and the primitive of the
                ' pin being entered.
                If Input_pin_has_expander(Input_pin(Next_column).Primitive, Input_pin(n).Primitive) Then
                    'For ANDs/ORs: Searching for EXP_dedic as a "special" input to input_pin
                    'For Sequential Circuits: Searching for EXP not typical/not-forced inputs to FFs

                    '''''''Trace EXPANSION output towards sink
                    TRACE_FWD_sort_check(spec, Input_pin(n).Output_number)
                    ' Stops at the first rejection; the entry function clears the marks.
                    If Expander_algorithm_rejects_Next_number Then Return
                End If

            End If
        Next

        If src_output_number <> Input_pin(Next_column).Output_number Then
            Part_touched_bkfd(src_output_number) = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True when either trace finds a two-way path, or when the recorded expander keys do
    ''' not strictly increase from partFirst to partLast.
    ''' </summary>
    Friend Function Expansion_gate_inputs_NOT_sorted(ByRef spec As SpecRecord) _
                        As Boolean

        For Part_number As Integer = spec.partFirst To spec.partLast
            ' Resetting both slots makes gates not reached on this call read 0, so the final scan
            ' skips them.
            Expansion_gate_sort(Part_number, 0) = 0
            Expansion_gate_sort(Part_number, 1) = 0
        Next

        Expander_algorithm_rejects_Next_number = False
        TRACE_BACK_sort_check(spec, Input_pin(Next_column).Output_number)
        'NOTE: On first pass, this algorithm tests that the "sort"
        ' elements are disjoint (and also tests to the level of the
        ' the OUTPUT_PIN this routine tests disjoint to level of the
        ' first level expander ... 
        '      X-STIM---oooooo----EXPAND1------oooooo--------INPUT_PIN)

        If Expander_algorithm_rejects_Next_number Then
            ' GO STRAIGHT TO Core EXIT, SO CLEAR ALL THE BACK PATH VARIABLES

            For Part_number As Integer = 4 To spec.partLast
                ' The traces return early without unmarking, so every mark is cleared here.
                Part_touched_bkfd(Part_number) = False
            Next
            Return True
        End If

        ' The forward trace runs only after the back trace passes, so marks left by a failed back
        ' trace never reach it.
        TRACE_FWD_sort_check(spec, Input_pin(Next_column).Output_number)
        'NOTE: On first pass, this algorithm tests that the the "sort"
        ' elements are disjoint. Since the test being made
        'is that on the same expander input it is impossible that both
        'values could be part of the same path. Together with the
        'previous test (using similar  reasoning) all expander gate 
        'input value combinations are known to be legal.
        '      X-STIM---oooooo----EXPAND1------oooooo--------INPUT_PIN--------oooo--EXPAND2----ooo--SINK)

        If Expander_algorithm_rejects_Next_number Then
            ' GO STRAIGHT TO Core EXIT, SO CLEAR ALL THE BACK PATH VARIABLES

            For Part_number As Integer = 4 To spec.partLast
                Part_touched_bkfd(Part_number) = False
            Next
            Return True
        End If


        'GLOBAL CHECK TO MAKE SURE ALL EXPAND GATES HAVE OPPOSITE SETS OF VALUES
        '                           FOR THEIR INPUTS
        'COMMENT:  IF BOTH VALUES ARE THE SAME OR USED IN SUCCESSION, THEN THERE
        '          IS AN ILLEGAL LOOP - SEEN AS ADIRECT PATH THE INPUT_PIN  INPUT TO OUTPUT
        'If I look at the 'sort' variables, I find the earlier of the two signals
        'goes with the smaller index and the later with the bigger index.
        'For the second signal to be contradicted, it is necessary that:
        '    newer-sort > older_sort
        '    WHEN scanning from the beginning of the evaluate list, this
        '    is guaranteed by:
        '    newer_sort > older_sort = last_input_predecessor
        '     also if I want to store the final value in the variable so it
        '     can be compared in detail with the next expander gate, then the
        '     assignment last_input_predecessor = newer sort allows me to
        '     test the next gate with a single test

        last_input_predecessor = 0

        ' For example, gates recorded as (2,5) then (6,9) pass. A following gate with first key 9
        ' fails, because 9 <= 9.
        For Part_number As Integer = spec.partFirst To spec.partLast
            If Expansion_gate_sort(Part_number, 0) <> 0 Then
                If Expansion_gate_sort(Part_number, 0) <= last_input_predecessor Then
                    Return True
                End If
                ' Carries the last key forward, so each gate needs only one comparison.
                last_input_predecessor = Expansion_gate_sort(Part_number, 1)
            End If

        Next

        ' Every recorded gate is in order.
        Return False

    End Function
End Module
