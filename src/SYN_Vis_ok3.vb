Option Strict On
Option Explicit On
''' <summary>
''' Decides whether placing the candidate at Next_column would create an expander path that is
''' redundant or runs both ways through a node. Expansion_gate_has_redundant_term starts
''' TRACE_BACK_and_FWD_series at the candidate pin's output. That routine walks backward through
''' sources whose primitive combination is allowed by Input_pin_has_expander_3D, then hands over to
''' TRACE_FWD_series, which walks forward through earlier pins fed by the current node. Both walks
''' mark path nodes in Part_touched_bkfd and booked signals in Expansion_signal_Count, and they undo
''' their marks on a normal return. Any conflict sets Expander_algorithm_rejects_Next_number; every
''' level then returns at once, and the entry function wipes both arrays.
''' </summary>
Module SYN_Vis_ok3

    ''' <summary>
    ''' The index order is base primitive, source primitive, receiving primitive, each 0 to 13. A
    ''' True entry lets a trace continue through that combination.
    ''' </summary>
    Friend Input_pin_has_expander_3D(13, 13, 13) As Boolean  'set in subroutine VIS_INIT
    ''' <summary>
    ''' Base primitive of the path being traced. The back trace sets it from the candidate pin's
    ''' primitive or through base_primitive_inv_lookup, and the entry function resets it to 1.
    ''' </summary>
    Private base_primitive As Integer = 1
    ''' <summary>
    ''' True only during the second forward pass launched for columns up to Inverter_count_totl.
    ''' During that pass the base primitive is taken from each gate the candidate pin feeds
    ''' directly.
    ''' </summary>
    Private inv_bridge_2nd_pass As Boolean = False
    ''' <summary>
    ''' Shared scratch for the signal at the column being examined. Every loop reloads it from
    ''' Perm_number before use, because recursive calls overwrite it.
    ''' </summary>
    Private Num As Integer = 0
    ''' <summary>
    ''' Assigned on each column of the candidate pin's own back loop, so after that loop it is True
    ''' when the loop reached Next_column.
    ''' </summary>
    Private trace_FWD_series_ena As Boolean = False


    ''' <summary>
    ''' Walks forward from src_output_number. For an interior node it first books each input signal
    ''' in Expansion_signal_Count, rejecting a signal already booked by an outer level. It then
    ''' recurses into every earlier pin, meaning columns before the candidate pin's first input
    ''' column, that takes src_output_number as an input and whose primitive triple is allowed.
    ''' Finally it clears the bookings it made. The candidate pin's own output is walked without
    ''' booking or marking, since the back trace already owns it.
    ''' </summary>
    Private Sub TRACE_FWD_series(ByRef spec As SpecRecord, _
                         ByRef src_output_number As Integer)

        ''''''''''''''''''''TRACE TOWARDS SINK (FWD)'''''''''''''''''''''''''

        If src_output_number <> Input_pin(Next_column).Output_number Then

            ' Marking the node lets a gate that leads back into it be caught in the loop below.
            Part_touched_bkfd(src_output_number) = True

            'Do not start at inputs.  Only start at interior non_xstim_series_output pins.
            If spec.Source(src_output_number).Primitive <> 3 Then

                For col As Integer = spec.Source(src_output_number).First_input_col To spec.Source(src_output_number).Last_input_col

                    ' Num is reloaded here because recursion elsewhere may have changed it.
                    Num = spec.Perm_number(col)

                    ''''''''expander has priority over this algorithm''''''''''''
                    If Expansion_signal_Count(Num) <> 0 Then
                        'Cannot have a path to the output if an EXPANSION SIGNAL inputs to two successive expander gates
                        If Num > 3 Then      'ignore FOR GATE-INPUTS stuck0/stuck1 signal which is assigned to more than one EXP-gate input
                            ' Signals numbered 3 or below may feed several expander inputs, so
                            ' only higher numbers cause a rejection.
                            Expander_algorithm_rejects_Next_number = True
                            Return
                        End If
                    Else
                        Expansion_signal_Count(Num) = 1
                    End If

                    '''process expansion signal(which drives successive expanders)
                    If spec.Source(Num).Primitive = 3 Then
                        ' An expander source finishing at or before Next_column also books the
                        ' signal in its last input column. This catches two successive expanders
                        ' that share that signal.
                        If spec.Source(Num).Last_input_col <= Next_column Then
                            If Expansion_signal_Count(spec.Perm_number(spec.Source(Num).Last_input_col)) <> 0 Then
                                'Cannot have a path to the output if an EXPANSION SIGNAL inputs to two successive expander gates
                                Expander_algorithm_rejects_Next_number = True
                                Return
                            Else
                                Expansion_signal_Count(spec.Perm_number(spec.Source(Num).Last_input_col)) = 1
                            End If
                        End If
                    End If
                Next
            End If
        End If


        ''''''''read values from "inverter-bridge"/"scratchpad" ''''''''
        For col As Integer = 1 To Input_pin(Next_column).First_input_col - 1

            ''input-to-bridge''''
            If spec.Perm_number(col) = src_output_number Then
                ''''''''expander has priority over this loop........''''''''''''
                If Part_touched_bkfd(Input_pin(col).Output_number) Then
                    'Inverter-bridge gate connects with current pathway,
                    '  therefore cannot process expander because it could be an exp used in path going from
                    '                   pin to inverter-bridge-gate to Sink
                    'OR
                    '  expander blocks dead path at the expander output( which exits the bridge
                    Expander_algorithm_rejects_Next_number = True
                    Return
                End If
                ' Only on the second pass, and only when starting from the candidate pin, does the
                ' lookup key switch to the primitive of the gate being entered.
                If inv_bridge_2nd_pass Then
                    If src_output_number = Input_pin(Next_column).Output_number Then
                        base_primitive = Input_pin(col).Primitive
                    End If
                End If
                ' Only combinations marked True continue. The recursion restarts from the
                ' receiving pin's output.
                If Input_pin_has_expander_3D(base_primitive, spec.Source(src_output_number).Primitive, Input_pin(col).Primitive) _
                            Then
                    'For ANDs/ORs: Searching for EXP_dedic as a "special" input to input_pin
                    'For Sequential Circuits: Searching for EXP not typical/not-forced inputs to FFs

                    '''''''Trace EXPANSION output towards sink
                    TRACE_FWD_series(spec, Input_pin(col).Output_number)
                    ' Returns without undoing its marks; the entry function clears everything in
                    ' one sweep.
                    If Expander_algorithm_rejects_Next_number Then Return
                    'It is necessary to come back in the FWD direction. Fundamentally the
                    'original concept was that a gate input could only have one series element
                    'in its path.  In a sequential circuit there are parallel paths which
                    'translate into various parts of the logic diagram.  When tracing a "bubble"
                    'or signals coming in from a different part of the circuit while analyzing path
                    'for placement, you can go to a previously used signal line. The only four signal
                    'lines that have "parallel paths" in this type of circuit are the four Predecessor
                    'signals.
                End If

            End If
        Next

        ''remove stimulation
        If src_output_number <> Input_pin(Next_column).Output_number Then

            'Do not start at inputs. Only start at interior non_xstim_series_output pins.
            If spec.Source(src_output_number).Primitive <> 3 Then
                ' Clears the bookings made on entry so that sibling branches see the counts as
                ' they were before this node.
                For col As Integer = spec.Source(src_output_number).First_input_col To spec.Source(src_output_number).Last_input_col

                    Num = spec.Perm_number(col)

                    ''''''''expander has priority over this algorithm''''''''''''
                    Expansion_signal_Count(Num) = 0

                    '''process expansion signal(which drives successive expanders)
                    If spec.Source(Num).Primitive = 3 Then
                        ' The same last-column test as on entry, so exactly the extra booking made
                        ' there is cleared.
                        If spec.Source(Num).Last_input_col <= Next_column Then
                            Expansion_signal_Count(spec.Perm_number(spec.Source(Num).Last_input_col)) = 0
                        End If
                    End If
                Next
            End If
            ' Unmarking lets later branches pass through this node again.
            Part_touched_bkfd(src_output_number) = False
        End If

    End Sub

    ''' <summary>
    ''' Walks backward from src_output_number over its inputs; for the candidate pin it scans only
    ''' up to Next_column. It books each input signal, rejects any input already marked on the path,
    ''' and recurses into inputs whose source finishes before Next_column and whose primitive
    ''' combination is allowed. When no input led further back and trace_FWD_series_ena is set, it
    ''' runs the forward trace from the candidate pin. Columns up to Inverter_count_totl also get a
    ''' second forward pass. It then clears its bookings and its path mark.
    ''' </summary>
    Private Sub TRACE_BACK_and_FWD_series(ByRef spec As SpecRecord, _
                                  ByRef src_output_number As Integer)
        'Series path exists FWD and BKFD. This is one of the two "ending conditions" of this series path.
        'Trace the "first" path found from INPUT PIN to output.
        'Trace all paths from output to SINK.
        ''MUST BE CAREFUL TO NOT ALLOW  <<INFINITE LOOPS>>''
        'The only infinite loop possible is between two or more inverter-bridge gates and
        ' (TRACE_BACK->inv-bridge_in->inv-bridge_out)..........(TRACE_BACK->inv-bridge in->inv_bridge_out)
        'or
        ' (TRACE_FWD->inv-bridge_out->inv-bridge_in)..........(TRACE_FWD->inv-bridge_out->inv-bridge_in)
        'LOOPS FROM AND/OR/NOT TO AND/OR/NOT USE THE PART LIST (REMOVED WHEN ALL ROUTES FAIL)
        'LOOPS FROM EXP TO EXP USE THE MULTIPLE-SIGNAL BIT LIST (REMOVED ON NEGATIVE RETURN FROM TRACE1_ROUTINE)
        '
        '   DO NOT TRACE BACK THE ENTIRE SEQUENTIAL PATH FROM PIN
        '
        '   ONLY TRACE BACK THE SEQUENTIAL PATH BETWEEN PIN AND BUBBLE OR
        '     INDEPENDENT INPUT.  (BUBBLE COMES BACK T BASE VALUE)
        '
        '   INDEPENDENT INPUT IS SPECIFIED BY CHECKING THAT THE
        '     BACKWARD SERIES PATH IS NOT ALREADY SET UP

        Dim backwards_current_node_offset_found As Boolean = False
        ' The node is marked before its inputs are scanned, so an input that leads back here is
        ' seen as a two-way path.
        Part_touched_bkfd(src_output_number) = True

        ' DO TRACEBACK PATH FIRST (BACKWARD)
        Dim last_input_column_rel_to_output As Integer
        ' For the candidate pin, only columns up to Next_column are filled. For example, first
        ' input column 10 and Next_column 12 scans 10 to 12.
        If src_output_number = Input_pin(Next_column).Output_number Then
            last_input_column_rel_to_output = Next_column
            If Next_column <= Inverter_count_totl Then
                ' For these columns the base primitive comes from the candidate source's primitive
                ' through the lookup, not from the pin.
                base_primitive = base_primitive_inv_lookup(spec.Source(Next_number).Primitive)
            Else
                base_primitive = Input_pin(Next_column).Primitive
            End If
        Else
            last_input_column_rel_to_output = spec.Source(src_output_number).Last_input_col
        End If

        ''''''''set "expander gate usage" flags on BKFD TRACE

        ''''''''''''''''''''''''FOR EACH INPUT OF CURRENT NODE''''''''''''''''''''''
        If spec.Source(src_output_number).Primitive <> 3 Then

            ' All inputs are booked before any recursion, so deeper levels see every input of this
            ' node as in use.
            For col As Integer = spec.Source(src_output_number).First_input_col To last_input_column_rel_to_output

                Num = spec.Perm_number(col)

                ''''''''expander has priority over this algorithm''''''''
                If Expansion_signal_Count(Num) <> 0 Then
                    'Cannot have a path to the output if an EXPANSION SIGNAL inputs to two successive expander gates
                    If Num > 3 Then      'ignore FOR STUCK0/STUCK1 signal which is assigned to more than one EXP-gate input
                        Expander_algorithm_rejects_Next_number = True
                        Return
                    End If
                Else
                    Expansion_signal_Count(Num) = 1
                End If

                '''process expansion signal(which drives successive expanders)
                If spec.Source(Num).Primitive = 3 Then
                    ' This is a strict comparison, so an expander whose last input column equals
                    ' Next_column is not booked here.
                    If spec.Source(Num).Last_input_col < Next_column Then
                        If Expansion_signal_Count(spec.Perm_number(spec.Source(Num).Last_input_col)) <> 0 Then
                            'Cannot have a path to the output if an EXPANSION SIGNAL inputs to two successive expander gates
                            Expander_algorithm_rejects_Next_number = True
                            Return
                        Else
                            Expansion_signal_Count(spec.Perm_number(spec.Source(Num).Last_input_col)) = 1
                        End If
                    End If
                End If

            Next


            'For each "previous unchecked" signal bit connected to the current pathway:  TRACE BACKWARDS
            'If any of the previously unchecked signal bits is the same as current (pin/inverter bridge output) "number".....
            '       CHECK FOR EXPANDER and initialize Trace-F/B variables
            '       MAKE FIRST SERIES CONNECTION BETWEEN INPUT AND BUBBLE (OR INDEPENDENT INPUT)

        End If
        ' A second scan over the same columns, run after booking, that looks for two-way paths and
        ' for backward steps.
        For col As Integer = spec.Source(src_output_number).First_input_col To last_input_column_rel_to_output

            'Check for expander in back path if first path not detected, back path was  not just checked,
            '                                                           and signal not just previously checked
            If Part_touched_bkfd(spec.Perm_number(col)) Then
                'Path exists that goes both forward and back through current logic node
                Expander_algorithm_rejects_Next_number = True
                Return
            End If

            'initialization
            If src_output_number = Input_pin(Next_column).Output_number Then
                trace_FWD_series_ena = (col = Next_column)
            End If

            '''''''''''NOTE: INV-BRIDGE INPUT_PIN CAN NOT BE AN EXPANDER''''''''
            'In fact, if any ck_pin path is checked for expanders on backwards call, the first pass should check whether the
            'output of the gate with output connected to inverter bridge inputs indeed feed the inverter-bridge
            '''''SERIAL INPUT_PIN DETERMINES EXPANDER CHECK WHILE TRACING BACK ALL PIN INPUTS TOWARD PINS
            If spec.Source(spec.Perm_number(col)).Last_input_col < Next_column And _
                    Input_pin_has_expander_3D(base_primitive, spec.Source(spec.Perm_number(col)).Primitive, spec.Source(src_output_number).Primitive) Then
                ' Recording a backward step suppresses the forward trace at this level.
                backwards_current_node_offset_found = True
                'search back
                TRACE_BACK_and_FWD_series(spec, spec.Perm_number(col))
                'If TRACE_BACK_and_FWD is called from here,
                '   it could only connect an xstim/part/inv-bridge/pin to the bubble.
                If Expander_algorithm_rejects_Next_number Then Return
            End If
        Next

        '' TRACE FWD
        If Not backwards_current_node_offset_found And trace_FWD_series_ena Then
            ' A normal forward pass keys the lookup by the base primitive found on the way back.
            inv_bridge_2nd_pass = False
            'search forward
            TRACE_FWD_series(spec, Input_pin(Next_column).Output_number)
            If Expander_algorithm_rejects_Next_number Then Return
        End If

        ''''set the scratchpad gate input back to dead value if inv-bridge pin feeds a downstream gate''''''''
        If src_output_number = Input_pin(Next_column).Output_number Then
            ' The extra pass sets inv_bridge_2nd_pass. The reject flag it may set is not tested
            ' here, so cleanup still runs and the entry function reads the flag.
            If Next_column <= Inverter_count_totl Then      ''on second call which comes from inv-bridge test for expander
                inv_bridge_2nd_pass = True
                TRACE_FWD_series(spec, Input_pin(Next_column).Output_number)
            End If
        End If


        ''''process both trace FWD and BKFD
        If spec.Source(src_output_number).Primitive <> 3 Then
            ' Clears the bookings made by the first loop, using the same strict last-column test.
            For col As Integer = spec.Source(src_output_number).First_input_col To last_input_column_rel_to_output
                Num = spec.Perm_number(col)
                Expansion_signal_Count(Num) = 0

                '''process expansion signal(which drives successive expanders)
                If spec.Source(Num).Primitive = 3 Then
                    If spec.Source(Num).Last_input_col < Next_column Then
                        Expansion_signal_Count(spec.Perm_number(spec.Source(Num).Last_input_col)) = 0
                    End If
                End If
            Next
        End If

        'RESET VARIABLES
        Part_touched_bkfd(src_output_number) = False
    End Sub

    ''' <summary>
    ''' Returns True when the candidate at Next_column would create a forbidden expander path. It
    ''' resets the reject flag and base primitive, then traces from the candidate pin's output. On
    ''' rejection it clears Part_touched_bkfd and Expansion_signal_Count for parts 4 to partLast,
    ''' because the traces return early without undoing their marks.
    ''' </summary>
    Friend Function Expansion_gate_has_redundant_term(ByRef spec As SpecRecord) _
                        As Boolean

        Expander_algorithm_rejects_Next_number = False
        base_primitive = 1
        TRACE_BACK_and_FWD_series(spec, Input_pin(Next_column).Output_number)

        If Expander_algorithm_rejects_Next_number Then
            ' GO STRAIGHT TO Core EXIT, SO CLEAR ALL THE BACK PATH VARIABLES

            For Part_number As Integer = 4 To spec.partLast
                Part_touched_bkfd(Part_number) = False
                Expansion_signal_Count(Part_number) = 0
            Next
            Return True
        End If

        Return False
    End Function
End Module
