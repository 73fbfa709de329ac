Imports SSolver.SYN_SrcRecord_h
Imports SSolver.SpecRecord_h
Imports SSolver.SYN_Put_fn
Imports SSolver.SYN_Globals_h
Imports SSolver.BufferRecord_h
Imports SSolver.SYN_File_fn
Imports SSolver.SYN_Ff_init
Imports SSolver.SYN_is
Module SYN_File_os

    ''' <summary>
    ''' Turns output edges coded L_R or L_F into solid runs. For each edge the finder reports, the
    ''' ticks strictly between Start_tic_E and Stop_tic_E get the edge's level. For example,
    ''' Start_tic_E 3, Stop_tic_E 6 and L_R set ticks 4 and 5 to L_R. Edges ending at any other
    ''' level leave the vector unchanged.
    ''' </summary>
    Friend Sub Convert_rf_to_RF_for_OUT_sig_Vector_RF_pulses(ByRef spec As SpecRecord)

        Dim Start_tic_E, Stop_tic_E, Stop_lvl_E, edgecheck As Integer
        Start_tic_E = 1       'Cannot start with edge
        Stop_tic_E = 0
        Stop_lvl_E = Lx
        edgecheck = 1

        While Valid_OUT_sig_rf_Edge_found(spec, spec.Source, edgecheck, spec.Out_vector_length, Start_tic_E, Stop_tic_E, Stop_lvl_E)
            ' Restarting the search at the stop tick of the last edge means each edge is handled
            ' once and the loop ends when no further edge is reported.
            edgecheck = Stop_tic_E
            If Stop_lvl_E = L_R Then
                is_Assign_ab_Fill(spec.Source(spec.OUT_sig).Vector, Start_tic_E + 1, Stop_tic_E - 1, L_R)
            ElseIf Stop_lvl_E = L_F Then
                is_Assign_ab_Fill(spec.Source(spec.OUT_sig).Vector, Start_tic_E + 1, Stop_tic_E - 1, L_F)
            End If
        End While

    End Sub

    ''' <summary>
    ''' Keeps the highest class an input has been given. Zero means unclassified and takes any
    ''' value. A positive class only rises: 2 then 4 gives 4, and 3 then 1 stays 3. A negative class
    ''' is never overwritten here. Because positive classes only rise, callers can classify in any
    ''' order.
    ''' </summary>
    Friend Sub Classify_Xstim(ByRef spec As SpecRecord, ByRef inx As Integer, ByRef xstim_class As Integer)

        If spec.Xstim_waveform_classif(inx) = 0 Then
            spec.Xstim_waveform_classif(inx) = xstim_class
        ElseIf spec.Xstim_waveform_classif(inx) > 0 AndAlso spec.Xstim_waveform_classif(inx) < xstim_class Then
            spec.Xstim_waveform_classif(inx) = xstim_class
        End If

    End Sub

    ''' <summary>
    ''' A missing output is fatal. Under the SYN tool, the output's edges are added to the global
    ''' Output_vector_EdgeCount, which is not reset here. Any count above zero marks the output as
    ''' having both levels.
    ''' </summary>
    Friend Sub Check_if_OUT_SIGNAL_missing_or_all_01(ByRef spec As SpecRecord, ByRef buff As BufferRecord)

        Dim edgecheck, Stop_tic_E, Start_tic_E As Integer
        Dim Stop_lvl_E As Integer
        Start_tic_E = 1       'Cannot start with edge
        Stop_tic_E = 0        'var defined but not needed
        Stop_lvl_E = Lx

        ' A name whose first character is a space counts as no output declared. put_error_and_quit
        ' ends the run at this point.
        If Mid$(spec.Source(spec.OUT_sig).Name_, 1, 1) = " " Then
            put_error_and_quit(spec, buff, "at least one IN_OUT_SIGNAL (the output) is required")
        End If

        If spec.app = apptool.SYN Then
            edgecheck = 1
            Do While Valid_signal_Edge_found(spec, spec.Source, spec.OUT_sig, edgecheck, spec.Out_vector_length _
            , Start_tic_E, Stop_tic_E, Stop_lvl_E, False) 'moved edgecheck to Start_tic_E ???
                Output_vector_EdgeCount += 1
                ' Restarting from the stop tick of the edge just counted keeps any edge from being
                ' counted twice.
                edgecheck = Stop_tic_E
            Loop
            If Output_vector_EdgeCount > 0 Then Output_vector_has_0_and_1 = True
        End If
    End Sub

    ''' <summary>
    ''' Inputs occupy Source indices 4 to xstimLast. Every input must match the output's vector
    ''' length. Each pair of inputs is then checked twice: for identical waveforms with the same
    ''' Signal_type, unless a netlist section was found, and for :clk-type pairs whose L-H edges
    ''' cannot be told apart. Each check reports all its errors before stopping.
    ''' </summary>
    Friend Sub Check_IN_OUT_SIGNAL_Length_and_Redundancy(ByRef spec As SpecRecord, ByRef buff As BufferRecord)

        Dim Found_Pos_clk_edge As Boolean = False
        Dim ptr_i, ptr_j, ptr_k, ptr_n, V_ptr As Integer
        Dim wf_identical As Boolean
        Dim Str, slen As String

        For ptr_i = 4 To spec.xstimLast     'check out of range signals  spec.ysrcCnt
            If spec.Source(ptr_i).Vector_length <> spec.Out_vector_length Then      ' vs spec.Out_vector ??
                slen = """"
                put_error(spec, buff, "waveform lengths of input signal " & slen & RTrim(spec.Source(ptr_i).Name_) & slen & " and output signal " & slen & RTrim(spec.Source(spec.OUT_sig).Name_) & slen & " are not equal")
            End If
        Next

        ' Stopping here is what lets the pair loop below index the second signal's vector up to
        ' the first signal's upper bound.
        QUIT_if_Errors(spec, buff)

        For ptr_i = 4 To spec.xstimLast - 1
            For ptr_j = ptr_i + 1 To spec.xstimLast
                wf_identical = True
                For ptr_k = 0 To UBound(spec.Source(ptr_i).Vector)
                    If spec.Source(ptr_i).Vector(ptr_k) <> spec.Source(ptr_j).Vector(ptr_k) Then
                        wf_identical = False
                        Exit For
                    End If
                Next
                ' VB's And does not short-circuit, so all three conditions are evaluated, but the
                ' result is the plain conjunction.
                If wf_identical And (spec.Source(ptr_i).Signal_type = spec.Source(ptr_j).Signal_type) _
                                And Not spec.NETLIST_SECTION_found Then '******************
                    slen = """"
                    put_error(spec, buff, "IN_SIGNALS " & slen & RTrim(spec.Source(ptr_i).Name_) & slen & " and " & slen & RTrim(spec.Source(ptr_j).Name_) & slen & " have identical waveforms & signal_types")
                    'Found_Pos_clk_edge should be false if there is more than one :clk edge
                End If

                ' Both inputs must be of Signal_type 1. The pair passes as soon as one tick from 1
                ' to Out_vector_length-1 has Pos_clk_edge true for one input and false for the
                ' other. If no tick differs, an error is raised.
                If spec.Source(ptr_i).Signal_type = 1 And spec.Source(ptr_j).Signal_type = 1 Then
                    Found_Pos_clk_edge = False
                    For ptr_n = 1 To spec.Out_vector_length - 1
                        If (Pos_clk_edge(spec, ptr_i, ptr_n) And Not Pos_clk_edge(spec, ptr_j, ptr_n)) _
                        Or (Pos_clk_edge(spec, ptr_j, ptr_n) And Not Pos_clk_edge(spec, ptr_i, ptr_n)) Then
                            Found_Pos_clk_edge = True
                            Exit For
                        End If
                    Next
                    If Found_Pos_clk_edge = False Then
                        slen = """"
                        put_error(spec, buff, "IN_SIGNALS :clk types " & slen & RTrim(spec.Source(ptr_i).Name_) & slen & " & " & slen _
                        & RTrim(spec.Source(ptr_j).Name_) & slen & " have identical L-H edges") '**********
                    End If
                End If
            Next
        Next
        ' Stops only after every pair has been compared, so all redundancy errors are listed
        ' together.
        QUIT_if_Errors(spec, buff)

    End Sub

    ''' <summary>
    ''' Walks every edge of the output. For each one, any input without a matching edge inside that
    ''' output edge's tick window loses its flag. This routine only clears flags and never sets
    ''' them.
    ''' </summary>
    Friend Sub Set_Xstim_qualifies_as_dff_Output_clk(ByRef spec As SpecRecord)
        'temporary
        Dim Start_tic_E, Stop_tic_E, edgecheck, ptr_i, ptr_j As Integer
        Dim Stop_lvl_E, Start_tic_E_out, Stop_tic_E_out, Stop_lvl_E_out As Integer

        Start_tic_E = 1       'Cannot start with edge
        Stop_tic_E = 0        'var defined but not needed
        Stop_lvl_E = Lx
        Start_tic_E_out = 0
        Stop_tic_E_out = 0
        Stop_lvl_E_out = Lx
        edgecheck = 1
        While Valid_signal_Edge_found(spec, spec.Source, spec.OUT_sig, edgecheck, spec.Out_vector_length, Start_tic_E, Stop_tic_E, Stop_lvl_E, False) 'moved edgecheck to Start_tic_E ???
            ' The scan position is saved before the inner calls reuse Start_tic_E, Stop_tic_E and
            ' Stop_lvl_E. The output edge itself is copied into the _out variables for the same
            ' reason.
            edgecheck = Stop_tic_E

            Start_tic_E_out = Start_tic_E
            Stop_tic_E_out = Stop_tic_E
            Stop_lvl_E_out = Stop_lvl_E
            For ptr_i = 4 To spec.xstimLast
                If Not Valid_signal_Edge_found(spec, spec.Source, ptr_i, Start_tic_E_out, Stop_tic_E_out, Start_tic_E, Stop_tic_E, Stop_lvl_E, True) Then
                    spec.Xstim_qualifies_as_dff_Output_clk(ptr_i) = False
                End If
                ' For an output edge coded L_R or L_F, a second input edge is also required. Its
                ' search starts at the stop tick left by the first input search and ends at the
                ' output edge's stop tick.
                If Stop_lvl_E_out = L_R Or Stop_lvl_E_out = L_F Then 'if pos or neg edge
                    If Not Valid_signal_Edge_found(spec, spec.Source, ptr_i, Stop_tic_E, Stop_tic_E_out, Start_tic_E, Stop_tic_E _
                     , Stop_lvl_E, True) Then
                        spec.Xstim_qualifies_as_dff_Output_clk(ptr_i) = False
                    End If
                End If
            Next
        End While
    End Sub
    'Speptr_i function: a signal changes from 0 to 1 or 1 to 0 between tic and tic+1
    'Need better description
    ' 1 - Boolean: TRUE = the conditions enumerated below are present
    ' 2 - Boolean: TRUE = at least one clk edge found in xstims
    Private Function One_or_more_Input_Signal_State_changes_found(ByRef spec As SpecRecord, ByRef tic As Integer, ByRef clk_rqd As Boolean) As Boolean 'cols

        ' Returns True at the first input whose change from tic to tic+1 could explain an output
        ' change. A 0-to-1 change on a Signal_type 1 input always counts. When clk_rqd is False,
        ' non-clk inputs also count if they toggle between 0 and 1, or if they and the output are
        ' both Lx at tic or both Lx at tic+1. A falling edge on a clk input never counts.
        Dim Input_edge_exists As Boolean
        Dim ptr_i As Integer

        For ptr_i = 4 To spec.xstimLast     'Needs count of source signals "ysrcCnt" & all the names! ??
            ' Loop for each xstim (iSignal)
            ' look for state()(iSignal)=0 & state()(iSignal+1)=1 among the use-able xstims
            'If (clk edge of same type needed & (not Pos_clk_edge)) or state changes between succeeding tics then
            If spec.Source(ptr_i).Vector(tic) <> spec.Source(ptr_i).Vector(tic + 1) Then
                If spec.Source(ptr_i).Signal_type = 1 And spec.Source(ptr_i).Vector(tic) = L0 And spec.Source(ptr_i).Vector(tic + 1) = L1 Then
                    Return True
                ElseIf Not clk_rqd And Not spec.Source(ptr_i).Signal_type = 1 Then
                    If (spec.Source(ptr_i).Vector(tic) = L0 And spec.Source(ptr_i).Vector(tic + 1) = L1) _
                    Or (spec.Source(ptr_i).Vector(tic) = L1 And spec.Source(ptr_i).Vector(tic + 1) = L0) Then
                        Return True
                    ElseIf spec.Source(spec.OUT_sig).Vector(tic) = Lx And spec.Source(ptr_i).Vector(tic) = Lx _
                    Or spec.Source(spec.OUT_sig).Vector(tic + 1) = Lx And spec.Source(ptr_i).Vector(tic + 1) = Lx Then ' 1 = Bad 0 = Good
                        Return True
                    End If
                End If
            End If
        Next

        Return False

    End Function

    Private Sub put_edge_error(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef string_in As String, ByRef tic As Integer)

        ' The detail line goes out before the error. The tick reported is tic+1, where the output
        ' already holds its new value; a change between ticks 5 and 6 reports tick 6.
        sy_put_mgr(buff, " * There is no IN_SIGNAL " & string_in)
        put_error(spec, buff, "to cause OUTPUT change at time tic " & tic + 1)

    End Sub
    ''' <summary>
    ''' Each tick where the output differs from the next tick must be explained by an input change.
    ''' In OUT_Synchronous mode, with any of primitive flags 10, 11 or 12 set at index 0, only a
    ''' :clk rising edge qualifies. Errors are collected without stopping.
    ''' </summary>
    Friend Sub Check_Input_vs_Output_State_Changes(ByRef spec As SpecRecord, ByRef buff As BufferRecord)

        Dim tic As Integer

        ' The loop stops at Out_vector_length-1 because tic+1 is read.
        For tic = 1 To spec.Out_vector_length - 1 'tics
            If spec.Source(spec.OUT_sig).Vector(tic) <> spec.Source(spec.OUT_sig).Vector(tic + 1) Then

                If spec.OUT_Synchronous_SW And (spec.Parts_list_Initial_Primitive_flag(10, 0) = 1 _
                                   Or spec.Parts_list_Initial_Primitive_flag(11, 0) = 1 _
                                   Or spec.Parts_list_Initial_Primitive_flag(12, 0) = 1) Then
                    If Not One_or_more_Input_Signal_State_changes_found(spec, tic, clk_rqd:=True) Then      '********
                        put_edge_error(spec, buff, ":clk edge", tic)
                    End If
                Else
                    If Not One_or_more_Input_Signal_State_changes_found(spec, tic, clk_rqd:=False) Then
                        put_edge_error(spec, buff, "state change", tic)
                    End If
                End If
            End If
        Next

    End Sub

    Private Function Opposite_Output_State_01_or_10(ByRef spec As SpecRecord, ByRef tic As Integer, ByRef tic_scan As Integer) As Boolean
        ' True only when both ticks hold definite and opposite levels. Lx or edge levels at either
        ' tick give False.
        Return ((spec.Source(spec.OUT_sig).Vector(tic) = L0 And spec.Source(spec.OUT_sig).Vector(tic_scan) = L1) _
                Or (spec.Source(spec.OUT_sig).Vector(tic) = L1 And spec.Source(spec.OUT_sig).Vector(tic_scan) = L0))

    End Function
    ''' <summary>
    ''' Counts inputs that are both flagged as dff clock candidates and of :clk type. The count goes
    ''' into the global Xstims_clk_OK_as_OUT_pin_dff_clk, which is incremented and not reset here.
    ''' In OUT_Synchronous mode, zero candidates is fatal. Exactly one candidate gets class 4. With
    ''' several candidates none is classified.
    ''' </summary>
    Friend Sub Check_Edges_for_OUT_Synchronous_mode(ByRef spec As SpecRecord, ByRef buff As BufferRecord)

        Dim xptr_cols, clk_signals_pckd_inx As Integer
        clk_signals_pckd_inx = 0

        For xptr_cols = 4 To spec.xstimLast
            If spec.Xstim_qualifies_as_dff_Output_clk(xptr_cols) _
            And spec.Source(xptr_cols).Signal_type = 1 Then           'Signal includes at least 1 clk edge in all state changes
                Xstims_clk_OK_as_OUT_pin_dff_clk += 1
                ' Holds the highest qualifying index, but it is used only when exactly one input
                ' qualifies.
                clk_signals_pckd_inx = xptr_cols
            End If
        Next

        If spec.OUT_Synchronous_SW Then
            If Xstims_clk_OK_as_OUT_pin_dff_clk = 0 Then
                sy_put_line_mgr(buff, " At least (1) :clk-type IN_SIGNAL with L-H edges corresponding to every ")
                put_error_and_quit(spec, buff, "OUTPUT L-H & H-L transition is needed for an OUT_SYNCHRONOUS circuit")
            End If
            If Xstims_clk_OK_as_OUT_pin_dff_clk = 1 Then
                Classify_Xstim(spec, clk_signals_pckd_inx, 4)
            End If
        End If

    End Sub

    Private Function One_bit_difference_in_Xstim_slices _
    (ByRef spec As SpecRecord, ByRef tic As Integer, ByRef tic_scan As Integer, ByRef one_bit_diff_inx As Integer) _
    As Boolean 'Boolean -- is there only (1) diff in state slices

        ' Counts inputs that differ between the two slices in a qualifying way: 0 to 1 on any
        ' input, or 1 to 0 on a non-clk input. For example, input A going 0 to 1 and :clk input B
        ' going 1 to 0 gives a count of 1, pointing at A. one_bit_diff_inx holds the last match,
        ' so it is meaningful only when True is returned.
        Dim xptr_cols, Found_One_Bit_Ptn As Integer
        Found_One_Bit_Ptn = 0

        For xptr_cols = 4 To spec.xstimLast
            If ((spec.Source(xptr_cols).Vector(tic) = L0 And spec.Source(xptr_cols).Vector(tic_scan) = L1) _
            Or (Not spec.Source(xptr_cols).Signal_type = 1 And spec.Source(xptr_cols).Vector(tic) = L1 And spec.Source(xptr_cols).Vector(tic_scan) = L0)) Then
                one_bit_diff_inx = xptr_cols
                Found_One_Bit_Ptn += 1
            End If
        Next xptr_cols

        Return Found_One_Bit_Ptn = 1

    End Function
    ''' <summary>
    ''' Raises input classes in stages, each through Classify_Xstim. First, in a combinational
    ''' circuit, an input that alone separates two opposite output states gets class 2. Next, an
    ''' input that alone has edges inside an output edge's window gets class 2. Then the single
    ''' clock in clocked modes gets class 3, and every input in a two-input sequential circuit gets
    ''' class 1. Finally, under SYN, inputs with a positive class are counted.
    ''' </summary>
    Friend Sub Classify_Xstims_and_Compute_Xstims_needed_min_wav(ByRef spec As SpecRecord)

        Dim Start_tic_E, Stop_tic_E, edgecheck, ptr_i, ptr_j As Integer
        Dim Stop_lvl_E, Start_tic_E_out, Stop_tic_E_out, Stop_lvl_E_out As Integer

        Dim tics_looking_bk, tic, tic_scan, One_bit_difference_inx, S_edges_found_in_state_change_inx As Integer

        Dim Idl_state As Integer
        Idl_state = 0

        If spec.Combinational_Circuit Then
            For tic = 1 To spec.Out_vector_length - 1 'tics
                ' Every later tick is paired with tic, up to and including Out_vector_length, so
                ' non-adjacent slices are compared too.
                For tic_scan = tic + 1 To spec.Out_vector_length         'Find state changes and edges ahead of tic
                    If Opposite_Output_State_01_or_10(spec, tic, tic_scan) Then
                        If One_bit_difference_in_Xstim_slices(spec, tic, tic_scan, One_bit_difference_inx) Then
                            Classify_Xstim(spec, One_bit_difference_inx, 2)
                        End If
                    End If
                Next
            Next
        End If

        tics_looking_bk = 0
        Start_tic_E = 1
        edgecheck = 1        'Cannot start with edge
        Stop_tic_E = 0       'var defined but not needed
        Stop_lvl_E = Lx

        Stop_tic_E_out = 0
        Stop_lvl_E_out = Lx

        While (True)
            S_edges_found_in_state_change_inx = 0

            'Find state changes between tic and next "bit"-slice at tic+1
            If Not Valid_signal_Edge_found(spec, spec.Source, spec.OUT_sig, edgecheck, spec.Out_vector_length, Start_tic_E _
            , Stop_tic_E, Stop_lvl_E, False) Then
                Exit While
            Else
                'Edge found 
                edgecheck = Stop_tic_E             'Start scanning FROM here
                ' The output edge's start and stop ticks are kept, because the input searches
                ' below overwrite Start_tic_E, Stop_tic_E and Stop_lvl_E.
                tics_looking_bk = Start_tic_E
                Stop_tic_E_out = Stop_tic_E
                Stop_lvl_E_out = Stop_lvl_E

                For ptr_i = 4 To spec.xstimLast                     'columns
                    'Edge must be ahead of prev_stop_tic_disp
                    If Valid_signal_Edge_found(spec, spec.Source, ptr_i, tics_looking_bk, Stop_tic_E_out, Start_tic_E, Stop_tic_E _
                                               , Stop_lvl_E, False) Then
                        ' An output edge at any other level needs one input edge in the window. An
                        ' L_R or L_F output edge also needs a second input edge between the first
                        ' one's stop tick and the output edge's stop tick.
                        If (Stop_lvl_E_out <> L_R And Stop_lvl_E_out <> L_F) Then
                            S_edges_found_in_state_change_inx += 1
                            Idl_state = ptr_i
                        Else
                            If Valid_signal_Edge_found(spec, spec.Source, ptr_i, Stop_tic_E, Stop_tic_E_out, Start_tic_E _
                                , Stop_tic_E, Stop_lvl_E, False) Then 'must be opposite edge
                                S_edges_found_in_state_change_inx += 1
                                Idl_state = ptr_i
                            End If
                        End If
                    End If
                Next
                ' Only a single candidate is classified. With zero or several candidates, the
                ' output edge classifies nothing.
                If S_edges_found_in_state_change_inx = 1 Then       'More than (1) ambiguous edge
                    Classify_Xstim(spec, Idl_state, 2)
                End If
            End If
        End While

        ' And binds tighter than Or. With exactly one :clk input, the test is (FF_sync_SW(0) and
        ' latches not allowed) or OUT_Synchronous_SW. Exit For then classifies only the first :clk
        ' input.
        If spec.IN_SIGNAL_clk_type_count = 1 And (spec.FF_sync_SW(0) And Not spec.Gate_Latches_allowed_SW _
        Or spec.OUT_Synchronous_SW) Then

            For ptr_i = 4 To spec.xstimLast
                If spec.Source(ptr_i).Signal_type = 1 Then
                    Classify_Xstim(spec, ptr_i, 3)
                    Exit For
                End If
            Next
        End If

        ' When Xstim_count is 2, every input gets at least class 1, so all of them are counted
        ' below. If primitive flags 10, 11 or 12 are set, FF_Initialize_SW must also be off.
        If spec.Sequential_Circuit Then
            If spec.Parts_list_Initial_Primitive_flag(10, 0) = 1 _
            Or spec.Parts_list_Initial_Primitive_flag(11, 0) = 1 _
            Or spec.Parts_list_Initial_Primitive_flag(12, 0) = 1 Then
                If Not spec.FF_Initialize_SW Then
                    If spec.Xstim_count = 2 Then
                        For ptr_i = 4 To spec.xstimLast
                            Classify_Xstim(spec, ptr_i, 1)
                        Next
                    End If
                End If
            Else
                If spec.Xstim_count = 2 Then
                    For ptr_i = 4 To spec.xstimLast
                        Classify_Xstim(spec, ptr_i, 1)
                    Next
                End If
            End If
        End If

        If spec.app = apptool.SYN Then
            For ptr_i = 4 To spec.xstimLast
                If spec.Xstim_waveform_classif(ptr_i) > 0 Then
                    ' Only positive classes are counted, so unclassified and negative entries are
                    ' left out. The global is incremented and not reset here.
                    Xstims_needed_min_wav += 1
                End If
            Next
            Xstims_left_to_be_used_wav = Xstims_needed_min_wav
        End If

    End Sub
    ''' <summary>
    ''' Bubble-sorts inputs 4 to xstimLast by class, highest first, unless View_Input_Signals is
    ''' set. Each swap moves the class, the Source record and the dff-clock flag together so they
    ''' stay aligned. The strict &lt; keeps equal classes in their original order. Afterwards,
    ''' Xstim_sort_order maps each original index to its new position.
    ''' </summary>
    Friend Sub Sort_Xstim_sources_Most_needed_first(ByRef spec As SpecRecord)

        Dim ptr_i, ptr_j, tempclass, tempsort As Integer
        Dim tempsource As SrcRecord
        tempsource = New SrcRecord
        Dim tempbool As Boolean
        Dim tempsortorder(14) As Integer

        If Not spec.View_Input_Signals Then                    'Sort Xstims
            tempsource.Initialize()
            ' Identity fill, so indices below 4 map to themselves.
            For ptr_i = 0 To UBound(Xstim_sort_order)
                Xstim_sort_order(ptr_i) = ptr_i
                tempsortorder(ptr_i) = ptr_i
            Next

            For ptr_i = 4 To spec.xstimLast - 1
                For ptr_j = 4 To spec.xstimLast - 1
                    If spec.Xstim_waveform_classif(ptr_j) < spec.Xstim_waveform_classif(ptr_j + 1) Then
                        tempclass = spec.Xstim_waveform_classif(ptr_j)
                        spec.Xstim_waveform_classif(ptr_j) = spec.Xstim_waveform_classif(ptr_j + 1)
                        spec.Xstim_waveform_classif(ptr_j + 1) = tempclass
                        ' tempsortorder tracks which original index now sits at each position.
                        tempsort = tempsortorder(ptr_j)
                        tempsortorder(ptr_j) = tempsortorder(ptr_j + 1)
                        tempsortorder(ptr_j + 1) = tempsort
                        ' Three copies through tempsource swap the two Source records.
                        CopySrcRecord(spec.Source(ptr_j), tempsource)
                        CopySrcRecord(spec.Source(ptr_j + 1), spec.Source(ptr_j))
                        CopySrcRecord(tempsource, spec.Source(ptr_j + 1))
                        tempbool = spec.Xstim_qualifies_as_dff_Output_clk(ptr_j)
                        spec.Xstim_qualifies_as_dff_Output_clk(ptr_j) = spec.Xstim_qualifies_as_dff_Output_clk(ptr_j + 1)
                        spec.Xstim_qualifies_as_dff_Output_clk(ptr_j + 1) = tempbool
                    End If
                Next
            Next
            ' Inverts tempsortorder. If inputs 4 and 5 had classes 1 and 3, they swap, so
            ' tempsortorder(4)=5 and tempsortorder(5)=4. This gives Xstim_sort_order(5)=4 and
            ' Xstim_sort_order(4)=5.
            For ptr_i = 4 To spec.xstimLast
                For ptr_j = 4 To spec.xstimLast
                    If ptr_i = tempsortorder(ptr_j) Then
                        Xstim_sort_order(ptr_i) = ptr_j
                        Exit For
                    End If
                Next
            Next
        End If
    End Sub

End Module
