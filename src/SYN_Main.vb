Option Strict Off
Option Explicit On
''' <summary>
''' Drives a synthesis run of the Logic Designer - Auto window and of the batch mode "syn". SYN_1
''' resets the search globals and the spec's sources, as SIM_1 does for a simulation. SYN_2 parses
''' and loads the spec, analyzes the waveforms, then searches parts modes, part counts and parts
''' lists through SYNTHESIZE_DESIGN until the search ends, Esc is pressed, the window is closed or
''' the solution queue is full. When the result is already synthesized (an output option changed),
''' SYN_2 replays the stored solutions as netlist sections instead of searching again. A spec with
''' a NETLIST section is simulated as given. Error 2100 acts as a quit.
''' </summary>
Module SYN_Main

    ''' <summary>
    ''' Solutions stored before the current parts list; Next_Number_OK ends the parts list at its
    ''' first working circuit unless SOLUTION_Equiv or SOLUTION_All is on.
    ''' </summary>
    Friend Parts_list_solutions_start As Integer

    '========================================================================================
    Friend Sub SYN_1(ByRef spec As SpecRecord, ByRef buff As BufferRecord)
        '========================================================================================
        Dim i As Integer
        Dim j As Integer

        SYN_Globals_init.Initialize_SYN_Globals(spec)
        SYN_Ckt_task.Visit_circuit_Count = 0
        SYN_Sim.alu_SubPartID = 0
        spec.OUT_sig = SYN_Globals_h.bq_OUT_sig

        If SubMain.Command_Line_App Then
            SYN_Put_fn.sy_put_line_mgr(buff, "")
        End If
        For i = 0 To UBound(spec.Source)
            spec.Source(i).Initialize()
        Next
        spec.Source(spec.OUT_sig).Logic_class = SYN_Globals_h.SignalClass.Combinatorial
        spec.Source(spec.OUT_sig).Primitive = 13
        For j = 0 To UBound(spec.Source(0).Vector)
            spec.Source(1).Vector(j) = SYN_Globals_h.L0
            spec.Source(2).Vector(j) = SYN_Globals_h.L1
        Next
        For j = 4 To UBound(spec.Source_vector_current)
            spec.Source_vector_current(j) = SYN_Globals_h.Sh
            spec.Source_vector_next(j) = SYN_Globals_h.Sl
            spec.Source_vector_previous(j) = SYN_Globals_h.Su
        Next
        For j = 1 To 3
            spec.Source_vector_current(j) = Choose(j, SYN_Globals_h.L0, SYN_Globals_h.L1, SYN_Globals_h.Lx)
            spec.Source_vector_next(j) = spec.Source_vector_current(j)
            spec.Source_vector_previous(j) = spec.Source_vector_current(j)
        Next
        For j = 0 To UBound(spec.Src_glit, 1)
            For i = 0 To UBound(spec.Src_glit, 2)
                spec.Src_glit(j, i).Change_count = 0
                spec.Src_glit(j, i).Glitch_char = "g"
            Next
        Next
        SYN_Get_word.Initialize_Esc_Time1()
    End Sub

    '========================================================================================
    Friend Sub SYN_2(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef QPC1 As Long)
        '========================================================================================
        Dim Replay As Boolean

        On Error GoTo Error_Handler
        Args.Parse_Command_Line(spec, buff)
        Replay = spec.Current_Result = e_h.Logic_result.result_synthesized_circuit And Circuit_solutions_count > 0
        spec.NETLIST_Section_SIM_or_SYN_rerun = False
        spec.NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist = False
        spec.Spec_Preview_scan = True
        SYN_File_mn.Open_files_and_load_data_PREVIEW(spec, buff)
        spec.Initialize_txt_scan(spec.app)
        spec.Spec_Preview_scan = False
        If spec.IN_OUT_SIGNALS_SECTION_found = False Then
            SYN_Put_fn.put_error(spec, buff, "ERROR - IN_OUT_SIGNALS section is missing")
        End If
        SYN_Put_fn.QUIT_if_Errors(spec, buff)

        ' A NETLIST section (or a replay of stored solutions) is simulated section by section
        ' as SIM does; otherwise the circuit is searched for.
        If spec.NETLIST_SECTION_found Or Replay Then
            spec.NETLIST_Section_SIM_or_SYN_rerun = True
            spec.NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist = True
        End If
        SYN_File_mn.Initialize_File_mn()
        SYN_File_mn.Open_files_and_load_data(spec, buff)

        If Replay Then
            Load_Solutions_as_Netlist_Sections(spec)
        End If
        If spec.NETLIST_Section_SIM_or_SYN_rerun Then
            SIM_Main.Process_Netlisted_Spec(spec, buff)
            If Replay Then
                Print_Search_Summary(spec, buff)
            Else
                SIM_Main.Print_Netlisted_Spec_Summary(spec, buff)
            End If
            Exit Sub
        End If

        spec.Parts_Section_count = 1
        SYN_File_pts.LOAD_Parts_list_Initial_info(spec)
        SYN_File_mn.In_Out_Signal_Checks(spec, buff)
        SYN_File_mn.View_IN_OUT_Check(spec, buff)
        If spec.View_IN_OUT_Quit Then Exit Sub
        SYN_File_mn.Analyze_In_Out_Waveforms(spec, buff)
        SYN_Init_1.Process_Parts_list_Initial_1(spec, buff)

        spec.And_Or_SW = Not spec.Option_ON(SYN_Doc_mn.NO_AND_OR_O)
        BEQ_And_Or_Combinational_ckt = spec.Combinational_Circuit And spec.And_Or_SW And spec.Xstim_count <= 10
        SYN_Init_1.Process_Parts_list_Initial_2(spec, buff)
        ' The spec's parts list heads the replayed result (Process_Parts_list_Initial_2).
        Initial_part_name_count_totl_SYN_Header = spec.Initial_part_name_count_totl
        For i As Integer = 1 To spec.Initial_part_name_count_totl
            spec.Parts_list_Initial_SYN_Header(i) = spec.Parts_list_Initial(i)
        Next

        is_Assign_IPR(Output_pin, SYN_Globals_h.SignalClass.Combinatorial, e_h.Logic_Primitive_type.OUT_pin, duplicate_part_NO, perm_none, 1, 1, 0, 0, False, e_h.Pin_name_type.tbd_pin, spec.OUT_sig, 0, part_number_bit_NONE)
        Search_Parts_lists(spec, buff, QPC1)
        Print_Search_Summary(spec, buff)
        Exit Sub
Error_Handler:
        If Err.Number = 2100 Then ' quit
            Err.Clear()
        Else
            MsgBox("SYN_2() - " & Err.Description)
        End If
    End Sub

    ''' <summary>
    ''' Puts each stored solution in a parts section and a netlist section of its own, as if the
    ''' spec held them, so that Process_Netlisted_Spec simulates and prints them again.
    ''' </summary>
    Private Sub Load_Solutions_as_Netlist_Sections(ByRef spec As SpecRecord)
        Dim k, j As Integer
        Dim tok As String
        For k = 1 To Circuit_solutions_count
            spec.Initial_part_name_count_totl_Array(k) = Solution_part_count_Q(k)
            For j = 1 To Solution_part_count_Q(k)
                spec.Part_buffer_Array(k, j) = Solution_part_list_Q(k, j)
            Next
            spec.Netlist_Section_count = k
            spec.NETLIST_initial(k) = ""
            spec.Netlist_number_inx = 0
            For Each tok In Split(Replace(netlist_Circuit_works(k), ",", " "), " ")
                If tok = "" Then Continue For
                If IsNumeric(tok) Then
                    SYN_File_mn.load_netlist_array(spec, If(CInt(tok) > 0, CInt(tok) + 3, 0), tok)
                Else
                    SYN_File_mn.load_netlist_array(spec, InStr("LHX", UCase(tok)), tok)
                End If
            Next
        Next
        spec.Netlist_Section_count = Circuit_solutions_count
    End Sub

    ''' <summary>
    ''' The parts-list enumerator: parts mode 0 (constant output) and 1 (output = an input) with no
    ''' parts, then mode 2 with each part count from Part_range_LO to Part_range_HI and each
    ''' combination of part type counts within the spec's ranges.
    ''' </summary>
    Private Sub Search_Parts_lists(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef QPC1 As Long)
        Dim Counts(spec.Initial_part_name_count_totl) As Integer
        Dim Part_count As Integer
        For Parts_mode = e_h.Parts_mode_type.output_sa01x To e_h.Parts_mode_type.Normal
            If Parts_mode = e_h.syn_clock Then
                For Part_count = Larger_of(spec.Part_range_LO, 1) To spec.Part_range_HI
                    Read_in_one_SYN_Part(spec, buff, QPC1, Counts, 1, Part_count)
                    If Search_is_over(spec) Then Exit Sub
                Next
            ElseIf spec.Part_range_LO = 0 Then
                Synthesize_Parts_list(spec, buff, QPC1, Counts)
            End If
            If Search_is_over(spec) Then Exit Sub
        Next
    End Sub

    Private Function Search_is_over(ByRef spec As SpecRecord) As Boolean
        Return spec.Fall_thru_and_Terminate Or ESC_key Or Solution_Q_is_full
    End Function

    ''' <summary>
    ''' Chooses how many parts of type Part_type go in the list, then the counts of the later
    ''' types, so that Parts_left parts are placed in all; each full choice is synthesized.
    ''' </summary>
    Private Sub Read_in_one_SYN_Part(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef QPC1 As Long, ByRef Counts() As Integer, ByVal Part_type As Integer, ByVal Parts_left As Integer)
        Dim n As Integer
        If Part_type > spec.Initial_part_name_count_totl Then
            If Parts_left = 0 Then Synthesize_Parts_list(spec, buff, QPC1, Counts)
            Exit Sub
        End If
        With spec.Parts_list_Initial(Part_type)
            For n = Smaller_of(Larger_of(.Part_count_hi, .Part_count_lo), Parts_left) To .Part_count_lo Step -1
                Counts(Part_type) = n
                Read_in_one_SYN_Part(spec, buff, QPC1, Counts, Part_type + 1, Parts_left - n)
                If Search_is_over(spec) Then Exit Sub
            Next
        End With
        Counts(Part_type) = 0
    End Sub

    ''' <summary>
    ''' Builds Parts_list from the type counts, sets the part tallies and circuit flags, and runs
    ''' SYNTHESIZE_DESIGN when the counts meet the spec.
    ''' </summary>
    Private Sub Synthesize_Parts_list(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef QPC1 As Long, ByRef Counts() As Integer)
        Dim i, n As Integer
        spec.Part_count_totl = 0
        If Parts_mode = e_h.syn_clock Then
            For i = 1 To spec.Initial_part_name_count_totl
                For n = 1 To Counts(i)
                    spec.Part_count_totl += 1
                    spec.Parts_list(spec.Part_count_totl) = spec.Parts_list_Initial(i)
                Next
            Next
        End If
        spec.partLast = spec.partFirst + spec.Part_count_totl - 1
        SYN_Pts_ok.Sort_for_Fast_Circuit_permute(spec)
        SYN_Pts_ok.Count_sources_and_sinks_1(spec)
        SYN_Ckt_perm.Set_state_of_And_Or_ckt_flags(spec)
        SYN_Pts_ok.Count_sources_and_sinks_2(spec)
        SYN_Get_word.Check_if_ESC_key(spec, QPC1)
        If Not SYN_Pts_ok.Part_counts_are_OK(spec) Then Exit Sub
        For i = 0 To UBound(Tag_cnt)
            Tag_cnt(i) = 0
        Next
        Curr_column = -1
        Next_column = 0
        Parts_list_solutions_start = Circuit_solutions_count
        SYN_Ckt_perm.SYNTHESIZE_DESIGN(spec, buff, QPC1)
    End Sub

    Private Sub Print_Search_Summary(ByRef spec As SpecRecord, ByRef buff As BufferRecord)
        SYN_Put_fn.sy_put_line_mgr(buff, "")
        If Circuit_solutions_count > 0 Then
            SYN_Put_fn.sy_put_line_mgr(buff, " " & Circuit_solutions_count & " circuit solution" & s_null(Circuit_solutions_count) & " found")
        Else
            SYN_Put_fn.sy_put_line_mgr(buff, " No circuit solution found - furthest output match is at tic " & spec.Tic_furthest & " (of " & spec.Out_vector_length & " tics total)")
        End If
        If ESC_key Then SYN_Put_fn.sy_put_line_mgr(buff, " Search stopped by the Esc key")
    End Sub

    ''' <summary>
    ''' The buffer has one output mode; each run starts from an empty buffer (cmdDoIt_ReRun).
    ''' </summary>
    Friend Sub Set_Put_Line_Mode(ByRef BufRec As BufferRecord)
    End Sub
End Module
