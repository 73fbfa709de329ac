Imports SSolver.SYN_Globals_h

Module SYN_Pts_ok
    ''' <summary>
    ''' Exchanges entries j and j + 1; j itself is not changed.
    ''' </summary>
    Private Sub swap_parts(ByRef spec As SpecRecord_h.SpecRecord, ByRef j As Int32)
        Dim dummy_part As SYN_PartRecord_h.PartRecord
        dummy_part = spec.Parts_list(j)
        spec.Parts_list(j) = spec.Parts_list(j + 1)
        spec.Parts_list(j + 1) = dummy_part
    End Sub

    ''' <summary>
    ''' Bubble sort of Parts_list(1..Part_count_totl), ascending by Ckt_Permute_order with ties
    ''' broken by ascending Input_count. The strict comparisons keep equal parts in their order, and
    ''' a pass with no swap ends the sort early. Zero or one part leaves the list untouched.
    ''' </summary>
    Friend Sub Sort_for_Fast_Circuit_permute(ByRef spec As SpecRecord_h.SpecRecord)
        Dim i As Int32, any_swap_pts As Boolean

        For i = 1 To spec.Part_count_totl - 1
            any_swap_pts = False

            For j As Int32 = 1 To spec.Part_count_totl - 1
                If spec.Parts_list(j).Ckt_Permute_order > spec.Parts_list(j + 1).Ckt_Permute_order Then
                    swap_parts(spec, j)
                    any_swap_pts = True
                ElseIf spec.Parts_list(j).Ckt_Permute_order = spec.Parts_list(j + 1).Ckt_Permute_order And spec.Parts_list(j).Input_count > spec.Parts_list(j + 1).Input_count Then
                    swap_parts(spec, j)
                    any_swap_pts = True
                End If
            Next j

            If Not any_swap_pts Then Exit Sub
        Next i
    End Sub

    Friend Function Part_counts_are_OK(ByRef spec As SpecRecord_h.SpecRecord) As Boolean
        'Check up on the user's Part-counts specifications to see if this count is OK.
        Dim i As Int32

        ' A negative inv_input_count, and_input_count or or_input_count means no limit was given,
        ' so that check is skipped. The ElseIf branch runs only when the first condition fails.
        ' The OR-input check inside it is reached only when and_input_count is set.
        If (spec.OUT_Glitch_allowed_SW Or Not spec.HW_Mode) And BEQ_And_Or_Combinational_ckt And spec.inv_input_count >= 0 And Inverter_count_totl > spec.inv_input_count Then
            Return False
        ElseIf And_Or_Combinational_ckt And spec.Xstim_count <= 10 Then
            If spec.and_input_count >= 0 Then
                If spec.and_input_count < 2 And spec.Parts_List_Primitive_count(4, 0) > 0 Then Return False
                If spec.or_input_count >= 0 Then
                    If spec.or_input_count < 2 And spec.Parts_List_Primitive_count(5, 0) > 0 Then Return False
                End If
            End If
        End If

        If (spec.OUT_Glitch_allowed_SW Or Not spec.HW_Mode) And BEQ_And_Or_Combinational_ckt Then
            If spec.or_input_count >= 0 Then
                ' And binds tighter than Or. The list is rejected if more than one full-capacity
                ' AND gate meets an OR limit below 2, or if there are more full-capacity AND gates
                ' than the OR limit, for example 4 gates against a limit of 3.
                If Full_capacity_AND_gate_count > 1 And spec.or_input_count < 2 Or Full_capacity_AND_gate_count > spec.or_input_count Then Return False
            End If
            ' Two or more full-capacity AND gates need at least one OR gate, and only one
            ' full-capacity OR gate is accepted.
            If Full_capacity_AND_gate_count > 1 And spec.Parts_List_Primitive_count(5, 0) = 0 Then Return False
            If Full_capacity_OR_gate_count > 1 Then Return False
        End If

        Dim part_name_cnt As Int32
        ' Each part-name rule is checked against the tally for its primitive and input count. "="
        ' needs exactly Part_count_hi, "<" allows up to and including Part_count_hi, and "-" needs
        ' a count from Part_count_lo to Part_count_hi inclusive; any other operator passes.
        For i = 1 To spec.Initial_part_name_count_totl
            part_name_cnt = spec.Parts_List_Primitive_count(spec.Parts_list_Initial(i).Primitive, spec.Parts_list_Initial(i).Input_count)
            If spec.Parts_list_Initial(i).Part_count_op = "=" And part_name_cnt <> spec.Parts_list_Initial(i).Part_count_hi Then Return False
            If spec.Parts_list_Initial(i).Part_count_op = "<" And part_name_cnt > spec.Parts_list_Initial(i).Part_count_hi Then Return False
            If spec.Parts_list_Initial(i).Part_count_op = "-" And (part_name_cnt < spec.Parts_list_Initial(i).Part_count_lo Or part_name_cnt > spec.Parts_list_Initial(i).Part_count_hi) Then Return False
        Next i

        Return True
    End Function

    ''' <summary>
    ''' Runs pruning checks on a candidate parts list and returns False at the first one that fails.
    ''' It reads globals set by Count_sources_and_sinks_1 and Count_sources_and_sinks_2, so both
    ''' must run on this spec first.
    ''' </summary>
    Friend Function Parts_list_permutation_OK(ByRef spec As SpecRecord_h.SpecRecord) As Boolean
        Dim src1 As Int32, i As Int32, j As Int32

        If Combinational_ckt_must_have_unique_netlist_numbers Then
            If Combinational_ckt_with_all_xor_xnor_inv And spec.Parts_List_Primitive_count(3, 0) >= 2 Then Return False
            Snk_0_1_x_count = 0
            ' Counts the sinks whose SSL_base_list code is 1 to 3. Those sinks plus every active
            ' source must cover all sinks.
            For i = 1 To spec.Snk_count_totl
                If SSL_base_list(i, 1) >= 1 And SSL_base_list(i, 1) <= 3 Then Snk_0_1_x_count += 1
            Next i
            If Snk_0_1_x_count + Src_count_active < spec.Snk_count_totl Then Return False
        End If

        If spec.Sequential_Circuit Then
            If Not spec.dff_available Then
                ' A sequential circuit without flip-flops is allowed only when gate latches are
                ' permitted and the parts list does not imply a combinational circuit.
                If Combinational_ckt_is_implied_by_PL Or Not spec.Gate_Latches_allowed_SW Then Return False
            End If
        End If

        If spec.OUT_Synchronous_SW Then
            If spec.dff_count(dff_ic_min) = 0 Then Return False
        End If

        If Too_many_inverters(spec) Then Return False
        If Too_Many_AND_OR_gates(spec) Then Return False

        ' Once a solution is stored, a candidate with more parts than the first stored solution is
        ' rejected.
        If spec.Solution_SIMPLE_SW Then
            If Circuit_solutions_count > 0 Then
                If Solution_part_count_Q(1) < spec.Part_count_totl Then Return False
            End If
        End If

        Dim sslX1 As Int32 = 0
        If Not spec.Solution_ALL_SW Then
            ' For each stored solution, each non-inverter part is matched greedily to the first
            ' unclaimed candidate part with the same primitive and at least as many inputs. A
            ' 2-input AND therefore takes a 3-input AND at index 1 before a 2-input AND at index
            ' 2. The tag array is cleared for candidate indices 0 to 32 only.
            For i = 1 To Circuit_solutions_count
                For j = 0 To 32
                    Parts_list_TAG_array(j) = False
                Next j
                Dim SSL_found As Boolean = True
                For j = 1 To Solution_part_count_Q(i)
                    If Solution_part_list_Q(i, j).Primitive = 3 Then 'SKIP INVERTER
                    Else
                        Dim SSL_Pt_found As Boolean = False
                        For src1 = 1 To spec.Part_count_totl
                            If Not Parts_list_TAG_array(src1) Then
                                If Solution_part_list_Q(i, j).Primitive = spec.Parts_list(src1).Primitive AndAlso
                                        Solution_part_list_Q(i, j).Input_count <= spec.Parts_list(src1).Input_count Then
                                    Parts_list_TAG_array(src1) = True
                                    SSL_Pt_found = True
                                    Exit For
                                End If
                            End If
                        Next src1
                        If Not SSL_Pt_found Then
                            SSL_found = False
                            Exit For
                        End If
                    End If
                Next j

                ' When every part has matched, input ports are summed in sslX1 for the solution
                ' and in ckt_Pt_count_total_primitive for the candidate, counting inverters only
                ' in simple mode. The candidate is rejected if the solution total is smaller.
                If SSL_found Then
                    sslX1 = 0
                    For j = 1 To Solution_part_count_Q(i)
                        If spec.Solution_SIMPLE_SW Or Solution_part_list_Q(i, j).Primitive <> 3 Then sslX1 += Solution_part_list_Q(i, j).Input_count
                    Next j
                    Dim ckt_Pt_count_total_primitive As Int32 = 0
                    For j = 1 To spec.Part_count_totl
                        If spec.Solution_SIMPLE_SW Or spec.Parts_list(j).Primitive <> 3 Then ckt_Pt_count_total_primitive += spec.Parts_list(j).Input_count
                    Next j
                    If sslX1 < ckt_Pt_count_total_primitive Then Return False
                End If
            Next i
        End If

        ' Rejects too few stimuli, stimuli that are all clocks when no flip-flop is available, or
        ' a single stimulus when a one-input circuit is not possible.
        If spec.Xstim_count < Xstims_needed_min_totl Then
            Return False
        ElseIf spec.Xstim_count > 0 AndAlso spec.Xstim_count = spec.IN_SIGNAL_clk_type_count AndAlso Not spec.dff_available Then
            Return False
        ElseIf spec.Xstim_count = 1 AndAlso Not Single_input_Circuit_possible Then
            Return False
        End If

        ' Set once the stimulus checks have passed, even if the sink check below then rejects the
        ' list.
        Parts_list_permutation_OK_was_set_at_least_Once = True

        ' The minimum stimuli plus the part count must fit within the total sinks. With no parts,
        ' at most one stimulus may be needed.
        If spec.Part_count_totl > 0 Then
            If Xstims_needed_min_totl + spec.Part_count_totl > spec.Snk_count_totl Then Return False
        ElseIf Xstims_needed_min_totl > 1 Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the part tallies from Parts_list. Column 0 of Parts_List_Primitive_count holds the
    ''' total for each primitive, and column n holds the count with n inputs. dff_count keeps the
    ''' same split for parts of Logic_class 10.
    ''' </summary>
    Friend Sub Count_sources_and_sinks_1(ByRef spec As SpecRecord_h.SpecRecord)
        Dim i As Int32, j As Int32, max_PT_cols As Int32

        If spec.app = e_h.apptool.SYN Then
            max_PT_cols = 10
        Else
            max_PT_cols = 50
        End If

        ' Any runtime error shows a message box and then raises error 2100 to the caller.
        On Error GoTo Catch_Section
        ' Sinks start at 1, so the total is one more than the sum of all part inputs.
        spec.Snk_count_totl = 1
        spec.dff_available = False

        For i = 0 To UBound(spec.dff_count)
            spec.dff_count(i) = 0
        Next i

        ' Rows 0 to 97 are cleared up to column 10 for SYN and up to column 50 otherwise.
        For i = 0 To 97
            For j = 0 To max_PT_cols
                spec.Parts_List_Primitive_count(i, j) = 0
            Next j
        Next i

        For i = 1 To spec.Part_count_totl
            spec.Parts_List_Primitive_count(spec.Parts_list(i).Primitive, 0) += 1
            spec.Parts_List_Primitive_count(spec.Parts_list(i).Primitive, spec.Parts_list(i).Input_count) += 1

            spec.Snk_count_totl += spec.Parts_list(i).Input_count

            If spec.Parts_list(i).Logic_class = 10 Then
                spec.dff_available = True
                spec.dff_count(0) += 1
                spec.dff_count(spec.Parts_list(i).Input_count) += 1 'increment dff-count for 2..4
            End If
        Next i

        Exit Sub
