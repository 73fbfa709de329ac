Module SYN_Ssl_pp

    ''' <summary>
    ''' Works on the shared SSL_base_list, SSL_sort_list and SSL_dupt_list, which hold one source
    ''' list per sink column, ended by the first zero in base_list. Each step prunes or collapses
    ''' these lists. Any step that empties a column clears Sink_stim_lists_OK, and the routine then
    ''' returns at once, so later steps only see columns that still have a source. Sort values serve
    ''' as part indexes into spec.Source.
    ''' </summary>
    Friend Sub Post_Process_SSL(ByRef spec As SpecRecord_h.SpecRecord)

        'OK maybe something is wrong or not implemented to its full potential, 
        'but this routine keeps stripping most input parts away and only migrates
        'a small part of this to the Oring of larger elements.
        '
        'Such as an AND of Inverters to a NAND, where this section could be
        'stronger at identifying paths
        '
        'One of the things about data storing though is if we make a branch 
        'and that branch does not have a output, we delete that branch because
        'why bother carrying such a useless issue forward, such as the large number
        'of buffers I have seen in microprocessors or multiplexers.
        '


        Dim i As Integer, j As Integer, k As Integer
        ' A sort value, used as the index into ssl_tag_cnt and into spec.Source.
        Dim tag As Integer
        ' Set when a pass of the final loop collapsed a list; the loop repeats until a pass makes
        ' no change.
        Dim Delete_flag As Boolean
        ' Reused: first as the slot bound for scans, and later as the running dupt threshold while
        ' walking a part's pins.
        Dim max As Integer
        Dim first As Integer
        ' In the later sections i_snk also holds a column bound. end_pin holds the input count of
        ' the part at i_src, so i_src + end_pin is the pin one part-width further right.
        Dim i_snk As Integer, i_src As Integer, end_pin As Integer
        Dim j_snk As Integer, j_src As Integer

        'This is big time problem, the SSL when used like this assumes
        'it can use the source of a part by listing it only once,
        'so if for some reason several listings of a Source part 
        'exist that have not been deleted, there will be problems
        'To combat when a part list is done with a source we must
        'begin with its first input  and its Sort list will 
        'show if the source should still be listed.
        '

        If SYN_Globals_h.And_Or_Combinational_ckt And spec.Part_count_totl > 1 Then
            'We always killed all the Sink inputs except the last one
            'Last used combinational input becomes first
            '
            SYN_Globals_h.SSL_base_list(spec.Snk_count_totl, 1) = Last_in_base_list(spec.Snk_count_totl)
            ' Slot 1 of the last sink column is replaced by its last live entry. Base slot 1 is
            ' written first, which leaves the zero terminator in place, so the sort and dupt
            ' lookups still read the same last slot.
            SYN_Globals_h.SSL_sort_list(spec.Snk_count_totl, 1) = Last_in_sort_list(spec.Snk_count_totl)
            SYN_Globals_h.SSL_dupt_list(spec.Snk_count_totl, 1) = Last_in_dupt_list(spec.Snk_count_totl)
            ' Zeroing slot 2 must come after the three copies, because it moves the terminator and
            ' any later Last_in lookup would then return slot 1. Example: base {4,6,9,0} becomes
            ' {9,0,...}, a one-entry list.
            SYN_Globals_h.SSL_base_list(spec.Snk_count_totl, 2) = 0
        End If

        '3-28-2008;
        'This was actually showing original PAC's of a part did
        'not follow even the original assumption of the part as
        'designed in the circuit

        'Sink inputs already eliminated by deletions are skipped

        For i_snk = (SYN_Globals_h.Snk_count_totl_minus_1) To 1 Step -1
            'Sink inputs set as combinatorial
            If SYN_Vis_glob.Input_pin(i_snk).Logic_class = 2 Then
                'This section processes And/Or gates for singletons
                'Singleton rule applied
                If (SYN_Vis_glob.Input_pin(i_snk).Position < SYN_Vis_glob.Input_pin(i_snk).Input_count And _
                 SYN_Vis_glob.Input_pin(i_snk + 1).Permute_mode = 2) Or _
                ((SYN_Vis_glob.Input_pin(i_snk).Input_count = 1) And _
                 SYN_Vis_glob.Input_pin(i_snk + 1).Permute_mode = 2) Then

                    ' Cuts the first entry whose base value exceeds 3 and whose sort value reaches
                    ' the last sort value of the next sink. Entries with base 3 or below are
                    ' stepped over.
                    max = SYN_Globals_h.SSL_Src_count_max
                    For i_src = 1 To max
                        'Search for a Pac directed to Sink input
                        If SYN_Globals_h.SSL_base_list(i_snk, i_src) = 0 Then
                            Exit For
                        ElseIf SYN_Globals_h.SSL_base_list(i_snk, i_src) > 3 Then
                            ' Writing a zero here does not shift the list but ends it, so every
                            ' later entry is dropped too. Example: base {2,7,9,0}, with slot 2's
                            ' sort at or above the next sink's last sort, reads as {2} afterwards.
                            If SYN_Globals_h.SSL_sort_list(i_snk, i_src) >= Last_in_sort_list(i_snk + 1) Then
                                'Remove Source
                                SYN_Globals_h.SSL_base_list(i_snk, i_src) = 0
                                'Quit Sink if latest in list removed
                                If i_src = 1 Then
                                    ' A cut at slot 1 leaves the sink with no source, so the lists
                                    ' are marked unusable and no later step runs.
                                    SYN_Globals_h.Sink_stim_lists_OK = False
                                    Exit Sub
                                End If
                                ' At most one cut per sink in this block.
                                Exit For
                            End If
                        End If
                    Next

                End If

                'This section is geared to fixing sets of
                'Inverters and Buffers
                If (SYN_Vis_glob.Input_pin(i_snk + 1).Duplicate_part > 0 And _
                SYN_Globals_h.Combinational_ckt_must_have_unique_netlist_numbers) Or _
                (SYN_Vis_glob.Input_pin(i_snk + 1).Duplicate_part > 0 And _
                 SYN_Globals_h.And_Or_Singleton And (SYN_Vis_glob.Input_pin(i_snk + 1).Primitive = 5 Or _
                 (SYN_Vis_glob.Input_pin(i_snk + 1).Primitive = 4 And _
                 spec.Parts_List_Primitive_count(5, 0) = 0))) _
                Then

                    ' The same cut as above, under the duplicate-part conditions. It runs on the
                    ' list that the singleton block may already have shortened, again limited by
                    ' the next sink's last sort value.
                    max = SYN_Globals_h.SSL_Src_count_max
                    For i_src = 1 To max
                        'Search for a Pac directed to Sink input
                        If SYN_Globals_h.SSL_base_list(i_snk, i_src) = 0 Then
                            Exit For
                        ElseIf SYN_Globals_h.SSL_base_list(i_snk, i_src) > 3 Then
                            'When an earlier i_src is removed the later src_pins are
                            If SYN_Globals_h.SSL_sort_list(i_snk, i_src) >= Last_in_sort_list(i_snk + 1) Then
                                'Remove Source
                                SYN_Globals_h.SSL_base_list(i_snk, i_src) = 0
                                'Quit Sink if latest in list removed
                                If i_src = 1 Then
                                    SYN_Globals_h.Sink_stim_lists_OK = False
                                    Exit Sub
                                End If
                                Exit For

                            End If
                        End If
                    Next

                End If

            End If

        Next i_snk

        'Check to see that source pins are not 
        'in the dup list. This ssl puts source pins to their lowest
        'Posit.Still unresolved is if we can force this to occur
        'but when dup and actual "wire" nets are tied together
        '


        If spec.Part_count_totl >= 2 Then
            ' Here i_snk is only the upper column bound for i_src: the first input column of part
            ' partLast - 1. Each tested pin is paired with the pin end_pin columns to its right.
            i_snk = spec.Source(spec.partLast - 1).First_input_col
            'In case we need to reset i_src after deletions
            For i_src = 1 To i_snk
                ' Only the first input of a part (Position 1) is adjusted, and only when its
                ' counterpart one part-width right belongs to a duplicate part.
                end_pin = SYN_Vis_glob.Input_pin(i_src).Input_count
                'Send to fin: p. 98.
                'Used here merely to find a dup present and push the source pin to the Right place

                If (SYN_Vis_glob.Input_pin(i_src).Position = 1) And _
                SYN_Vis_glob.Input_pin(i_src + end_pin).Duplicate_part > 0 Then

                    ' The duplicate's first pin loses every entry whose dupt is below the smallest
                    ' dupt on the original's first pin. The threshold is that smallest value minus
                    ' 1 under an at-most test, so a smallest value of 6 removes dupt values up to
                    ' 5.
                    first = i_src + end_pin
                    'Order of use is important here if using same pin # This ALWAYS gets a lower number posit
                    Delete_SSL_dupt_list_items_LT_EQ(first, SYN_Globals_h.SSL_dupt_list(i_src, inx_Smallest_in_dupt_list(i_src)) - 1)

                    ' For a primitive 10 pin with FF_sync_SW(2) set and exactly one clock type,
                    ' the limit is the smallest value itself. The value 6 is then removed too, and
                    ' the duplicate must sit strictly above the original.
                    If SYN_Vis_glob.Input_pin(i_src).Primitive = 10 And _
                    (spec.FF_sync_SW(2)) And (spec.IN_SIGNAL_clk_type_count = 1) Then

                        first = i_src + end_pin
                        Delete_SSL_dupt_list_items_LT_EQ(first, SYN_Globals_h.SSL_dupt_list(i_src, inx_Smallest_in_dupt_list(i_src)))

                    End If

                    ' Either deletion can empty the duplicate's column.
                    If Not SYN_Globals_h.Sink_stim_lists_OK Then Exit Sub

                End If

            Next


            'This now checks to see if a set of source pins have been
            'lost out of the dup list.  If so then it tries to reinsert
            'this into list and push a pin off the list if it is full
            'This will tend to reorient the dup list from the top to the
            'top of the filled dup pin list
            'There are circumstances where a source pin can be
            'replaced, but this is for internal only gates and has some
            'sort of non linear way of operation.  We accept dup lists
            'here that have not been filled up because the problem is in
            'reinserting a lost source pin


            i_snk = spec.Source(spec.partLast - 1).First_input_col
            'In case we need to reset i_src after deletions
            For i_src = 1 To i_snk
                ' This pass covers the same columns, but only Logic_class 2 parts, and matches the
                ' duplicate's remaining pins against the original's, pin by pin.
                end_pin = SYN_Vis_glob.Input_pin(i_src).Input_count

                'Here if a Dup Part source pin is missing from the dup list, then it
                'searches for a lower closer value and uses it to reinsert the necessary
                'pin to the list.  This is important to buffer, full adders, mulitplexers
                'but can cause problems with Logic Generators
                If (SYN_Vis_glob.Input_pin(i_src).Logic_class = 2) And _
                (SYN_Vis_glob.Input_pin(i_src).Position = 1) And _
                SYN_Vis_glob.Input_pin(i_src + end_pin).Duplicate_part > 0 Then
                    ' k walks offsets 1 to end_pin - 1 with offset 0 as the anchor; a one-input
                    ' part runs no iteration.
                    For k = 1 To end_pin - 1

                        ' A pin pair is considered when the duplicate pin's first sort value does
                        ' not exceed the second sort value of the duplicate pin before it, or when
                        ' that earlier pin holds only one entry.
                        If (SYN_Globals_h.SSL_sort_list(i_src + end_pin + k, 1) <=
                         SYN_Globals_h.SSL_sort_list(i_src + end_pin + k - 1, 2)) _
                        Or _
                        SYN_Globals_h.SSL_base_list(i_src + end_pin + k - 1, 2) = 0 _
                        Then
                            ' Just A-N-D these conditions

                            'Both being At their rightmost positions we can delete the one on the left
                            If SYN_Globals_h.SSL_dupt_list(i_src, 1) = _
                            SYN_Globals_h.SSL_dupt_list(i_src + end_pin, 1) Then

                                ' Both first pins must start on the same dupt value. If the
                                ' original's pin k begins higher than the duplicate's, the
                                ' duplicate's first entry is dropped; if lower, the scan stops; if
                                ' equal, the next pin decides. On the last pin an equal value also
                                ' drops. Example: end_pin 3 with first dupt values {4,6,8} on both
                                ' parts drops the first entry of the duplicate's last pin.
                                If (SYN_Globals_h.SSL_dupt_list(i_src + k, 1) >
                                    SYN_Globals_h.SSL_dupt_list(i_src + end_pin + k, 1)) _
                                Or _
                                (k = end_pin - 1 And _
                                SYN_Globals_h.SSL_dupt_list(i_src + k, 1) =
                                SYN_Globals_h.SSL_dupt_list(i_src + end_pin + k, 1)) _
                                Then
                                    'Delete the i_src part from later set that has not been used yet as a source pin
                                    Delete_SSL_list_item(i_src + end_pin + k, 1)
                                ElseIf SYN_Globals_h.SSL_dupt_list(i_src + k, 1) <
                                       SYN_Globals_h.SSL_dupt_list(i_src + end_pin + k, 1) Then
                                    'We are moving left to right
                                    Exit For

                                End If

                            End If

                            ' Delete_SSL_list_item may have emptied the duplicate's column.
                            If Not SYN_Globals_h.Sink_stim_lists_OK Then Exit Sub
                        End If
                    Next k
                End If
            Next i_src

        End If

        'This is another Movement routine and I really am not sure if I want
        'or intend to use it.
        'Basically what we are doing here is shifting Source Part inputs
        'to the left, and back to the right in order to line up sources
        'for And Or gates and LC's

        If spec.Part_count_totl >= 2 Then
            'Values not defined will be taken care of by a loop later
            end_pin = 0
            'In case we need to reset i_src after deletions
            i_snk = spec.Source(spec.partLast - 1).First_input_col
            ' This pass runs right to left over the same columns and bounds each original pin from
            ' above by its duplicate pin.
            For i_src = i_snk To 1 Step -1
                end_pin = SYN_Vis_glob.Input_pin(i_src).Input_count

                If (SYN_Vis_glob.Input_pin(i_src).Position = 1) And _
                SYN_Vis_glob.Input_pin(i_src + end_pin).Duplicate_part > 0 Then
                    For k = 0 To end_pin - 1
                        'Find out if there is an opening to the left of this source
                        first = i_src + k
                        ' The original's pin k loses every entry whose dupt exceeds the largest
                        ' dupt on the duplicate's pin k (threshold largest + 1 under an at-least
                        ' test). Example: a duplicate largest of 9 removes 10 and up.
                        Delete_SSL_dupt_list_items_GT_EQ(first, SYN_Globals_h.SSL_dupt_list(i_src + k + end_pin, inx_Largest_in_dupt_list(i_src + k + end_pin)) + 1)

                        ' On the last pin, or in the primitive 10 synchronous single-clock case,
                        ' the limit is the largest itself, so the original pin must stay strictly
                        ' below the duplicate.
                        If (k = end_pin - 1) Or _
                                (SYN_Vis_glob.Input_pin(i_src).Primitive = 10 And _
                                (spec.FF_sync_SW(2)) And (spec.IN_SIGNAL_clk_type_count = 1)) Then
                            first = i_src + k
                            Delete_SSL_dupt_list_items_GT_EQ(first, SYN_Globals_h.SSL_dupt_list(i_src + k + end_pin, inx_Largest_in_dupt_list(i_src + k + end_pin)))
                        End If

                        If Not SYN_Globals_h.Sink_stim_lists_OK Then Exit Sub

                        ' When pin k of both parts tops out at the same value above 3, the code
                        ' checks whether each later original pin can step to its next larger value
                        ' and still match the duplicate's top value on that pin.
                        If (SYN_Vis_glob.Input_pin(i_src).Logic_class = 2) And _
                        SYN_Globals_h.SSL_dupt_list(i_src + k, inx_Largest_in_dupt_list(i_src + k)) = _
                        SYN_Globals_h.SSL_dupt_list(i_src + k + end_pin, inx_Largest_in_dupt_list(i_src + k + end_pin)) _
                        And SYN_Globals_h.SSL_dupt_list(i_src + k, inx_Largest_in_dupt_list(i_src + k)) > 3 Then
                            'Create a bottom End to a current gap to allow a shift
                            max = SYN_Globals_h.SSL_dupt_list(i_src + k, inx_Largest_in_dupt_list(i_src + k))
                            ' Example: end_pin 3, k 0, both tops 5. On pin 1 the original's next
                            ' value above 5 is 7 and the duplicate's top is 7, so max becomes 7.
                            ' On pin 2 the next value above 7 is 8, equal to the duplicate's top 8
                            ' on the last pin, so the original's 5 is removed from pin 0.
                            For j = 1 + k To end_pin - 1
                                ' A next value above the duplicate's top also drops the original's
                                ' top value on pin k.
                                If Smallest_GT_in_dupt_list(i_src + j, max) > _
                                SYN_Globals_h.SSL_dupt_list(i_src + j + end_pin, inx_Largest_in_dupt_list(i_src + j + end_pin)) Then
                                    Delete_SSL_dupt_list_items_GT_EQ(i_src + k, SYN_Globals_h.SSL_dupt_list(i_src + k, inx_Largest_in_dupt_list(i_src + k)))
                                    If Not SYN_Globals_h.Sink_stim_lists_OK Then
                                        'Lost one forever!
                                        Exit Sub
                                    End If
                                    Exit For
                                ElseIf Smallest_GT_in_dupt_list(i_src + j, max) <> SYN_Globals_h.SSL_dupt_list(i_src + j + end_pin, inx_Largest_in_dupt_list(i_src + j + end_pin)) Then
                                    Exit For
                                ElseIf j = end_pin - 1 Then
                                    Delete_SSL_dupt_list_items_GT_EQ(i_src + k, SYN_Globals_h.SSL_dupt_list(i_src + k, inx_Largest_in_dupt_list(i_src + k)))
                                    If Not SYN_Globals_h.Sink_stim_lists_OK Then
                                        'Lost one forever!
                                        Exit Sub
                                    End If
                                    Exit For
                                End If
                                ' On a match the threshold advances, so the next pin must step
                                ' above the value just matched.
                                max = Smallest_GT_in_dupt_list(i_src + j, max)
                            Next j

                        End If

                        ' The walk moves to the next pin only while pin k of both parts is down to
                        ' one entry with the same dupt; any other state ends the work on this
                        ' part.
                        If SYN_Globals_h.SSL_dupt_list(i_src + k, 1) = SYN_Globals_h.SSL_dupt_list(i_src + k + end_pin, 1) _
                        And SYN_Globals_h.SSL_base_list(i_src + k, 2) = 0 And _
                        SYN_Globals_h.SSL_base_list(i_src + k + end_pin, 2) = 0 _
                        Then
                            'Bounced off of each other for not reason else, move on
                        Else
                            Exit For
                        End If

                    Next k
                End If

            Next i_src

        End If

        'Singleton Tag Reduction
        'To be a pure ANDand/nd or OR gate a and part can not contain both
        'ands and ors as sources
        '

        If SYN_Globals_h.And_Or_Singleton And Not spec.Filter_Skip_SW(2) Then

            'In case we need to reset i_src after deletions
            For i_snk = SYN_Globals_h.Snk_count_totl_minus_1 To 1 Step -1
                ' Singleton reduction applies only to pins whose Input_count equals the widest
                ' position recorded for their primitive.
                If Maximum_number_of_inputs_for_Primitive(spec, SYN_Vis_glob.Input_pin(i_snk).Primitive) = SYN_Vis_glob.Input_pin(i_snk).Input_count Then


                    'If we have a primitive that mixes And/Or types in a standard primitive
                    'we must Send to Fin:  Flag page 72 for action to be taken on this part with a mixture
                    'at this time we can not just push it to an 000 type.  We would need to verify it is not a combinatorial clock input
                    'The Primitive includes the Primitve greater than 11 LC's created before logic optimization ssl values only
                    'For mixed And/Or logic the LC formed dont have this type primitive, Only formed Combinational Logic in previous step
                    'Do not push a LC cause they need inputs in certain posit.

                    'This is application of the Limit set on the Combinational Logic Loop code number in
                    'Fill_Matrix_main form.
                    If SYN_Vis_glob.Input_pin(i_snk).Primitive = 5 Then
                        ' The last entry's sort value is used as a part index. A primitive 5 pin
                        ' keeps only that last entry when its source is primitive 5, or primitive
                        ' 4 with at least And_Inputs_needed_Max inputs.
                        If spec.Source((Last_in_sort_list(i_snk))).Primitive = 5 Or _
                        (spec.Source((Last_in_sort_list(i_snk))).Primitive = 4 _
                        And spec.Source(Last_in_sort_list(i_snk)).Input_count >= SYN_Globals_h.And_Inputs_needed_Max) Then
                            ' This collapse uses the same order as the first block: the copies
                            ' into slot 1 come first and the slot 2 terminator comes last.
                            SYN_Globals_h.SSL_base_list(i_snk, 1) = Last_in_base_list(i_snk)
                            SYN_Globals_h.SSL_sort_list(i_snk, 1) = Last_in_sort_list(i_snk)
                            SYN_Globals_h.SSL_dupt_list(i_snk, 1) = Last_in_dupt_list(i_snk)
                            SYN_Globals_h.SSL_base_list(i_snk, 2) = 0
                        End If
                    ElseIf _
                        SYN_Vis_glob.Input_pin(i_snk).Primitive = 4 _
                        And spec.Parts_List_Primitive_count(5, 0) = 0 _
                        Then
                        ' A primitive 4 pin is handled only when no primitive 5 part is listed,
                        ' and it keeps the last entry when that source is also primitive 4.
                        If spec.Source(Last_in_sort_list(i_snk)).Primitive = 4 Then
                            SYN_Globals_h.SSL_base_list(i_snk, 1) = Last_in_base_list(i_snk)
                            SYN_Globals_h.SSL_sort_list(i_snk, 1) = Last_in_sort_list(i_snk)
                            SYN_Globals_h.SSL_dupt_list(i_snk, 1) = Last_in_dupt_list(i_snk)
                            SYN_Globals_h.SSL_base_list(i_snk, 2) = 0
                        End If
                    End If
                End If

            Next i_snk
        End If

        'Sink Tag Cleanup
        'Only want one Primitive 000 input to a Standard Primitive
        '

        If SYN_Globals_h.And_Or_Singleton And Not spec.Filter_Skip_SW(2) Then

            ' For each single-entry primitive 5 sink, its base value is removed once from each
            ' column scanned from column 1. The scan stops at the first primitive 5 column, so
            ' only columns left of it are cleaned.
            For i_snk = 1 To SYN_Globals_h.Snk_count_totl_minus_1
                'All sink tag also size 2
                If SYN_Globals_h.SSL_base_list(i_snk, 2) = 0 Then
                    If SYN_Vis_glob.Input_pin(i_snk).Primitive = 5 Then
                        For j_snk = 1 To SYN_Globals_h.Snk_count_totl_minus_1
                            If SYN_Vis_glob.Input_pin(j_snk).Primitive = 5 Then Exit For
                            For j_src = 1 To SYN_Globals_h.SSL_Src_count_max
                                If SYN_Globals_h.SSL_base_list(j_snk, j_src) = 0 Then
                                    Exit For
                                ElseIf SYN_Globals_h.SSL_base_list(j_snk, j_src) = _
                                        SYN_Globals_h.SSL_base_list(i_snk, 1) Then
                                    ' Delete_SSL_list_item shifts the rest of the list left and
                                    ' clears the flag if the column empties.
                                    Delete_SSL_list_item(j_snk, j_src)
                                    If Not SYN_Globals_h.Sink_stim_lists_OK Then
                                        'Lost one forever!
                                        Exit Sub
                                    End If
                                    Exit For
                                End If
                            Next j_src
                        Next j_snk
                    End If
                End If
            Next i_snk
        End If

        'This checks to make sure that in the instance of a dedicated input
        '000 NO deletion if possible is made because of a few considerations:
        'One you do not change the outwardly apparent operaton of the 
        'Sink for which the pin is an input and second though this tracking
        'pin can not be written by other couplings for which
        'it is a destination, writes can occur to the dedicated 
        'tracking pin by other inputs on dif Source End vectors.

        If spec.OUT_Dedicated_SW Then
            ' With OUT_Dedicated_SW set, the value of each single-entry sink other than 99 is
            ' removed once from the column at Snk_count_totl.
            For i_snk = 1 To SYN_Globals_h.Snk_count_totl_minus_1
                'Do not delete or adjust for TEST inputs
                If SYN_Globals_h.SSL_base_list(i_snk, 2) = 0 And SYN_Globals_h.SSL_base_list(i_snk, 1) <> 99 Then
                    For j_src = 1 To SYN_Globals_h.SSL_Src_count_max
                        If SYN_Globals_h.SSL_base_list(spec.Snk_count_totl, j_src) = 0 Then
                            Exit For
                        ElseIf SYN_Globals_h.SSL_base_list(spec.Snk_count_totl, j_src) = _
                                SYN_Globals_h.SSL_base_list(i_snk, 1) Then
                            Delete_SSL_list_item(spec.Snk_count_totl, j_src)
                            If Not SYN_Globals_h.Sink_stim_lists_OK Then
                                'Lost one forever!
                                Exit Sub
                            End If
                            Exit For
                        End If
                    Next j_src
                End If

            Next i_snk
        End If

        'New code 5/15/08.  Also revive flag "Delete_flag"
        'Purpose is to keep sources and sinks paired instead of
        'just removing stuff and leaving the two sides unpaired

        For i = 0 To UBound(ssl_tag_cnt)
            ' The counts are reset and then rebuilt: each tag ends up with the number of live sink
            ' entries carrying it across all columns, so every sort value must lie within 0 to 45.
            ssl_tag_cnt(i) = 0
        Next i

        For i_snk = 1 To spec.Snk_count_totl
            For j_src = 1 To SYN_Globals_h.SSL_Src_count_max
                tag = SYN_Globals_h.SSL_sort_list(i_snk, j_src)
                ' The tag is read before the terminator test but is counted only for live entries.
                If SYN_Globals_h.SSL_base_list(i_snk, j_src) = 0 Then
                    Exit For
                End If
                ssl_tag_cnt(tag) = ssl_tag_cnt(tag) + 1
            Next j_src
        Next i_snk

        ' The loop repeats until a pass collapses nothing, because each collapse lowers other
        ' tags' counts and can produce a new count of 1.
        Do
            Delete_flag = False

            ' Tags from 4 to partLast are checked; those up to xstimLast are checked only when
            ' their Xstim_waveform_classif is nonzero.
            For tag = 4 To spec.partLast
                If (tag > spec.xstimLast) OrElse _
                spec.Xstim_waveform_classif(tag) <> 0 Then
                    ' A tag that no sink lists, for a source not of primitive 3, rejects the whole
                    ' set of lists.
                    If ssl_tag_cnt(tag) = 0 AndAlso _
                    spec.Source(tag).Primitive <> 3 Then
                        'Here means the array is not good or the thing
                        'is not integrated into array correctly at least
                        'this test is more required since
                        'poinitng now goes front to back
                        '
                        SYN_Globals_h.Sink_stim_lists_OK = False
                        Exit Sub

                    ElseIf ssl_tag_cnt(tag) = 1 Then
                        ' A tag listed exactly once gets a collapse from
                        ' Delete_all_but_SSL_number. The entries it drops lower their own tags'
                        ' counts, for example from 2 to 1, so the next pass pins those tags as
                        ' well.
                        Delete_flag = _
                        Delete_all_but_SSL_number(spec, tag, Delete_flag)

                    End If

                End If

            Next

        Loop While Delete_flag

    End Sub

End Module
