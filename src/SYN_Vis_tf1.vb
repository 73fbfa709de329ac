Option Strict On
Option Explicit On

Imports SSolver.SpecRecord_h
Imports SSolver.SYN_GlitchRecord_h ' Structure type definitions.
Imports SSolver.SYN_InPinRecord_h
Imports SSolver.SYN_MapRecord_h
Imports SSolver.SYN_PartRecord_h

''' <summary>
''' Walks the netlist depth-first from a source part toward the sink (next-state) part, building up
''' a composite gate-state path in shared SYN_Vis_glob globals, and sets
''' Trace_fwd_rejects_Next_number when that path cannot be accepted. Trace_Fwd1 applies each part's
''' state-table deltas to Gate_count and Composite_Gate_count, moves Composite_Gate_state on, and
''' recurses into every input pin the part drives. On the way out it undoes every change, so sibling
''' branches see the caller's state. When a pin reaches the sink, Perform_TF_Major_Loop_checks
''' briefly adds the final part's deltas, tests the reject conditions and then removes them. The
''' reject flag is the only state that survives unwinding and is never cleared here, so it must be
''' False before a trace starts or the trace stops after its first column.
''' </summary>
Module SYN_Vis_tf1

#Region "Trace Fwd1"

    ''' <summary>
    ''' Tests whether the path ending at part Output_number_i is rejected, and leaves no lasting
    ''' change to the gate counts. The part's deltas are folded in only when more than one composite
    ''' gate is already counted; otherwise the reject test runs on the counts as they are. The flag
    ''' is only ever set True here, never False.
    ''' </summary>
    Private Sub Perform_TF_Major_Loop_checks(ByRef spec As SpecRecord, ByRef Output_number_i As Integer)

        ' Perform checks on the Composite_Gate_state, looking for mask pattern matches.

        Dim Original_Composite_Gate_count As Integer
        ' Records whether the deltas below were applied, so the restore step at the end undoes
        ' exactly what was done and nothing else.
        Dim Add_back_old_Comp_state_count As Boolean
        Dim Old_Composite_Gate_state_count As Integer
        Dim State_count_sub As Integer
        Dim Old_Composite_data_pin_state_count As Integer
        Dim Old_Composite_Inverting_part_state_count As Integer
        Dim Old_Composite_Cross_Bar_state_count As Integer
        Dim VHDL_Pin_flip_count_sub As Integer
        ' Clamped index into the second dimension of Gate_S_M_array1 and
        ' TF_Illegal_Sequence_array; it stays 1 when the deltas are not applied.
        Dim Primitive_idx As Integer = 1

        ' Temporarily add the part Output_number_i to the gate-state path's "state-counts"
        ' when more than one composite gate is present, then restore the path-state-counts
        ' after the reject checks below.
        If SYN_Vis_glob.Composite_Gate_count > 1 Then

            Add_back_old_Comp_state_count = True
            ' The count is saved instead of recomputed: the restore assigns this value back rather
            ' than reversing the conditional adjustments one by one.
            Original_Composite_Gate_count = SYN_Vis_glob.Composite_Gate_count
            ' Using the primitive, determine how the "gate-count" changed.

            If spec.Source(Output_number_i).Primitive >= 1 And spec.Source(Output_number_i).Primitive <= 10 Then
                Primitive_idx = spec.Source(Output_number_i).Primitive
            Else
                ' A Primitive of 0 or 12, for example, is looked up as 10, so every lookup uses a
                ' column from 1 to 10.
                Primitive_idx = 10 ' UNDEFINED LOGIC CLASS
            End If

            ' Column 1 of the state table, read with the current Composite_Gate_state, names the
            ' Gate_count slot that gains one. Slot 1 is counted in Gate_count but never in
            ' Composite_Gate_count.
            Old_Composite_Gate_state_count = SYN_Vis_glob.Gate_S_M_array1( _
             SYN_Vis_glob.Composite_Gate_state, Primitive_idx, 1)

            SYN_Vis_glob.Gate_count(Old_Composite_Gate_state_count) = SYN_Vis_glob.Gate_count(Old_Composite_Gate_state_count) + 1

            If Old_Composite_Gate_state_count <> 1 Then
                SYN_Vis_glob.Composite_Gate_count = SYN_Vis_glob.Composite_Gate_count + 1
            End If

            ' DEC "data pin" state-count

            State_count_sub = SYN_Vis_glob.Gate_S_M_array1(SYN_Vis_glob.Composite_Gate_state, Primitive_idx, 2)
            ' Column 2 names the slot that loses one, and Composite_Gate_count changes only when
            ' that slot is not 1.
            Old_Composite_data_pin_state_count = State_count_sub ' B-G10
            SYN_Vis_glob.Gate_count(Old_Composite_data_pin_state_count) = SYN_Vis_glob.Gate_count(Old_Composite_data_pin_state_count) - 1
            If Old_Composite_data_pin_state_count <> 1 Then
                SYN_Vis_glob.Composite_Gate_count = SYN_Vis_glob.Composite_Gate_count - 1
            End If

            ' DEC "Inverting_part_count_odd" state-count

            State_count_sub = SYN_Vis_glob.Gate_S_M_array1(SYN_Vis_glob.Composite_Gate_state, Primitive_idx, 3)
            ' Column 3 is handled like column 2. With slots 4, 1 and 7 from columns 1, 2 and 3,
            ' Composite_Gate_count rises by one, stays put, then falls by one, ending unchanged.
            Old_Composite_Inverting_part_state_count = State_count_sub ' E-G10
            SYN_Vis_glob.Gate_count(Old_Composite_Inverting_part_state_count) = SYN_Vis_glob.Gate_count(Old_Composite_Inverting_part_state_count) - 1
            If Old_Composite_Inverting_part_state_count <> 1 Then
                SYN_Vis_glob.Composite_Gate_count = SYN_Vis_glob.Composite_Gate_count - 1
            End If

            ' INC "Cross_Bar_invert_state" state-count

            VHDL_Pin_flip_count_sub = SYN_Vis_glob.TF_Illegal_Sequence_array( _
             SYN_Vis_glob.Composite_Gate_state, Primitive_idx)
            ' The slot from TF_Illegal_Sequence_array gains one in Gate_count but never changes
            ' Composite_Gate_count.
            Old_Composite_Cross_Bar_state_count = VHDL_Pin_flip_count_sub
            SYN_Vis_glob.Gate_count(Old_Composite_Cross_Bar_state_count) = _
             SYN_Vis_glob.Gate_count(Old_Composite_Cross_Bar_state_count) + 1

        End If


        ' Add a "new" Number to the current state count that depends on the UP-STREAM return path(s)
        ' to the SINK gate inputs that are driven by "Output_number_i".
        '
        ' This will "REJECT" a number path if it "vanishes" of if this gate "output" net count
        ' result in exceeding the "BITS" of the new Gate_count state index. 
        '
        '== Disable some BLIF decomposition "PARTITIONING" when using the SignalFinder b/c
        '== this dissolves combinatorial logic into LUTS and then synchronous logic.
        '== So do not perform the ">1" output net next state index test.
        If (SYN_Vis_glob.Inverting_part_count_odd = True) Or (SYN_Vis_glob.Gate_count(6) > 0) Or _
         (SYN_Vis_glob.Gate_count(9) > 0) Or _
         (SYN_Vis_glob.Gate_count(4) = SYN_Vis_glob.Composite_Gate_count) Or _
         (SYN_Vis_glob.Gate_count(5) = SYN_Vis_glob.Composite_Gate_count) Or _
         ((SYN_Vis_glob.Gate_count(11) = 0) And _
         ((SYN_Vis_glob.Gate_count(7) + SYN_Vis_glob.Gate_count(8)) = SYN_Vis_glob.Composite_Gate_count)) Then
            ' Any one condition rejects: odd inversion parity; any count in slot 6 or 9; slot 4 or
            ' slot 5 equal to the whole composite count; or slot 11 empty while slots 7 and 8
            ' together equal the composite count. With Composite_Gate_count 3 and Gate_count(4)
            ' also 3, for instance, the path is rejected. An earlier rejection is never cleared
            ' here.
            SYN_Vis_glob.Trace_fwd_rejects_Next_number = True
        End If

        ' Reverses each Gate_count change with the opposite step on the same slot, so the counts
        ' match their values on entry even when two columns named the same slot.
        If Add_back_old_Comp_state_count Then ' != F

            ' Restore the old composite count if it was changed above.
            SYN_Vis_glob.Composite_Gate_count = Original_Composite_Gate_count

            ' Subtract the "new state-count sub" input's value then add back old composite gate-state's count.
            SYN_Vis_glob.Gate_count(Old_Composite_Gate_state_count) = _
             SYN_Vis_glob.Gate_count(Old_Composite_Gate_state_count) - 1
            SYN_Vis_glob.Gate_count(Old_Composite_data_pin_state_count) = _
             SYN_Vis_glob.Gate_count(Old_Composite_data_pin_state_count) + 1
            SYN_Vis_glob.Gate_count(Old_Composite_Inverting_part_state_count) = _
             SYN_Vis_glob.Gate_count(Old_Composite_Inverting_part_state_count) + 1
            SYN_Vis_glob.Gate_count(Old_Composite_Cross_Bar_state_count) = _
             SYN_Vis_glob.Gate_count(Old_Composite_Cross_Bar_state_count) - 1

        End If

    End Sub

    ' Note: Now the load netlist section must assign:
    ' Input_pin( i).Output_number = spec.Perm_number( i)

    Friend Sub Trace_Fwd1(ByRef spec As SpecRecord, ByRef output_number As Integer)

        ' Purpose: To generate a transfer function for the number path (part signal path) to
        '   the sink (next state) bit.
        '   Trace_Fwd1 is similar to Trace_Rev2 except it is in the forward direction (from Source to Sink gate inputs).

        Dim Original_Composite_Gate_count As Integer
        ' Trace_Fwd1 adds part output_number to the current path. For every input pin that part
        ' drives, it either checks the sink or recurses into the part behind the pin, and at the
        ' end it restores all shared state it touched. These snapshots let each pin branch start
        ' from the caller's view, and they are assigned back at exit. Recursion depth is bounded
        ' by the number of parts, because a part already on the path is never entered again.
        Dim Original_Composite_Gate_state As Integer
        Dim Original_FF_data_pin_found As Boolean
        Dim Original_Inverting_part_count_odd As Boolean
        Dim Primitive_idx As Integer = 1
        Dim Next_output_number As Integer = 0

        ' Determine which primitive category index is the most applicable for this part/gate.

        ' Save these variables for "state" restoration after any DOWNSTREAM search of the gate outputs.

        Original_Composite_Gate_count = SYN_Vis_glob.Composite_Gate_count
        Original_Composite_Gate_state = SYN_Vis_glob.Composite_Gate_state
        Original_FF_data_pin_found = SYN_Vis_glob.FF_data_pin_found
        Original_Inverting_part_count_odd = SYN_Vis_glob.Inverting_part_count_odd


        ' Total_parts_traced is the current path length, and Part_touched_rev marks only the parts
        ' on the current path. Both are undone at exit, so a part can be reached again through a
        ' different route.
        SYN_Vis_glob.Total_parts_traced = SYN_Vis_glob.Total_parts_traced + 1
        SYN_Vis_glob.Part_touched_rev(output_number) = True


        ' Add a FF "data input pin" count to avoid reporting a false rejection with any
        ' simple complemented buffer inport.

        If (spec.Source(output_number).Logic_class = 10) And (spec.Source(output_number).Input_count < 4) Then
            ' Counts path parts of logic class 10 with fewer than four inputs. The sink test
            ' compares this count with Total_parts_traced, and the same condition at exit removes
            ' the count again.
            SYN_Vis_glob.Dff_and_dffc_count = SYN_Vis_glob.Dff_and_dffc_count + 1
        End If

        ' Now "add-in" the later path state (at pin "Output_number") for this
        ' combination to the path's new "returning" state value.


        If spec.Source(output_number).Primitive >= 1 And spec.Source(output_number).Primitive <= 10 Then
            Primitive_idx = spec.Source(output_number).Primitive
        Else
            ' Same clamp as in Perform_TF_Major_Loop_checks.
            Primitive_idx = 10 ' UNDEFINED LOGIC CLASS
        End If

        ' Move to the next state (count) using the Primitive_idx.

        Dim New_Composite_Gate_state_count As Integer
        Dim New_data_pin_state_count As Integer
        Dim New_Cross_Bar_state_count As Integer
        Dim State_count_add As Integer
        Dim VHDL_Pin_flip_count_add As Integer

        ' Add a "dynamic" new state to get the state count at primitive category
        ' represented by dynamic variable "Primitive_idx".

        ' Use the gate state value as an "add" parameter into the composite state.
        State_count_add = SYN_Vis_glob.Gate_S_M_array1(SYN_Vis_glob.Composite_Gate_state, Primitive_idx, 1)
        ' These lookups use Composite_Gate_state before it is moved on below; reading them after
        ' that assignment would give the deltas of the next state instead. The three slots are
        ' kept in locals so the exit code can reverse them after recursion has changed the
        ' globals.
        New_Composite_Gate_state_count = State_count_add ' B-G10
        SYN_Vis_glob.Gate_count(New_Composite_Gate_state_count) = SYN_Vis_glob.Gate_count(New_Composite_Gate_state_count) + 1
        If New_Composite_Gate_state_count <> 1 Then
            SYN_Vis_glob.Composite_Gate_count = SYN_Vis_glob.Composite_Gate_count + 1
        End If

        ' Use the data pin value as a "add" parameter into the composite state.
        State_count_add = SYN_Vis_glob.Gate_S_M_array1(SYN_Vis_glob.Composite_Gate_state, Primitive_idx, 2)
        New_data_pin_state_count = State_count_add ' B-G10
        SYN_Vis_glob.Gate_count(New_data_pin_state_count) = SYN_Vis_glob.Gate_count(New_data_pin_state_count) - 1
        If New_data_pin_state_count <> 1 Then
            SYN_Vis_glob.Composite_Gate_count = SYN_Vis_glob.Composite_Gate_count - 1
        End If

        ' Use the VHDL_Pin_flip_count value as the "add" parameter into the composite state.
        VHDL_Pin_flip_count_add = SYN_Vis_glob.TF_Illegal_Sequence_array( _
         SYN_Vis_glob.Composite_Gate_state, Primitive_idx)
        New_Cross_Bar_state_count = VHDL_Pin_flip_count_add
        SYN_Vis_glob.Gate_count(New_Cross_Bar_state_count) = _
         SYN_Vis_glob.Gate_count(New_Cross_Bar_state_count) + 1

        ' Select the Composite_Gate_state based on the presence of the
        ' effect of the old data pin state count and Primitive_idx

        SYN_Vis_glob.Composite_Gate_state = SYN_Vis_glob.Gate_S_M_array1( _
         SYN_Vis_glob.Composite_Gate_state, Primitive_idx, 0)

        '================================================================================

        Dim ColNo As Integer

        ' Next_column is both the loop limit and the sink's column, so the sink's own pin is
        ' scanned too.
        For ColNo = 1 To SYN_Globals_h.Next_column

            ' Perm_number(ColNo) names the part that drives that column's pin, so only pins fed by
            ' output_number are followed. A part that drives no pin ends its branch with no check
            ' at all.
            If spec.Perm_number(ColNo) = output_number Then

                Next_output_number = SYN_Vis_glob.Input_pin(ColNo).Output_number
                ' Reset from the snapshot on each pin so that a data pin seen on one branch does
                ' not leak into a sibling branch.
                SYN_Vis_glob.FF_data_pin_found = Original_FF_data_pin_found
                If SYN_Vis_glob.Input_pin(ColNo).Pin_name = 1 Then
                    SYN_Vis_glob.FF_data_pin_found = True
                End If

                ' Parity also restarts for each pin. For example, entering with False, an
                ' inverting pin makes it True for that branch, and the next non-inverting pin
                ' starts again from False.
                SYN_Vis_glob.Inverting_part_count_odd = Original_Inverting_part_count_odd
                If SYN_Vis_glob.Input_pin(ColNo).Inverts Then
                    SYN_Vis_glob.Inverting_part_count_odd = Not SYN_Vis_glob.Inverting_part_count_odd
                End If

                '_______________________________________________________________________

                '  From here it is "legal" to search for the next state trace "number-path"
                '  if this pin itself leads *directly* to the next state (SK) column, OR
                '  if the part output pin is legally driven from some single "source" part "node").
                '  The "legality" of "pass down to this node" depends if the added-in "pin_state_count"
                '  causes an "illegal" gate-state path (by mask information AND "gate counts").
                '  If "legal" to add-in the state indicated by gate_part.(Output_number) then
                '  pass down ("add-on") to the node att. by gate_part.(Output_number)
                '  ELSE
                '  If "illegal" then for this path, inhibit the next level traversals, even though
                '  they may flag down this current "number path".
                '_______________________________________________________________________

                If Next_output_number = SYN_Vis_glob.Input_pin(SYN_Globals_h.Next_column).Output_number Then

                    ' This is a case when the Next_output_number is the SINK logic part (the last row)
                    ' and the SINK "output pin" is connected directly or alternatively linked by
                    ' buffers and inverters to the SINK "input pin" to the SINK part.

                    ' The SINK could be respresented as "i = Next_column" in the Input_pin array.
                    ' The algorithm is comparing the vertex that the source bit was connected to
                    ' and compare to the Next_column SINK part (bit).

                    ' If the SINK part has only pins because it was a decomposed D flip-flop, then
                    ' just check if the source "data" state bit part... tranversal... rejects path.

                    If SYN_Vis_glob.Dff_and_dffc_count = SYN_Vis_glob.Total_parts_traced Then
                        ' Reached when every part on the path is of logic class 10 with fewer than
                        ' four inputs. For example, a two-part path of such parts gives counts of
                        ' 2 and 2 and is rejected.
                        SYN_Vis_glob.Trace_fwd_rejects_Next_number = True
                    Else
                        ' Do a intermediate call check only if the DATA pin state was NOT found.

                        If SYN_Vis_glob.FF_data_pin_found = False Then
                            ' Runs only when no pin with Pin_name 1 has been passed; the final
                            ' part's deltas are then tried. A path that did pass such a pin
                            ' reaches the sink without further test and is not rejected here.
                            Perform_TF_Major_Loop_checks(spec, Next_output_number)
                        End If
                    End If

                ElseIf SYN_Vis_glob.Part_touched_rev(Next_output_number) = False Then

                    ' Parts already on the current path are skipped, which stops cycles in the
                    ' netlist from recursing without end.
                    Trace_Fwd1(spec, Next_output_number)

                End If
            End If

            ' Checked after every column, whether it matched or not. Once a deeper call sets the
            ' flag, each level leaves its loop and unwinds, still running its restore code.
            If SYN_Vis_glob.Trace_fwd_rejects_Next_number Then
                Exit For
            End If

        Next ColNo

        ' End of loop for each input "pin" gate attachement to the FIRST & current part/graph (the part
        ' in this recursive call) fixed vertex, i.e. source part for this tf subtree

        '======================================================================================

        SYN_Vis_glob.Total_parts_traced = SYN_Vis_glob.Total_parts_traced - 1
        ' Same condition as on entry, so the count is removed exactly when it was added.
        If (spec.Source(output_number).Logic_class = 10 And _
         spec.Source(output_number).Input_count < 4) Then
            SYN_Vis_glob.Dff_and_dffc_count = SYN_Vis_glob.Dff_and_dffc_count - 1
        End If
        ' Unmarking lets other routes pass through this part later.
        SYN_Vis_glob.Part_touched_rev(output_number) = False

        ' Restore the backup "state" copies of the variables.
        SYN_Vis_glob.Composite_Gate_count = Original_Composite_Gate_count
        SYN_Vis_glob.Composite_Gate_state = Original_Composite_Gate_state
        SYN_Vis_glob.FF_data_pin_found = Original_FF_data_pin_found
        SYN_Vis_glob.Inverting_part_count_odd = Original_Inverting_part_count_odd

        ' Reverses the three Gate_count steps using the slots saved on entry; Composite_Gate_count
        ' was already restored from its snapshot. Trace_fwd_rejects_Next_number is left as set, so
        ' the result reaches the caller.
        SYN_Vis_glob.Gate_count(New_Composite_Gate_state_count) = _
         SYN_Vis_glob.Gate_count(New_Composite_Gate_state_count) - 1
        SYN_Vis_glob.Gate_count(New_data_pin_state_count) = _
         SYN_Vis_glob.Gate_count(New_data_pin_state_count) + 1
        SYN_Vis_glob.Gate_count(New_Cross_Bar_state_count) = _
         SYN_Vis_glob.Gate_count(New_Cross_Bar_state_count) - 1

    End Sub

#End Region

End Module
