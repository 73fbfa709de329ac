''' <summary>
''' Drives a simulation run from the command line to a final verdict. SIM_1 resets the shared spec
''' record: source states, the constant sources 1 to 3 and the per-tic glitch table. SIM_2 parses
''' the arguments and runs a preview load to check that the required sections exist. It then loads
''' the files in full and calls Process_Netlisted_Spec, which prepares and simulates each netlist
''' section in turn, then Print_Netlisted_Spec_Summary, which prints a pass or the recorded errors.
''' Error number 2100 acts as a quit: Process_Netlisted_Spec re-raises it and SIM_2 clears it, while
''' any other error is shown in a message box.
''' </summary>
Module SIM_Main
 
    '========================================================================================
    Friend Sub SIM_1(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord)
        '========================================================================================
        Dim i As Integer
        Dim j As Integer

        SYN_Sim.alu_SubPartID = 0
        ' OUT_sig is a fixed source index, and Print_Netlisted_Spec_Summary reads the output
        ' compare vector from Source(OUT_sig).
        spec.OUT_sig = 1054

        If SubMain.Command_Line_App Then
            '======================================================================      
            SYN_Put_fn.sy_put_line_mgr(buff, "")
        End If
        '======================================================================
        For i = 0 To UBound(spec.Source)
            ' Every source is reset first, so the class and primitive given to the output source
            ' below are applied after the reset.
            spec.Source(i).Initialize()
        Next
        spec.Source(spec.OUT_sig).Logic_class = SYN_Globals_h.SignalClass.Combinatorial
        spec.Source(spec.OUT_sig).Primitive = 13
        '=====================================================================
        For j = 0 To UBound(spec.Source(0).Vector)
            ' Sources 1 and 2 hold constant L0 and L1 at every time step. The bound is taken from
            ' Source(0), so their Vector arrays must be at least that long.
            spec.Source(1).Vector(j) = SYN_Globals_h.L0
            spec.Source(2).Vector(j) = SYN_Globals_h.L1
        Next
        '====================================================================
        For j = 4 To UBound(spec.Source_vector_current)
            ' Sources from 4 up start with Sh current, Sl next and Su previous. Sources 1 to 3 are
            ' then fixed to L0, L1 and Lx in all three arrays, and source 0 is left as it was.
            spec.Source_vector_current(j) = SYN_Globals_h.Sh
            spec.Source_vector_next(j) = SYN_Globals_h.Sl
            spec.Source_vector_previous(j) = SYN_Globals_h.Su
        Next
        spec.Source_vector_current(1) = SYN_Globals_h.L0
        spec.Source_vector_current(2) = SYN_Globals_h.L1
        spec.Source_vector_current(3) = SYN_Globals_h.Lx
        '====================================================================
        spec.Source_vector_next(1) = SYN_Globals_h.L0
        spec.Source_vector_next(2) = SYN_Globals_h.L1
        spec.Source_vector_next(3) = SYN_Globals_h.Lx
        '====================================================================
        spec.Source_vector_previous(1) = SYN_Globals_h.L0
        spec.Source_vector_previous(2) = SYN_Globals_h.L1
        spec.Source_vector_previous(3) = SYN_Globals_h.Lx
        '====================================================================      
        For j = 0 To UBound(spec.Src_glit, 1)
            For i = 0 To UBound(spec.Src_glit, 2)
                ' Every signal and tic entry starts with a zero change count, so readers such as
                ' DFF_Look_up_2nd_cut see no changes or glitches until new counts are recorded.
                spec.Src_glit(j, i).Change_count = 0
                spec.Src_glit(j, i).Glitch_char = "g"
            Next
        Next
    End Sub

    '========================================================================================
    Friend Sub SIM_2(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord, ByRef QPC1 As Long)
        '========================================================================================

        On Error GoTo Error_Handler
        ' The preview load runs with both rerun flags False and Spec_Preview_scan True, and the
        ' section-found flags checked below are read only after it.
        Args.Parse_Command_Line(spec, buff)
        spec.NETLIST_Section_SIM_or_SYN_rerun = False
        spec.NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist = False
        spec.Spec_Preview_scan = True

        '======================================================================
        SYN_File_mn.Open_files_and_load_data_PREVIEW(spec, buff)
        spec.Initialize_txt_scan(spec.app)
        spec.Spec_Preview_scan = False
        If spec.IN_OUT_SIGNALS_SECTION_found = False Then
            SYN_Put_fn.put_error(spec, buff, "ERROR - IN_OUT_SIGNALS section is missing")
        End If
        ' A missing NETLIST section is an error only when View_Input_Signals is off. Both checks
        ' report before QUIT_if_Errors runs.
        If spec.View_Input_Signals = False And spec.NETLIST_SECTION_found = False Then
            SYN_Put_fn.put_error(spec, buff, "ERROR - NETLIST section is missing")
        End If
        SYN_Put_fn.QUIT_if_Errors(spec, buff)
        '================

        spec.NETLIST_Section_SIM = True
        ' For the full load the SIM and rerun flags are switched on, and Initialize_File_mn runs
        ' before Open_files_and_load_data.
        spec.NETLIST_Section_SIM_or_SYN_rerun = True
        spec.NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist = True
        SYN_File_mn.Initialize_File_mn()
        SYN_File_mn.Open_files_and_load_data(spec, buff)

        '======================================================================
        Call Process_Netlisted_Spec(spec, buff)
        Call Print_Netlisted_Spec_Summary(spec, buff)
        Exit Sub
Error_Handler:
        ' 2100 is the quit signal, re-raised by Process_Netlisted_Spec, and clearing it ends the
        ' run without a message.
        If Err.Number = 2100 Then ' quit
            Err.Clear()
        Else
            MsgBox("SIM_2() - " & Err.Description)
        End If
    End Sub

    '========================================================================================
    Friend Sub Process_Netlisted_Spec(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord)
        '========================================================================================
        Dim i As Integer
        Dim j As Integer
        Dim EntityName As String = ""
        '========================================================================================
        On Error GoTo Error_Handler
        '========================================================================================
        For j = 1 To spec.Netlist_Section_count
            ' Writing j back into Netlist_Section_count does not shorten the loop, because a VB
            ' For loop evaluates its end value once. Inside the loop the field names the section
            ' being processed, and the parts section uses the same number.
            spec.Netlist_Section_count = j
            spec.Netlist_number_inx = spec.Netlist_number_inx_Array(spec.Netlist_Section_count)
            spec.Parts_Section_count = spec.Netlist_Section_count
            SYN_File_pts.LOAD_Parts_list_Initial_info(spec)

            ' The signal checks and waveform analysis run only for the first section, and a quit
            ' from the view check leaves before any section is simulated. LDD skips the checks but
            ' still analyzes the waveforms.
            If spec.Netlist_Section_count = 1 Then
                If spec.app <> e_h.apptool.LDD Then
                    SYN_File_mn.In_Out_Signal_Checks(spec, buff)
                    SYN_File_mn.View_IN_OUT_Check(spec, buff)
                    If spec.View_IN_OUT_Quit Then
                        Exit Sub
                    End If
                End If

                SYN_File_mn.Analyze_In_Out_Waveforms(spec, buff)
            End If
            '================================================
            If spec.app <> e_h.apptool.LDD Then
                If spec.Netlist_Section_count = 1 Then
                    SYN_Init_1.Process_Parts_list_Initial_1(spec, buff)
                End If
            End If
            '===============================================
            For i = 1 To spec.Initial_part_name_count_totl
                ' A part with a blank count operator defaults to exactly one: operator "=" with
                ' the high and low counts both 1.
                If spec.Parts_list_Initial(i).Part_count_op = " " Then
                    spec.Parts_list_Initial(i).Part_count_op = "="
                    spec.Parts_list_Initial(i).Part_count_hi = 1
                    spec.Parts_list_Initial(i).Part_count_lo = 1
                End If
            Next
            '===============================================

            SYN_File_Main.Check_and_Expand_Parts_and_Netlist(spec, buff)
            SYN_Init_1.Process_Parts_list_Initial_2(spec, buff)
            If spec.SW_Dev_command_line_option And SubMain.Command_Line_App Then
                SYN_Put_fn.sy_put_mgr(buff, "*** " & spec.Part_count_totl & " part" & SubCommon.s_null(spec.Part_count_totl))
                SYN_Put_fn.sy_put_line_mgr(buff, "")
            End If

            ' Sources and sinks are counted before Initialize_Arrays. LDD gets only these
            ' preparation steps and skips the simulation and its printout.
            SYN_Pts_ok.Count_sources_and_sinks_1(spec)
            SYN_Init_1.Initialize_Arrays(spec)
            If spec.app <> e_h.apptool.LDD Then
                '==============================================================
                SYN_Ckt_perm.PRINT_PRE_SIMULATION_INFO_1(spec, buff)
                SYN_Ckt_perm.PRINT_PRE_SIMULATION_INFO_2(spec, buff)
                '==============================================================
                SYN_Sim.SIMULATE(spec, buff)
                SYN_Ckt_perm.PRINT_SIMULATION_RESULTS(spec, buff)
            End If
        Next
        Exit Sub
Error_Handler:
        ' Re-raising 2100 passes the quit up to SIM_2, whose handler clears it. Any other error
        ' ends here with a message box, and the remaining sections are not processed.
        If Err.Number = 2100 Then
            Err.Raise(Err.Number)
        Else
            MsgBox("Process_Netlisted_Spec() Error @" & EntityName & Err.Description)
        End If
    End Sub

    '========================================================================================
    Friend Sub Print_Netlisted_Spec_Summary(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord)
        '========================================================================================

        '========================================================================================
        If spec.View_Input_Signals = False Then
            ' Without a colon in the last compare name, an output signal that is Lx at every step
            ' from 1 to Out_vector_length counts as blank and the report is skipped. With a colon
            ' the check is bypassed and the report always prints.
            If InStr(spec.Output_Compare_name_last, ":") = 0 Then '---COMPARE:
                ' Make sure that we are not doing a "Load_Output_Test_Vectors
                Dim i As Integer
                Dim blank_compare_signal As Boolean = True
                For i = 1 To spec.Out_vector_length
                    If spec.Source(spec.OUT_sig).Vector(i) <> SYN_Globals_h.Lx Then
                        blank_compare_signal = False
                    End If
                Next i
                If blank_compare_signal = True Then
                    GoTo L1
                End If
            End If
            '==================================================================
            If spec.Waveform_print_mode = 0 Then
                ' A blank line comes before the verdict only in waveform print mode 0.
                SYN_Put_fn.sy_put_line_mgr(buff, "")
            End If
            ' A pass is reported only when all four error strings are empty. Otherwise each
            ' non-empty one prints on its own line in a fixed order: compare, R_F, circuit glitch,
            ' then output glitch.
            If spec.Simulation_compare_error = "" And spec.Simulation_R_F_error = "" And spec.Simulation_circuit_Glitch_error = "" And spec.Simulation_output_Glitch_error = "" Then
                SYN_Put_fn.sy_put_line_mgr(buff, " Circuit Output meets the Input specification")
            Else
                If spec.Simulation_compare_error <> "" Then
                    SYN_Put_fn.sy_put_line_mgr(buff, " " & spec.Simulation_compare_error)
                End If
                If spec.Simulation_R_F_error <> "" Then
                    SYN_Put_fn.sy_put_line_mgr(buff, " " & spec.Simulation_R_F_error)
                End If
                If spec.Simulation_circuit_Glitch_error <> "" Then
                    SYN_Put_fn.sy_put_line_mgr(buff, " " & spec.Simulation_circuit_Glitch_error)
                End If
                If spec.Simulation_output_Glitch_error <> "" Then
                    SYN_Put_fn.sy_put_line_mgr(buff, " " & spec.Simulation_output_Glitch_error)
                End If
            End If
        End If
L1:
    End Sub

End Module
