Module SYN_Ckt_perm

    ''' <summary>
    ''' Clears all five And_Or flags first, so a spec that fails the outer test leaves every flag
    ''' False. The branches are exclusive: a combinational circuit marks itself Singleton, a
    ''' synchronous output with dff_count(0) = 1 marks Singleton plus single-pin FF, and anything
    ''' else becomes Multiple.
    ''' </summary>
    Friend Sub Set_state_of_And_Or_ckt_flags(ByRef spec As SpecRecord_h.SpecRecord)
        SYN_Globals_h.And_Or_ALL_ckt = False
        SYN_Globals_h.And_Or_Combinational_ckt = False
        SYN_Globals_h.And_Or_Singleton = False
        SYN_Globals_h.And_Or_Single_OUT_pin_FF_ckt = False
        SYN_Globals_h.And_Or_Multiple = False
        If spec.And_Or_SW = True And spec.Part_count_totl > 0 Then
            'Worse case And_Or ckt
            SYN_Globals_h.And_Or_ALL_ckt = True
            If spec.Combinational_Circuit = True Then
                SYN_Globals_h.And_Or_Combinational_ckt = True
                SYN_Globals_h.And_Or_Singleton = True
            ElseIf spec.OUT_Synchronous_SW = True And spec.dff_count(0) = 1 Then
                SYN_Globals_h.And_Or_Singleton = True
                SYN_Globals_h.And_Or_Single_OUT_pin_FF_ckt = True
            Else
                'Multiple flipflop And_Or ckts	with >1 OUT sync FF 
                SYN_Globals_h.And_Or_Multiple = True
            End If
        End If
    End Sub
    Private Sub Set_state_of_Combinational_ckt_PL_flags(ByRef spec As SpecRecord_h.SpecRecord)
        Dim max_total_parts_Combins_can_have As Integer
        SYN_Globals_h.Combinational_ckt_is_implied_by_PL = False
        SYN_Globals_h.Combinational_ckt_with_all_xor_xnor_inv = False
        SYN_Globals_h.Combinational_ckt_must_have_unique_netlist_numbers = False
        ' The flags are computed only when no flip-flops are available; otherwise all three stay
        ' False from the resets above.
        If Not spec.dff_available Then
            ' Parts counted at indexes 6 and 9 are excluded from the budget. For example, with 5
            ' parts in total, 1 at index 6 and 0 at index 9, the budget is 4.
            max_total_parts_Combins_can_have = spec.Part_count_totl - spec.Parts_List_Primitive_count(6, 0) - spec.Parts_List_Primitive_count(9, 0)
            'SECTION 1; xor/xnor CKT
            If 1 = max_total_parts_Combins_can_have - SYN_Globals_h.Inverter_count_totl Then
                SYN_Globals_h.Combinational_ckt_is_implied_by_PL = True
                'SECTION 2; nand/nor CKT
            ElseIf spec.Parts_List_Primitive_count(4, 0) > 0 Then
                If spec.Parts_List_Primitive_count(4, 0) = max_total_parts_Combins_can_have Then
                    SYN_Globals_h.Combinational_ckt_is_implied_by_PL = True
                    'DOUBLE NAND LIST 1 set
                ElseIf spec.Parts_List_Primitive_count(4, 0) + 1 = max_total_parts_Combins_can_have And (SYN_Globals_h.Inverter_count_totl = 1 Or spec.Parts_List_Primitive_count(4, 0) = 1 Or spec.Parts_List_Primitive_count(8, 0) = 1) Then
                    SYN_Globals_h.Combinational_ckt_is_implied_by_PL = True
                    'NEED ONLY ONE SET NAND LIST FOR TEST SET BECAUSE ONE PL INV IS REPRESENTATIVE OF OTHER PL INVS
                End If
                'SECTION 3; and/or CKT
            ElseIf spec.Parts_List_Primitive_count(5, 0) > 0 Then
                If spec.Parts_List_Primitive_count(5, 0) = max_total_parts_Combins_can_have Then
                    SYN_Globals_h.Combinational_ckt_is_implied_by_PL = True
                    'DOUBLE AND LIST 2 set
                ElseIf spec.Parts_List_Primitive_count(5, 0) + 1 = max_total_parts_Combins_can_have And (SYN_Globals_h.Inverter_count_totl = 1 Or spec.Parts_List_Primitive_count(7, 0) = 1 Or spec.Parts_List_Primitive_count(8, 0) = 1) Then
                    SYN_Globals_h.Combinational_ckt_is_implied_by_PL = True
                End If
            ElseIf SYN_Globals_h.Inverter_count_totl = max_total_parts_Combins_can_have Then
                SYN_Globals_h.Combinational_ckt_is_implied_by_PL = True
                SYN_Globals_h.Combinational_ckt_with_all_xor_xnor_inv = True
            End If

            ' Unique netlist numbers need an implied combinational circuit and either no parts at
            ' indexes 6 and 9 (total equals budget) or the all-inverter case.
            If SYN_Globals_h.Combinational_ckt_is_implied_by_PL AndAlso (spec.Part_count_totl = max_total_parts_Combins_can_have Or SYN_Globals_h.Combinational_ckt_with_all_xor_xnor_inv = True) Then
                SYN_Globals_h.Combinational_ckt_must_have_unique_netlist_numbers = True
            End If
        End If
    End Sub
    Friend Sub PRINT_PRE_SIMULATION_INFO_1(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord)

    End Sub
    Friend Sub PRINT_PRE_SIMULATION_INFO_2(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord)

    End Sub

    Friend Sub PRINT_SIMULATION_RESULTS(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord)
        '
        ' needed for all simulation/synthesis tools
        '
        If spec.app = e_h.apptool.SYN And spec.Circuit_works And spec.Current_Result <> e_h.Logic_result.result_synthesized_circuit Then
            Dim j As Integer
            ' The count is incremented before use, so solutions occupy slots 1 to 10.
            SYN_Globals_h.Circuit_solutions_count = SYN_Globals_h.Circuit_solutions_count + 1
            ' Copies parts 1 through Part_count_totl. Index 0 of the parts list is not copied, and
            ' each copy's Part_count_op is blanked.
            For j = 1 To spec.Part_count_totl
                'DONT ADJUST solution_part_list_Q here as it is adjusted for
                'each permtation solution
                SYN_Globals_h.Solution_part_list_Q(SYN_Globals_h.Circuit_solutions_count, j) = spec.Parts_list(j)
                SYN_Globals_h.Solution_part_list_Q(SYN_Globals_h.Circuit_solutions_count, j).Part_count_op = " "
            Next
            SYN_Globals_h.Solution_part_count_Q(SYN_Globals_h.Circuit_solutions_count) = spec.Part_count_totl
            ' Calculate_circuit_netlist_SYN must run first, because spec.netlist_string is read
            ' right after it and stored against the same solution slot.
            SYN_Put_fn.Calculate_circuit_netlist_SYN(spec, False, False)
            SYN_Globals_h.netlist_Circuit_works(SYN_Globals_h.Circuit_solutions_count) = spec.netlist_string
            ' The tenth stored solution marks the queue full and tells the search to stop.
            If SYN_Globals_h.Circuit_solutions_count = 10 Then
                SYN_Globals_h.Solution_Q_is_full = True
                spec.Fall_thru_and_Terminate = True
            End If
        End If
        ' Independent of the tool type, Solution_FIRST_SW ends the search at the first working
        ' circuit.
        If spec.Circuit_works And spec.Solution_FIRST_SW Then
            spec.Fall_thru_and_Terminate = True
        End If

        'CKT PLOT GENERATION for Combinational and Sequential CKTS

        If spec.Circuit_print_SW And spec.Parts_List_print_SW Or spec.Print_Boolean_Logic_or_Timing_selected And (spec.Circuit_works Or spec.NETLIST_Section_SIM_or_SYN_rerun) Then
            If spec.Circuit_works Or spec.NETLIST_Section_SIM_or_SYN_rerun Then
                SYN_Put_fn.sy_put_line_mgr(buff, "")
                If spec.app = e_h.apptool.SYN Then SYN_Put_fn.Print_parts_list_1(spec, buff, spec.Circuit_works)
            End If
        End If

        ' Any one of these conditions plots the circuit, and Circuit_Plotted records that a plot
        ' was made.
        If spec.Circuit_print_SW Or spec.Boolean_Eqn_print_SW Or spec.Circuit_works Or spec.NETLIST_Section_SIM_or_SYN_rerun Then
            SYN_Ckt_plot.Plot_Circuit(spec, buff)
            spec.Circuit_Plotted = True
        End If

        If spec.Waveform_print_mode > 0 And (spec.Circuit_works Or spec.NETLIST_Section_SIM_or_SYN_rerun) Then
            SYN_Put_fn.sy_put_line_mgr(buff, "")
            SYN_Put_fn.sy_put_line_mgr(buff, "IN_OUT_SIGNALS")
            ' PRINT FIRST LINE
            SYN_Sim_plot.Print_grid(spec, buff, True)
            SYN_Sim_plot.Print_simulation_waveforms(spec, buff)
            SYN_Sim_plot.Print_grid(spec, buff, False)
            SYN_Put_fn.sy_put_line_mgr(buff, "")
        End If

    End Sub

    Friend Sub SYNTHESIZE_DESIGN(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord, ByRef QPC1 As Long)
        ' PARTS_MODE added as a mode capability to allow set of parts to be 
        ' used OK if they are return as OK.

        SYN_Ckt_init.Calculate_Single_input_Circuit_possible(spec)
        ' Set_state_of_Combinational_ckt_PL_flags reads Inverter_count_totl as already set.
        Set_state_of_Combinational_ckt_PL_flags(spec)
        ' Must precede the counter setup below, which copies Xstims_needed_min_totl into
        ' Xstims_left_to_be_used_totl.
        SYN_Ckt_init.Calculate_Xstims_needed_min_totl()

        SYN_Init_1.Initialize_Arrays(spec)
        SYN_Ssl.BUILD_Sink_Stim_list_1(spec)
        ' With the filter enabled in parts mode 2, a parts list rejected by
        ' Parts_list_permutation_OK ends synthesis before any printing or search.
        If SYN_Globals_h.Filter_Enable(0) Then
            If SYN_Globals_h.Parts_mode = 2 Then
                If Not SYN_Pts_ok.Parts_list_permutation_OK(spec) Then
                    Exit Sub
                End If
            End If
        End If
        '
        PRINT_PRE_SIMULATION_INFO_1(spec, buff)
        '
        SYN_Globals_h.Circuit_Combinations_count = 0
        SYN_Globals_h.Parts_left_to_be_used = spec.Part_count_totl
        SYN_Globals_h.Xstims_left_to_be_used_totl = SYN_Globals_h.Xstims_needed_min_totl

        ' Direct circuit search runs unless the mode is 2 and inverters are present. That
        ' combination takes the SSL permutation path in the Else branch.
        If SYN_Globals_h.Parts_mode <> 2 Or SYN_Globals_h.Inverter_count_totl = 0 Then
            If SYN_Globals_h.Parts_mode = 2 Then
                ' In mode 2 with no inverters, the second sink/stim list is built here before the
                ' direct search.
                SYN_Ssl.BUILD_Sink_Stim_list_2(spec, 0)
            End If
            'Generate sink stim lists	
            If SYN_Globals_h.Sink_stim_lists_OK = True Then
                Dim i As Integer
                ' Clears NOT_Function across its full bounds, so the search starts with no values
                ' left over from an earlier run.
                For i = 0 To UBound(SYN_Globals_h.NOT_Function)
                    SYN_Globals_h.NOT_Function(i) = 0
                Next
                SYN_Ckt_task.Visit_circuit(spec, buff, QPC1, 0)
            End If
        Else
            'GENERATE SSL_lists for PARTS_MODE 2 UNIQUE_CKTS  COMB_LOGIC
            'WHICH ALSO HAVE AT LEAST ONE INVERTER PART
            SYN_Ssl.BUILD_Sink_Stim_list_2(spec, 0)
            'Generate sink stim lists	
            If SYN_Globals_h.Sink_stim_lists_OK = True Then
                Dim j As Integer
                Dim k As Integer
                ' Snapshots SSL_base_list rows 1 to Inverter_count_totl and columns 1 to
                ' Src_count_active. Row and column 0 are not copied.
                For j = 1 To SYN_Globals_h.Inverter_count_totl
                    For k = 1 To SYN_Globals_h.Src_count_active
                        SYN_Globals_h.SSL_base_list_copy(j, k) = SYN_Globals_h.SSL_base_list(j, k)
                    Next
                Next
                Dim i As Integer
                ' Resets perm_number_ssl from index 0 through Src_count_active inclusive before
                ' the permutation walk starts.
                For i = 0 To SYN_Globals_h.Src_count_active
                    SYN_SSL_task.perm_number_ssl(i) = 0
                Next
                SYN_SSL_task.Visit_SSL(spec, buff, QPC1, 1)
            End If
        End If


    End Sub


End Module