Catch_Section:
        MsgBox("Count_sources_and_sinks_1() - " & Err.Description)
        Err.Raise(2100)
    End Sub

    Friend Sub Count_sources_and_sinks_2(ByRef spec As SpecRecord_h.SpecRecord)
        Dim i As Int32

        On Error GoTo Catch_Section
        ' Derives the AND/OR limits and capacities from the tallies of Count_sources_and_sinks_1,
        ' which must run first.
        And_term_variable_count = spec.Xstim_count_wo_clks + spec.dff_count(0) - Out_ded_OUT_sync_correction 'count possible AND gate And-term's

        And_Inputs_needed_Max = And_term_variable_count
        If BEQ_And_Or_Combinational_ckt And spec.and_input_count >= 2 Then And_Inputs_needed_Max = Smaller_of(And_Inputs_needed_Max, spec.and_input_count)

        'Calculate the Full Capacity of the AND gates contained in this circuit
        Full_capacity_AND_gate_count = 0
        ' Full-capacity AND gates are those with And_Inputs_needed_Max to 10 inputs. A limit of 3
        ' with one 2-input, two 3-input and one 4-input AND gate gives 3.
        For i = And_Inputs_needed_Max To 10
            Full_capacity_AND_gate_count = Full_capacity_AND_gate_count + spec.Parts_List_Primitive_count(4, i)
        Next i

        If Not spec.OUT_Glitch_allowed_SW And spec.HW_Mode Then
            Or_inputs_needed_Max = BIT_ARRAY(And_term_variable_count) 'KLUDGE but Computationally crucial
        ElseIf And_term_variable_count <= 1 Then
            Or_inputs_needed_Max = 1
        ElseIf spec.Parts_List_Primitive_count(4, 0) = 0 Then
            Or_inputs_needed_Max = And_term_variable_count
        ElseIf And_Or_Singleton And spec.Parts_List_Primitive_count(4, 0) < BIT_ARRAY(And_term_variable_count - 1) Then
            'calculate the new required number of OR-gates
            Dim or_port_total As Int32 = 0
            ' A single AND gate sets the raw count to And_term_variable_count - 2. Otherwise the
            ' loop counts halvings of the quotient until it reaches zero, which gives its floor
            ' base-2 logarithm: a quotient of 5 goes 2, 1, 0 for a raw count of 2.
            If spec.Parts_List_Primitive_count(4, 0) = 1 Then
                Raw_Or_inputs_needed_Max = And_term_variable_count - 2
            Else
                or_port_total = BIT_ARRAY(And_term_variable_count - 1) \ spec.Parts_List_Primitive_count(4, 0)
                'find the MSB
                For i = 0 To 500
                    or_port_total = or_port_total \ 2
                    If or_port_total = 0 Then
                        Raw_Or_inputs_needed_Max = i
                        Exit For
                    End If
                Next i
            End If
            ' Raw_Or_inputs_needed_Max is assigned only in this branch; on the other paths it
            ' keeps its earlier value.
            Or_inputs_needed_Max = spec.Parts_List_Primitive_count(4, 0) + Raw_Or_inputs_needed_Max
        Else
            Or_inputs_needed_Max = BIT_ARRAY(And_term_variable_count - 1)
        End If

        If (spec.OUT_Glitch_allowed_SW Or Not spec.HW_Mode) And BEQ_And_Or_Combinational_ckt Then
            If spec.or_input_count >= 2 Then Or_inputs_needed_Max = Smaller_of(Or_inputs_needed_Max, spec.or_input_count)
        End If

        'Calculate the Full Capacity of the OR gates contained in this circuit
        Full_capacity_OR_gate_count = 0
        ' OR gates are counted the same way, against the final Or_inputs_needed_Max.
        For i = Or_inputs_needed_Max To 10
            Full_capacity_OR_gate_count = Full_capacity_OR_gate_count + spec.Parts_List_Primitive_count(5, i)
        Next i

        Snk_count_totl_minus_1 = spec.Snk_count_totl - 1
        Src_count_active = spec.Xstim_count + spec.Part_count_totl
        ' Inverter_count_totl is updated for this parts list before the sum is formed.
        Inverter_count_totl = spec.Parts_List_Primitive_count(3, 0) 'THIS value can change during permutation in the PL case
        SSL_Src_count_max = 2 * (spec.Xstim_count + spec.Part_count_totl - Inverter_count_totl) + 4  'includes actual inverter count + all possible E-ranges

        ' Set only for a sequential circuit that has at least one flip-flop.
        Sequential_Circuit_with_DFFs = spec.Sequential_Circuit And spec.dff_count(0) > 0

        Exit Sub
Catch_Section:
        MsgBox("Count_sources_and_sinks_2() - " & Err.Description)
        Err.Raise(2100)
    End Sub
End Module
