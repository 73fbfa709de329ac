''' <summary>
''' Module-level, so every recursion level shares them: a loop over i or a num_cascade walk must
''' finish before Visit_circuit recurses, which holds here because both loops end before the
''' recursive call in the same candidate pass.
''' </summary>
Module SYN_Ckt_task

    Friend Visit_circuit_Count As Long
    Dim Visit_ckt_step As String = ""

    Private i, perm_num_once_removed, num_cascade As Integer
    Dim FILTER_PASS, break_FILTER_LIST As Boolean
    Dim nnOK As Boolean

    ''' <summary>
    ''' Returns the sort key of the first column from First_col through First_col + 10 whose key
    ''' exceeds 3, falling back to the key at First_col when none does; e.g. keys 2, 1, 7 give 7.
    ''' The scan reads up to eleven columns, so Perm_number_sort must reach First_col + 10.
    ''' </summary>
    Private Function first_active_Perm_number_sort( _
                                        ByRef First_col As Integer) As Integer
        Dim j As Integer
        'determine first_active_perm_number:
        first_active_Perm_number_sort = Perm_number_sort(First_col)
        For j = First_col To First_col + 10
            If Perm_number_sort(j) > 3 Then
                first_active_Perm_number_sort = _
                     Perm_number_sort(j)
                Exit For
            End If
        Next j
    End Function 'first_active_Perm_number_sort

    'This routine controls a recursive search through each branch of 
    '   a logic circuit. It runs depth first, starting with the circuit output
    '   and "driving" each branch back to the source.
    '
    Friend Sub Visit_circuit(ByRef spec As SpecRecord, _
                             ByRef buff As BufferRecord, _
                         ByRef QPC1 As Long, ByVal Curr_number As Integer)

        ' Local, so each recursion level keeps its own place in its candidate row while deeper
        ' levels run.
        Dim src_idx As Integer

        ' This handler also catches the 2100 raised by a nested call, so as an error unwinds every
        ' active level shows its own message box before passing 2100 up.
        On Error GoTo error_trap1


        ' Entering a level takes Next_column as the current column and advances Next_column; the
        ' end of the sub reverses both steps, e.g. a call made with Curr_column 4, Next_column 5
        ' works on column 5, fills column 6, and returns leaving 4 and 5.
        Curr_column = Next_column
        Next_column = Next_column + 1
        Upstream_list_computed(Curr_column) = False

        'Update Tag counts and number of unused inputs:
        If Tag_cnt(Curr_number) = 0 Then
            ' Only the first use of a number above 3 is counted: numbers up to spec.xstimLast are
            ' Xstims, also counted in the waveform total when their classification is positive,
            ' and higher numbers are Parts.
            If Curr_number > 3 Then
                If Curr_number <= spec.xstimLast Then
                    Xstims_left_to_be_used_totl = Xstims_left_to_be_used_totl - 1
                    If spec.Xstim_waveform_classif(Curr_number) > 0 Then
                        Xstims_left_to_be_used_wav = Xstims_left_to_be_used_wav - _
                            1
                    End If
                Else
                    Parts_left_to_be_used = Parts_left_to_be_used - 1
                End If
            End If
        End If

        ' The matching decrement at SKP_this4 runs on every normal exit, so Tag_cnt counts the
        ' active levels using each number.
        Tag_cnt(Curr_number) = Tag_cnt(Curr_number) + 1

        ' Candidates come from the row for Next_column in SSL_base_list, with sort and dupt keys
        ' at the same index in parallel lists; a zero entry ends the row.
        For src_idx = 1 To SSL_Src_count_max         '1 is src1, 2 is src2, ...6 is src_Ck2.
            Next_number = SSL_base_list(Next_column, src_idx)
            If Next_number = 0 Then Exit For
            Next_number_sort = SSL_sort_list(Next_column, src_idx)
            Next_number_dupt = SSL_dupt_list(Next_column, src_idx)

            'Don't use the "Next_number" if it is in correct
            '   PERMUTE_Order already:
            If Input_pin(Next_column).Permute_mode = 2 Then
                'This method has already been used:
                If Curr_number > 3 Then
                    ' Only keys strictly above the key in the current column pass, so a set of
                    ' sources is tried in one order only; e.g. with key 7 placed, keys 7 and below
                    ' are skipped.
                    If Next_number_sort <= Perm_number_sort(Curr_column) Then Continue For
                End If
            ElseIf Input_pin(Next_column).Permute_mode = 4 Then 'use list.
                ' Numbers 3 and below skip the list; any other candidate is rejected when its sort
                ' key already appears in a column from the pin's first input column through the
                ' current one.
                If Next_number <= 3 Then GoTo SKP_this1
                break_FILTER_LIST = False
                For i = Input_pin(Next_column).First_input_col To Curr_column
                    If Next_number_sort = Perm_number_sort(i) Then
                        break_FILTER_LIST = True
                        Exit For
                    End If
                Next i
                If break_FILTER_LIST Then Continue For
            End If
