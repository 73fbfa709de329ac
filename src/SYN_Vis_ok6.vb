Option Strict On
Option Explicit On
''' <summary>
''' Refuses a candidate that would close an illegal feedback loop at the pin in Next_column. For
''' each column it keeps per-part bit masks. PN lists the upstream parts of each part; in sequential
''' circuits, aSyn and dF hold further masks that are checked for particular pin kinds. The masks
''' for Curr_column are derived once from the previous column. A stimulus column copies them; any
''' other source is OR-merged into every part whose mask already holds the current pin's part bit.
''' The candidate is then refused when its own mask already holds the next pin's part bit, under
''' combinational or sequential rules.
''' </summary>
Module SYN_Vis_ok6
    Private curr_src_part_number As Integer = 0
    Private curr_input_part_number_bit As Integer = 0
    Private next_input_part_number_bit As Integer = 0
    ''' <summary>
    ''' The placed source's mask from the previous column, merged into each part that depends on the
    ''' current pin.
    ''' </summary>
    Private PNsrc As Integer = 0
    ''' <summary>
    ''' The column whose masks are the base for Curr_column.
    ''' </summary>
    Private prev_column As Integer = 0

    Friend Function Circuit_has_an_ILLEGAL_Feedback_loop(ByRef spec As SpecRecord) _
                        As Boolean
        'Go through a pin/ck_pin, updating all the upstream gates.
        'Then test that the output gate's part number bit is
        'not in the list of the input part number and all its
        'upstream parts input gates.
        '***********************************************
        'Do not use global "part_number_for_next input pin"
        'which is used by too many other tests
        '****************************************************
        'UPDATE LIST OF UPSTREAM PARTS

        If Not Upstream_list_computed(Curr_column) Then
            prev_column = Curr_column - 1
            ' A stimulus brings no part masks with it, so masks for parts 1 to the pin's
            ' Part_number are copied unchanged.
            If spec.Perm_number(Curr_column) <= spec.xstimLast Then

                'UPDATE PART NUMBERS OF FFs
                '........because of CASCADING LOOPS IN DFF CONNECTION, MUST EXECUTE FF UPDATE WHEN
                ' INPUT IS NOT STIM, EVEN IF STATE VARIABLE IS FROM STIM NO EXECUTION REQUIRED

                If Not Sequential_Circuit_with_DFFs Then
                    'combinational circuit
                    For m As Integer = 1 To Input_pin(Curr_column).Part_number
                        PN(m, Curr_column) = PN(m, prev_column)
                    Next
                Else
                    'sequential circuits
                    'CALCULATE PART NUMBERS OF COMBINED DFF/MASTER-SLAVE GATES
                    For m As Integer = 1 To Input_pin(Curr_column).Part_number
                        PN(m, Curr_column) = PN(m, prev_column)
                        aSyn(m, Curr_column) = aSyn(m, prev_column)
                        dF(m, Curr_column) = dF(m, prev_column)
                    Next
                End If

            Else

                'NOT STIM----must either merge or copy the part numbers

                curr_input_part_number_bit = Input_pin(Curr_column).Part_number_bit
                ' Part numbers are source numbers offset by xstimLast. For example, xstimLast 6
                ' and Perm_number 9 give part 3.
                curr_src_part_number = spec.Perm_number(Curr_column) - spec.xstimLast
                PNsrc = PN(curr_src_part_number, prev_column)
                'check/copy part numbers NOT ENDING IN FF
                For m As Integer = 1 To Input_pin(Curr_column).Part_number

                    ' A part that does not depend on the current pin keeps its mask; one that does
                    ' inherits everything the source depends on. For example, with the pin's part
                    ' bit 2, a PN of 2 and a PNsrc of 8, the mask becomes 10.
                    If (PN(m, prev_column) And curr_input_part_number_bit) = 0 Then
                        PN(m, Curr_column) = PN(m, prev_column)

                        If Sequential_Circuit_with_DFFs Then
                            aSyn(m, Curr_column) = aSyn(m, prev_column)
                            dF(m, Curr_column) = dF(m, prev_column)
                        End If

                    Else
                        'merge part numbers ENDING IN FF...IF CURR INPUT IS
                        'ASSUMED MASTER, MERGE IN THE SLAVE - IF CURR INPUT
                        'ASSUMED SLAVE, MERGE IN THE MASTER
                        PN(m, Curr_column) = PN(m, prev_column) _
                                Or PNsrc

                        If Sequential_Circuit_with_DFFs Then

                            ''''''big ASSUMED MASTER/SLAVE test.  COMBINE EXACTLY ONE.
                            '''''''i.e. If current pin is assumed to be the master, then
                            '           merge in the value of the slave to the input settings
                            '           when the backpath source is from a DFF/MASTER/SLAVE output val ONLY'''''''
                            If Input_pin(Curr_column).Pin_name = 1 Then

                                aSyn(m, Curr_column) = aSyn(m, prev_column)

                            ElseIf (aSyn(m, prev_column) And curr_input_part_number_bit) = 0 Then

                                aSyn(m, Curr_column) = aSyn(m, prev_column)

                            Else

                                ' The aSyn merge happens only when the part's own aSyn mask
                                ' already holds the current pin's bit.
                                aSyn(m, Curr_column) = aSyn(m, prev_column) Or aSyn(curr_src_part_number, prev_column)
                                ' IMPORTANT::  MUST NOT"DOUBLY COUNT" ANY CIRCUITS PARTS . ANY ACTUAL "CLOSED LOOP"
                                '             WITH MORE THAN ONE FEEDBACK LEG (which will together guarantee same xstim test)
                                '             MUST BE LABELED ILLEGAL.
                                '             A LOOP WITH ONLY ONE PART is only legal if most of the overall circuit does NOT
                                '             DEPEND IN THE FEEDBACK PART.

                            End If


                            'ASSUMED PART WITH DDF GATE:  UPDATE  FF BACK  FEEDBACK PATH
                            '''''''''''''''''''''''RECALCULATE 'depend all FFs' grouping NOW'''''''''''''''''''''''
                            '  FFs set/reset in a loop with more than one delay
                            '  cannot be used to feed xtims that are stable(constant value)
                            '      during that state of its test
                            '  cannot be used to feed any gate or sequential circuit element in a loop
                            '      unless the sequential circuit can generate a ck pulse in all test phases
                            '###########################################################################
                            'Circuit is ilegal(any FF must only be connected in a loop with ONE
                            '           FF whether it receives the ck pulse(is a master/slave or DFF)
                            '           or generates a new clock pulse(in the case of a current slave/DFF point or
                            '           current master, generates the next master of the synchronous chain))
                            '           BUT NOT BOTH.  The circuit simulator should always be able to
                            '           use the last value stored in a FF.
                            'Note:  If DFFs are used, they cannot depend on the clock generated from data.
                            '##############################################################
                            If (dF(m, prev_column) And curr_input_part_number_bit) = 0 Then

                                dF(m, Curr_column) = dF(m, prev_column)
                            Else
                                'CURR PIN CAN NOW FIRE THE CLOSED LOOP
                                dF(m, Curr_column) = dF(m, prev_column) Or dF(curr_src_part_number, prev_column)

                            End If
                        End If
                    End If
                Next
            End If

            ' Marks the column as done. A later column's update must therefore not start before
            ' this one has run.
            Upstream_list_computed(Curr_column) = True
        End If


        If Next_number >= spec.partFirst Then
            next_input_part_number_bit = Input_pin(Next_column).Part_number_bit
            ' For example, a next-pin part bit of 4 and a candidate mask of 13 share bit 4. The
            ' candidate already depends on that pin's part, so connecting it would close a loop.
            If (PN(Next_number - spec.xstimLast, Curr_column) And next_input_part_number_bit) <> 0 Then

                ' In a combinational circuit, any such loop is refused.
                If spec.Combinational_Circuit Then

                    'This algorithm takes advantage of a special exception for complex cells.
                    'If a complex cell has more than one input so far connected to downstream
                    'gates through another complex cell, then its pins cannot be tested.

                    'Complex cell outputs can only go to gate inputs, not INV inputs, stim inputs, DFF inputs or master/slave.
                    'MS inputs.  As far as this exception condition goes, only the output of a Part (if not a DFF) can only go
                    'to a gate input.

                    Return True
                End If

                'PROGRAMMING SHORT CUT:
                'When the ck-pin is a master/DFF, then part number dF(m,nn) is ALWAYS used
                'when the input pin is used to modify the state of the next downstream FF inout state

                'check params for FFs  Note ck_pin param dF() captures the change in the FF state
                If (Not Input_pin(Next_column).Pin_name = 1) And _
                        (Not Input_pin(Next_column).Pin_name = 3) Then

                    ' For pins not named 1 or 3, the loop is refused when the aSyn mask also holds
                    ' the bit.
                    If (aSyn(Next_number - spec.xstimLast, Curr_column) And next_input_part_number_bit) <> 0 Then

                        Return True

                    End If
                End If
                ' For Logic_class 10 pins with fewer than 4 inputs, the dF mask is checked the
                ' same way.
                If Input_pin(Next_column).Logic_class = 10 And Input_pin(Next_column).Input_count < 4 Then
                    'ck_pin is either master or slave
                    If (dF(Next_number - spec.xstimLast, Curr_column) And next_input_part_number_bit) <> 0 Then

                        Return True

                    End If
                End If
            End If
        End If
        ' Reached by candidates below partFirst and by loops that pass every mask test that
        ' applies.
        Return False

    End Function


End Module
