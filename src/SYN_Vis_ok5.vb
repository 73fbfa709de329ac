Option Strict On
Option Explicit On
''' <summary>
''' Rejects candidates that would make an input of the pin at Next_column redundant.
''' And_Or_Redundancy branches on the pin's primitive. For primitive 5 it applies use-count rules to
''' Next_number and its NOT_Function partner. For primitive 4 it caps how often one value may be
''' tagged and, for wide pins whose Duplicate_part is 3, compares the pin's inputs with the
''' same-width blocks of earlier copies. A block that is a subset of the pin's inputs, allowing one
''' input to be matched through its complement, marks the candidate redundant. And_Or_Redundancy2 is
''' a separate recursive test against the columns already placed. The private fields are scratch
''' reused within a single call.
''' </summary>
Module SYN_Vis_ok5

    ''' <summary>
    ''' Set to -1 when the candidate has no usable NOT_Function partner and to 0 when it does; it is
    ''' added to the BIT_ARRAY limit in the tag cap.
    ''' </summary>
    Private inv_tag As Integer = 0
    Private next_input_pin_first_input_col As Integer = 0
    Private next_input_pin_input_count As Integer = 0
    Private dup_1 As Integer
    Private one_bit_diff_count As Integer = 0
    Private pin_found As Boolean = False
    Private subset As Boolean = False
    Private work_num As Integer

    ''' <summary>
    ''' Returns True when any input of src_number numbered above 3 has the same sort key as a column
    ''' already placed on the pin, from its first input column through Curr_column. Inputs whose
    ''' source has primitive 4 are searched the same way, recursively.
    ''' </summary>
    Friend Function And_Or_Redundancy2(ByRef spec As SpecRecord, _
                       ByRef src_number As Integer) As Boolean

        For col As Integer = spec.Source(src_number).First_input_col To spec.Source(src_number).Last_input_col
            If spec.Perm_number(col) > 3 Then
                For test_col As Integer = Input_pin(Next_column).First_input_col To Curr_column
                    ' Equal sort keys count as the same signal even when the columns differ, for
                    ' example source column 3 and pin column 9.
                    If Perm_number_sort(col) = Perm_number_sort(test_col) Then
                        Return True   'redundancy
                    End If
                Next

                ''''''''''''recursive test for indirect redundancy''''
                If spec.Source(spec.Perm_number(col)).Primitive = 4 Then
                    If And_Or_Redundancy2(spec, spec.Perm_number(col)) Then Return True
                End If

            End If
        Next
        Return False

    End Function

    Friend Function And_Or_Redundancy(ByRef spec As SpecRecord) _
                        As Boolean

        'If it is wasteful in terms of the circuit to do one of the
        'following, then find the ones that are required (as below)
        'so that faults (locally) become observable.
        'If an AND-gate removes NOT (via exp or inv_bridge) of a
        'Xstim-value(worth of test time), or any gate input  value (TEST TIME),
        'or does nothing for an ON AND_term_variable_count==1, then
        'when that input_pin> removes an OR-gate input (removing
        'the test time), then either a intput value  in a series
        'path has not part been used to test a gate (test time).
        '1)     an AND/OR is used to remove the NOT of a value already available
        '      i)      in a series path to an output
        '      ii)     from an XSTIM-BEFORE that output
        '      iii)    from an XSTIM-AFTER that output


        'PIN SUBSTITUTION HAS AN INPUT WITH THE SAME ORIGIN INPUT
        'ON A WHICH A BUBBLE(inverter) IS PLACED.  A  BUBBLE
        'WHICH CAN BE USED TO REMOVE SOME POINT.
        'POINT: POINT CAN BE STUCKXX
        'POINT: POINT ON A BUBBLE
        'POINT: POINT DOUBLE INVERTED OR JUST ANOTHER GATE
        'POINT: BUBBLE BETWEEN EXP AND GATE (OR VICE  VERSA)
        'POINT: BUBBLE BETWEEN AN EXPANDER AND ANOTHER CIRCUIT-ELEMENT-GATE

        'determines redundancy when
        'In order to test a value in a series path by applying  parameter X to either I1 or I2
        '                  [ X(nth-time) ] + [ no X(first time) ]------->-----<Y>---<<<REDUNDANT>>>---C>
        '      A function of the parameter Y (used to enhance test value of output_pin)
        '      can also be applied to a known value to achieve the same (by settign parameter X=Y)
        '      (by applying value Y or NOT_Y at the input to either I1 or I2)///used to test C-target gate
        'The overall test placement can be compacted as
        '   MATCH KNOWN INPUT_PIN INPUT VALUE AGAINST AN AND_TERM variable OR INVERTED VARIABLE.
        '   Then proceed to eliminate the gate_input by redundancy (AND N-FWD INV BRIDGE TEST).
        '
        '  Match with the slave
        '  match with the slave of the inverter_bridge
        '   inverter bridge when the the nonbridge branch matters

        'All tests reject the circuit

        If Input_pin(Next_column).Primitive = 5 Then
            '''''''MUST USE ALLORNONE tests on AND gate ''''''''''
            If Next_number <= 3 Then Return False
            ' Any nonzero Tag_cnt refuses the candidate on this pin.
            If Tag_cnt(Next_number) <> 0 Then Return True
            If spec.Source(Next_number).Primitive = 3 Then
                ' For a primitive-3 source, the NOT_Function partner must have a Tag_cnt of
                ' exactly 1. Other sources with a zero tag pass through to the final False.
                If Tag_cnt(NOT_Function(Next_number)) <> 1 Then
                    'NOTICE:
                    'this test does not depend on the detected circuit
                    'but only on the existence of input_pin.  Therefore
                    'it is only correct if the basic premise is taken as
                    'a given
                    'Slave variable must occur (or no placement in backpath)
                    Return True
                End If
                Return False
            End If
 
        Else
            If Input_pin(Next_column).Primitive = 4 Then

                inv_tag = -1                       'value to be entered when current input pin cannot be inverted
                ' Numbers above xstimLast up to xstimLast plus Inverter_count_totl keep inv_tag at
                ' -1 even when they have a partner.
                If NOT_Function(Next_number) <> 0 Then
                    If Next_number <= spec.xstimLast _
                                    Or Next_number > spec.xstimLast + Inverter_count_totl Then inv_tag = 0
                End If

                ''''''''''''''''''DO NOT ALLOW SAME VALUE TO BE ON MORE THAN '2N-1' INPUTS OF OR GATE'''''''''''''''
                If Next_number > 3 Then
                    ' Applies only with more than one AND term. For example,
                    ' And_term_variable_count 3 reads BIT_ARRAY(1), and an inv_tag of -1 lowers
                    ' that cap by one.
                    If And_term_variable_count > 1 Then
                        'must execute bit array definition for correct comparison
                        If Tag_cnt(Next_number) > (BIT_ARRAY(And_term_variable_count - 2) + inv_tag) Then Return True
                    End If
                End If


                next_input_pin_input_count = Input_pin(Next_column).Input_count
                ' The subset search runs only for pins at least And_Inputs_needed_Max inputs wide.
                If next_input_pin_input_count >= And_Inputs_needed_Max Then
                    'An attempt is being made to find out if
                    '          likely complementary symmetry is present when
                    '          a bubble is place between pin and ck_pin
                    '                                                    ,,,AND/OR--->>To SINK
                    '  this tend happens more at the beginning of the Visense selection
                    'But even if from the setup it appears that part is not used,
                    'If Visense so far ends without using a particular pin, the part
                    'may be reconsidered appearing to be a possible pin. Therefore
                    'use TAG_CNT/TAG_AND<To show its use.
                    'During initial work pin_duplicate computed by input count.
                    'To examine correct number of duplicate pins:
                    'FIND the actual number of duplicate pins TOTAL (not core)
                    '( there core should be the total part based) by looking
                    'for unused parts with the same duplicate part number.
                    'Do not use total duplicate part count for each pin.
                    If Input_pin(Next_column).Duplicate_part = 3 Then
                        ' Steps back one pin width at a time until it finds a pin whose
                        ' Duplicate_part is 0; that step number becomes Dup_part_count. For
                        ' example, width 2 from column 20 checks columns 18, 16 and so on. If none
                        ' is found within 31 steps, Dup_part_count keeps its old value.
                        For dup_2 As Integer = 1 To 31
                            If Input_pin(Next_column - (dup_2 * next_input_pin_input_count)).Duplicate_part = 0 Then
                                Dup_part_count = dup_2
                                Exit For
                            End If
                        Next

                        '''''''CHECK BACKWARDS FOR SUBSET of INPUTS'''''''''
                        next_input_pin_first_input_col = Input_pin(Next_column).First_input_col

                        For dup_2 As Integer = 1 To Dup_part_count

                            ' Block start. For example, first input column 20, width 3 and dup_2
                            ' of 2 give dup_1 = 14, so the block covers columns 14 to 16.
                            dup_1 = next_input_pin_first_input_col - (dup_2 * next_input_pin_input_count)

                            one_bit_diff_count = 0
                            subset = True
                            ' A block is a subset when each of its inputs is either 3 or below or
                            ' matches some input of the candidate pin.
                            For dup_3 As Integer = 0 To next_input_pin_input_count - 1

                                pin_found = False
                                work_num = spec.Perm_number(dup_1 + dup_3)

                                '''''' EXP,EXPAND-OUT_DEDIC must be handled as a special case.''''
                                If work_num > 3 Then
                                    ' Searches the candidate pin's inputs for an exact match, or
                                    ' for a complement match.
                                    For dup_4 As Integer = 0 To next_input_pin_input_count - 1
                                        'TRACE BACK TEST::: (
                                        'These are series path inputs to the current pin pass all previous tests.
                                        ' If two signals from the same BACKWARD path go
                                        ' combine to the same gate, then the back path must be a fan
                                        ' which has disappeared.
                                        ' This just means that the exact same test is being applied
                                        ' to a redundant but separated part of the circuit.
                                        'Input gate must still see the same backpath value after an expander
                                        ' is placed.
                                        ' If the subset is by the input gate, it is tested so that the most
                                        ' will be placed for first backpath changes
                                        ' This is done so that the same back path can
                                        ' used for the triggering and for the redundancy.
                                        ' Using the back path will make the redundancy work.  The input-gate-val
                                        'may be available but the input-gate-val changes as the backpath changes
                                        If work_num = spec.Perm_number(next_input_pin_first_input_col + dup_4) Then

                                            'determine which inputs on the first ck_pin are equal to
                                            'input on backtrack paths

                                            'DO NOT JUDGE BASED ON "tag-cnt" and "input-tag" counting because
                                            'the test for redundancy at the BACK-PIN may have been ON A SPEED
                                            'error . That is AND_N2 may have gone off its original trigger HAS NOT OCCURRED.
                                            'This test has already been performed. For example, expander gate input pin MUST BE SORT TESTED.

                                            'Somewhere Visense passes core exit after a back path has been set
                                            'Therefore everything in the back path SERIES must have been tested.
                                            pin_found = True
                                            Exit For

                                        Else
                                            'TRACE BACK TEST::: (
                                            'MASTER/SLAVE TEST:  IF A VALUE CAN BE TESTED BY PLACEMENT OF ONE OF ITS COMPLEMENTS,
                                            'THEN THIS (GOOD) CIRCUIT PROPERTY IS USED TO SHOW REDUNDANCY. IT IS PREFERABLE NOT TO
                                            'PLACE AN ANDS TO REMOVE THE NOT OF AN AVAILABLE SIGNAL!!!
                                            'TO GENERATE TEST VALUES, THE MASTER-SLAVE TEST IS VERY COST EFFECTIVE
                                            If SYN_Globals_h.NOT_Function(work_num) <> 0 Then
                                                ' Only one complement match is allowed per block,
                                                ' because one_bit_diff_count is reset for each
                                                ' block. A later input can still match exactly.
                                                If one_bit_diff_count = 0 Then
                                                    If SYN_Globals_h.NOT_Function(work_num) = spec.Perm_number(next_input_pin_first_input_col + dup_4) Or _
                                                            work_num = SYN_Globals_h.NOT_Function(spec.Perm_number(next_input_pin_first_input_col + dup_4)) Then
                                                        'MASTER/SLAVE TEST:
                                                        one_bit_diff_count = 1
                                                        pin_found = True

                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        End If

                                    Next
                                Else
                                    ' Inputs numbered 3 or below always count as found.
                                    pin_found = True
                                End If
                                'test next input
                                If pin_found = False Then
                                    ' A single unmatched input ends this block's test; the next
                                    ' block is then tried.
                                    subset = False
                                    Exit For
                                End If

                            Next
                            'SUCCESS
                            'if current number passed the check for a SUBSET and current duplicate part is not used
                            If subset = True Then Return True
                        Next
                    End If
                End If
 
            End If
        End If
        ' No tag cap was exceeded and no earlier block formed a subset.
        Return False


    End Function
End Module