SKP_this1:
            If Input_pin(Next_column).Duplicate_part <> 0 Then  ' Check_for_duplicates
                If Duplicate_part(spec) Then Continue For
            End If
            ' A primitive-3 source on this pin must equal the NOT_Function entry for the pin's
            ' output, unless that entry is zero.
            If Input_pin(Next_column).Pin_name = 1 And Input_pin(Next_column).Primitive = 10 Then ' d input
                'check if Next_number is a NOT with equal input:
                If spec.Source(Next_number).Primitive = 3 Then
                    If (NOT_Function(Input_pin(Next_column).Output_number) <> 0) Then
                        If (Next_number <> NOT_Function(Input_pin(Next_column).Output_number)) Then
                            Continue For
                        End If
                    End If
                End If
            End If
            If Filter_Enable(4) Then
                If Xstim_or_Part_will_not_be_used(spec) Then Continue For
            End If
            If Next_number = 2 Then
                If Input_pin(Next_column).Logic_class = 10 Then 'we just used Next_number in Illegal_Clock_inactive_column.
                    If Illegal_Clock_inactive_State(spec) Then  'true if illegal
                        Continue For
                    End If
                End If
            End If
            'Within Logic Stack limit, find max for each column and update
            spec.Perm_number(Next_column) = Next_number
            ' Written before the remaining filters because those filters, Next_Number_OK and
            ' deeper levels read these arrays; a rejected candidate's values stay until the next
            ' candidate overwrites them.
            Perm_number_sort(Next_column) = Next_number_sort
            spec.Perm_number_dupt(Next_column) = Next_number_dupt


            'use Next_number with this Input (Next_column):
            'Don't try to drive a DFF input directly from the
            '   source not its d (because there is no delay
            '   buffer in picture/circuit which is the SOURCE for
            '   the DFF associated with an input.
            '   BUT, loads connected to source which also drives
            '   the clock must be checked:
            If Input_pin(Next_column).Primitive = 5 Then ' Clock terminal
                ' A primitive-10 source is rejected only when its first input column already holds
                ' this pin's Output_number; anything else goes on to SKP_this2.
                If spec.Source(Next_number).Primitive <> 10 Then GoTo SKP_this2
                If Input_pin(Next_column).Output_number <> _
                   spec.Perm_number(spec.Source(Next_number).First_input_col) Then
                    GoTo SKP_this2
                End If
                'Here next_number is fed from d:
                Continue For
            End If
            'Don't use a complementary clock input in circuit:
            If Input_pin(Next_column).Primitive = 4 Then 'CK2
                ' The same rule applies here to primitive-10 and primitive-11 sources.
                If ((spec.Source(Next_number).Primitive = 10) Or _
                    (spec.Source(Next_number).Primitive = 11)) Then
                    If Input_pin(Next_column).Output_number <> _
                       spec.Perm_number(spec.Source(Next_number).First_input_col) Then
                        GoTo SKP_this2
                    Else
                        'Here complementary clock:
                        Continue For
                    End If
                End If
            End If
SKP_this2:
            'FILTER: AND_Term Redundancies.
            If And_Or_ALL_ckt Then

                'FILTER: AND/OR REDUNDANCIES.
                If ((Input_pin(Next_column).Primitive = 4) And _
                 (spec.Source(Next_number).Primitive = 4)) Then
                    '(Next_column is an And_term input,
                    '   Next_number is an And_term)
                    'If Next_column is in the First AND/RS-Left_AND Term
                    '   then we don't check for And_Term redundancies:
                    '(this column will \not\ be an input of a Left_AND/OR
                    'If the column under consideration for Parent branch
                    '   and next_number are in the same AND term, and
                    '   looking for a REMOTE redundancy, go on to the next
                    '   source:
                    If Input_pin(Next_column).Position > 1 Then
                        ' Runs only once the gate's first input column holds a number above 3: the
                        ' candidate is rejected when its last-input sort key is at or above the
                        ' gate's first active key, e.g. first active key 9 rejects a last-input
                        ' key of 12 and lets 5 through.
                        If (spec.Perm_number(Input_pin(Next_column).First_input_col) > 3) Then
                            If (Perm_number_sort(spec.Source(Next_number).Last_input_col) >= _
                             first_active_Perm_number_sort(Input_pin(Next_column).First_input_col)) Then
                                'next_number is in the same And_term (Remote redundancy).
                                'keep on going to the next_number
                                Continue For
                            ElseIf spec.Source(Curr_number).Primitive = 4 Then
                                'Look for a REAL redundancy.
                                If Perm_number_sort(spec.Source(Curr_number).Last_input_col) >= _
                                    first_active_Perm_number_sort(spec.Source(Next_number).First_input_col) Then
                                    'TAC AND_Term for Curr_number is in the same And_term.
                                    'keep on going to the next_number
                                    'Next_number has been compared to any
                                    '   higher inputs in its And term.
                                    Continue For
                                End If
                            End If
                            'And term for next_number is not the same as that
                            '  for Curr_number.
                            'Do not use Next_number in a higher And term
                            '   which only has lower Parts:
                            num_cascade = Next_number 'set to compare.
                            ' The walk moves from Next_number to the number in its source's last
                            ' input column, at most And_term_variable_count minus 2 times, and
                            ' passes once it reaches a source that is not primitive 4; e.g. a
                            ' count of 5 allows three steps, and a count below 3 rejects every
                            ' candidate.
                            FILTER_PASS = False
                            For i = 3 To And_term_variable_count
                                num_cascade = spec.Perm_number( _
                                spec.Source(num_cascade). _
                                Last_input_col)
                                If spec.Source(num_cascade).Primitive <> 4 Then
                                    'Good to go:
                                    FILTER_PASS = True
                                    Exit For
                                End If
                            Next i
                            If Not (FILTER_PASS) Then Continue For
                        End If
                    End If
                End If
                'Look for Left_AND/OR redundancies.
                If ((Input_pin(Next_column).Primitive = 5) And _
                                (spec.Source(Next_number).Primitive = 5) And _
                                (Input_pin(Next_column).Position > 1)) Then
                    '(Next_column is an Left_AND/OR input,
                    '   Next_number is an Left_AND/OR)
                    'And Next_number's Left_AND/OR is a higher input of the same Left_AND/OR
                    '   which drives this Column in Next_column:
                    'If this "Next_column" is the first Left_AND/OR
                    'input then there's no need to go through this check.

                    'See also And_or_ALL_ckt
                    If ((spec.Perm_number(Input_pin(Next_column).First_input_col) > 3) And _
                     (Perm_number_sort(spec.Source(Next_number).Last_input_col) >= _
                     first_active_Perm_number_sort(Input_pin(Next_column).First_input_col))) Then
                        ' Unlike the AND-term version, the real-redundancy test below runs even
                        ' when the gate's first input holds 3 or less.
                        Continue For
                    End If
                    'Look for a REAL redundancy.
                    If ((spec.Source(Curr_number).Primitive = 5) And _
                     (Perm_number_sort(spec.Source(Curr_number).Last_input_col) >= _
                      first_active_Perm_number_sort(spec.Source(Next_number).First_input_col))) Then
                        'TAC Left_AND/OR for Curr_number is a higher input of the same Left_AND/OR Gate.
                        'keep on going to the next_number
                        'Next_number has been compared to any higher inputs in its L_A/O term
                        Continue For
                    End If
                    'When this filter function was originally written,
                    '   the next_number being proposed was only being
                    '   checked against previous gates in the stack.
                    '   6/9/05
                    If And_Or_Singleton Then
                        ' With And_Or_Singleton set, the candidate survives only when
                        ' And_Or_Redundancy returns True; otherwise the And_Or_Redundancy2 test
                        ' below is used for primitive-4 sources instead.
                        If Not And_Or_Redundancy(spec) Then
                            Continue For
                        End If
                    End If
                End If
            End If

            '*Test each cycle (input) for valid permutation:
            '3/2016 bug fix:
            If Not And_Or_Singleton Then
                If ((Input_pin(Next_column).Primitive = 5) And _
                            (spec.Source(Next_number).Primitive = 4)) Then
                    '(Next_column is an Left_AND/OR input,
                    '   Next_number is an And_term)
                    'Next_column is an And_term input.
                    If Input_pin(Next_column).Position > 1 Then

                        ' Next_number is a And_term providing an input to the
                        '   same L_A/O term as a previous And_term:
                        'This filter would accept 1. A + 1.B then
                        '   1.A + 1.C.
                        If And_Or_Redundancy2(spec, Next_number) Then Continue For
                    End If
                End If
            End If

            'Synchronize output Flip Flop click:
            If (Next_column = spec.Snk_count_totl) Then
                'Is Output_number:
                If (Filter_Enable_Out_synch_1) Then
                    ' The last column drives the circuit output; filter 1 requires the number in
                    ' the column after the source's first input column to have Signal_type 1.
                    perm_num_once_removed = spec.Perm_number( _
                        spec.Source(Next_number).First_input_col + 1)
                    If spec.Source(perm_num_once_removed).Signal_type <> 1 Then
                        'perm_num_once_removed is not a clock:
                        Continue For
                    End If
                End If
                ' The source's input column at first + 2 must hold number 2, and with dff_ic_min 4
                ' its last input column must as well; with dff_ic_min 3 only first + 2 is checked.
                If (spec.OUT_Synchronous_SW And dff_ic_min > 2) Then
                    If (spec.Perm_number(spec.Source(Next_number). _
                        First_input_col + 2) <> 2 _
                      Or ((dff_ic_min = 4) And spec.Perm_number( _
                        spec.Source(Next_number).Last_input_col) <> _
                        2)) Then
                        Continue For
                    End If
                End If
                If Filter_Enable_Out_synch_2 Then
                    If spec.OUT_Synchronous_SW Or (spec.Source(Next_number).Primitive = 10) Then
                        ' not filtered (1) output number e_out is DFF
                        ' or (2) chosen combonational output also feeds a
                        '   clock input somewhere.
                        perm_num_once_removed = spec.Perm_number( _
                            spec.Source(Next_number).First_input_col + 1)
                        ' Only Xstim numbers are tested here; a Part number in that column passes.
                        If perm_num_once_removed <= spec.xstimLast Then
                            If Not spec.Xstim_qualifies_as_dff_Output_clk(perm_num_once_removed) Then
                                Continue For
                            End If
                        End If
                    End If
                End If

            End If

            'Indicate that "Next_number" is a legal input
            '   to Column "Next_column" is the circuit.
            nnOK = Next_Number_OK(spec, QPC1) '***Main call to "Perm-Stack" *** 

            If Not nnOK Then Continue For 'Test next input, "Next_number"
            ' Recursion depth equals spec.Snk_count_totl; the candidate becomes Curr_number of the
            ' next level, which fills the following column.
            If Next_column < spec.Snk_count_totl Then
                'We've found another column in the loop permutation tree.
                'We need to go to the next "source" by recursion:
                Visit_circuit(spec, buff, QPC1, Next_number) 'loop.
            Else
                'We have found a legal permutation for the circuit:
                spec.Output_conn_input_numbers(0) = spec.Perm_number(spec.Snk_count_totl)

                'Modify SOURCE connections so they agree with the
                'perm_number*
                PRINT_PRE_SIMULATION_INFO_2(spec, buff)
                ' Every column now holds an accepted number, so the circuit is printed, simulated
                ' and reported, and the loop goes on with the next candidate for the output
                ' column.
                SIMULATE(spec, buff)
                PRINT_SIMULATION_RESULTS(spec, buff)
                Circuit_Combinations_count = Circuit_Combinations_count + 1
                Circuit_Combinations_count_totl = Circuit_Combinations_count_totl + 1
                'If this is the end of a "branch", find another Input Source
                ' for this column.

            End If

        Next src_idx ' the next "next_number"
        'Now every legal "next_number" has been checked for the current
        '   column:

        'Update unused Parts Count:
        If Tag_cnt(Curr_number) <> 1 Then GoTo SKP_this4 'there's another
        ' input number used.
        If Curr_number > 3 Then
            ' Mirrors the counting at entry: when this level was the only user of Curr_number, its
            ' Xstim or Part goes back into the totals.
            If Curr_number <= spec.xstimLast Then
                Xstims_left_to_be_used_totl = Xstims_left_to_be_used_totl + 1
                If spec.Xstim_waveform_classif(Curr_number) > 0 Then
                    Xstims_left_to_be_used_wav = Xstims_left_to_be_used_wav + 1
                End If
            Else
                Parts_left_to_be_used = Parts_left_to_be_used + 1
            End If
        End If
SKP_this4:
        Tag_cnt(Curr_number) = Tag_cnt(Curr_number) - 1 'update Unique

        'Now go back to the previous Column and find another input for it
        '   in the next "next_number":
        Next_column = Curr_column 'No change.
        Curr_column = Curr_column - 1 'Go back one Column.

        Exit Sub


error_trap1:
        MsgBox("Visit_circuit() " & Visit_ckt_step & " - " & Err.Description)
        ' The caller always receives error 2100; the original description appears only in the
        ' message box.
        Err.Raise(2100)

    End Sub


End Module
