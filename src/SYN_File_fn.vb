Option Strict On

''' <summary>
''' Prepares the stimulus list and truth-table text for combinational checking. Generate_Boolean_TT
''' turns the waveforms of the stimuli at source indices 4 through xstimLast, plus the output
''' signal, into a table. Valid_signal_Edge_found scans one waveform for a level change, and
''' Valid_OUT_sig_rf_Edge_found repeats that scan on the output until an r/f-marked edge appears.
''' Delete_Clk_Signals and Delete_Useless_Xstims (the latter through needed_signal) remove stimuli
''' through Delete_Xstim, which shifts later records down and recomputes xstimLast, so both restart
''' their scan after each removal. Delete_Sequential_parts removes parts of logic class 10 from the
''' initial parts list in the same restart manner.
''' </summary>
Module SYN_File_fn
    'sy_file_fn.bas
    '------------- SYN file functions    ----------------------------
    ' Created : 96-07-01
    ' Name    : SYN_File_fn.bas
    ' Version - date : V022 - 02-05-17
    ' Version         V005 98/05/25 - vbd change alert , added some comments
    ' Version - Date  V006 - 98-09-16 : ver 1.12
    '   11/30/98 removed earlier backup strategy
    'V022 - 02-05-17 version of the month check added
    '-------------------------------------------------------
    'File - Syn_Files.bas
    '-------------------------------------------------------------------


    Friend Function Generate_Boolean_TT(ByRef spec As SpecRecord) As String
        'Function -  Generate Boolean_TT
        'used to generate the truth table file for NL boolean equivalence
        'can be used to get DRC to perform boolean equivalence
        Dim inx As Integer, tt_inx As Integer
        Dim TT_line As String = "", tval As String

        ' The header row holds each stimulus name followed by a space, then the output name, so
        ' stimuli A and B with output Y give "A B Y".
        For inx = 4 To spec.xstimLast
            TT_line = TT_line & spec.source(inx).name_ & " "
        Next
        TT_line = TT_line & spec.source(spec.OUT_sig).name_ & vbCrLf

        For tt_inx = 1 To spec.Out_vector_length
            ' Each row packs one character per stimulus with no separators and then the output
            ' character directly after them, so A=0, B=1, Y=1 gives the row "011".
            For inx = 4 To spec.xstimLast
                tval = LCase(Level_to_String(spec.source(inx).vector(tt_inx)))
                'map output states to 0,1,x
                If tval = "1" Or tval = "0" Or tval = "x" Then
                    TT_line = TT_line & tval
                Else
                    TT_line = TT_line & "x"
                End If

            Next inx
            'handle output signal
            tval = LCase(Level_to_String(spec.source(spec.OUT_sig).vector(tt_inx)))
            If tval = "1" Or tval = "0" Or tval = "x" Then
                TT_line = TT_line & tval
            Else
                ' An output level other than 0, 1 or x is written as uppercase X, while stimuli
                ' use lowercase x.
                TT_line = TT_line & "X" ' signal not found mark as dont care
            End If
            TT_line = TT_line & vbCrLf
        Next tt_inx
        ' The table ends with a ";" placed after the last row's line break.
        TT_line = TT_line & ";"
        Generate_Boolean_TT = TT_line
    End Function


    ''' <summary>
    ''' Returns True only for an output edge whose edge_rfRF_state is not Lx, meaning an r or f
    ''' level was seen. Plain 0-to-1 or 1-to-0 changes are skipped and the search resumes.
    ''' scan_start is ByVal, so advancing it does not affect the caller.
    ''' </summary>
    Friend Function Valid_OUT_sig_rf_Edge_found(ByRef spec As SpecRecord, ByRef src() As SrcRecord, ByVal scan_start As Integer, ByVal scan_stop As Integer, ByRef edge_scan_start As Integer, ByRef edge_scan_stop As Integer, ByRef edge_rfRF_state As Integer) As Boolean
        'used to find the valid L-H or H-L or R_F or F_R edge for the out_sig
        Do
            If Valid_signal_Edge_found(spec, src, spec.OUT_sig, scan_start, scan_stop, edge_scan_start, edge_scan_stop, edge_rfRF_state) Then
                If edge_rfRF_state <> Lx Then
                    '    edge_scan start
                    '       edge_rfRF_state  R or F or _R or _F
                    Return True
                End If
            Else
                'not found leave
                Return False
            End If
            ' The found edge's stop index is always greater than scan_start, so each pass moves
            ' forward and the loop ends with True or with False once the range is exhausted.
            scan_start = edge_scan_stop ' advance to the point of exit
        Loop
    End Function

    ''' <summary>
    ''' Finds the first change from a stable 0 or 1 to the other level between scan_start and
    ''' scan_end. edge_scan_start ends at the last index still holding the starting level, and
    ''' edge_scan_stop at the first index of the new level. Any r or f met on the way, even before
    ''' the start level, is recorded in edge_rfRF_state, which otherwise stays Lx.
    ''' </summary>
    Friend Function Valid_signal_Edge_found(ByRef spec As SpecRecord, ByRef src() As SrcRecord, ByVal signal As Integer, ByVal scan_start As Integer, ByVal scan_end As Integer, ByRef edge_scan_start As Integer, ByRef edge_scan_stop As Integer, ByRef edge_rfRF_state As Integer, Optional ByVal L_H As Boolean = False) As Boolean
        Dim startFound As Boolean = False
        Dim state As Integer = Lx
        Dim i As Integer
        edge_rfRF_state = Lx
        For i = scan_start To scan_end
            'can decide r or f here also
            'read a state when  flag = close, if equals state then open
            'found then assign  i  to edge_scan_start
            'read a state if state is 0 or 1 , assign i to edge_scan_stop, return true
            If src(signal).vector(i) = Lr Then
                edge_rfRF_state = Lr
            ElseIf src(signal).vector(i) = Lf Then
                edge_rfRF_state = Lf
            End If
            If startFound = False Then
                ' Clock-type signals (Signal_type 1) and calls with L_H set may only start at 0,
                ' so only low-to-high edges are found for them.
                If src(signal).vector(i) = L0 Or (src(signal).vector(i) = L1 And Not (src(signal).Signal_type = 1 Or L_H)) Then
                    state = src(signal).vector(i)
                    startFound = True
                    edge_scan_start = i
                    Continue For
                End If
            Else
                ' The output signal passes over non-0/1 levels instead of restarting, so 0,0,x,1
                ' gives edge_scan_start 2, edge_scan_stop 4 and state Lx.
                If signal = spec.OUT_sig Then ' while going to the end need the range of the out going edge
                    If src(signal).vector(i) = state And edge_rfRF_state = Lx Then ' same as last state - while going to end 
                        edge_scan_start = i
                    ElseIf src(signal).vector(i) = L0 Or src(signal).vector(i) = L1 Then
                        ' A return to the starting level after an r or f marks a pulse: 0,r,0
                        ' yields L_R and 1,f,1 yields L_F. The previous branch already takes the
                        ' same level while edge_rfRF_state is Lx, so this line only acts after an
                        ' r or f.
                        If src(signal).vector(i) = state Then edge_rfRF_state = If(edge_rfRF_state = Lr, L_R, L_F)
                        edge_scan_stop = i
                        Return True
                    End If
                    Continue For
                End If
                ' For other signals any level other than 0 or 1 drops the start, so 0,x,1 is not
                ' an edge and the next 0 or 1 begins a fresh search.
                If src(signal).vector(i) <> L0 And src(signal).vector(i) <> L1 Then
                    'on x value - any x values to be ignored?
                    'yes - dont change startFound
                    '          else startFound - = False
                    startFound = False
                ElseIf src(signal).vector(i) = state Then
                    edge_scan_start = i
                ElseIf src(signal).vector(i) = L0 Or src(signal).vector(i) = L1 Then ' and src(signal).vector(i) <> state 
                    edge_scan_stop = i
                    Return True
                End If
            End If
        Next i
        ' Reached with no edge in range, and edge_scan_start may still hold an index set during
        ' the scan.
        Return False
    End Function
    ''' <summary>
    ''' Reports the stimulus through sy_put_line_mgr with the optional header, then removes it from
    ''' spec.source.
    ''' </summary>
    Private Sub Delete_Xstim(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef xstim_inx As Integer, Optional ByRef header As String = "")
        Dim i As Integer
        'Procedure - to delete a xstim

        If spec.NETLIST_SECTION_found Then
            sy_put_line_mgr(buff, header & " signal " & Chr(34) & RTrim(spec.source(xstim_inx).name_) & Chr(34) & " should be deleted or commented out")
        Else
            sy_put_line_mgr(buff, header & " signal " & Chr(34) & RTrim(spec.source(xstim_inx).name_) & Chr(34) & " will not be used")
        End If
        ' When a netlist section exists, the message is written and error 2100 is raised, so
        ' nothing is removed and the caller's loop is abandoned.
        If spec.NETLIST_SECTION_found = True Then
            Err.Raise(2100)
        End If
        If spec.source(xstim_inx).Signal_type = 1 Then spec.IN_SIGNAL_clk_type_count = spec.IN_SIGNAL_clk_type_count - 1
        ' Each later record is copied down one slot, and because the loop reaches xstimLast, slot
        ' xstimLast receives source(xstimLast + 1).
        For i = xstim_inx To spec.xstimLast
            CopySrcRecord(spec.source(i + 1), spec.source(i))
        Next i

        spec.Xstim_count = spec.Xstim_count - 1
        ' Stimuli occupy indices 4 through xstimLast, so Xstim_count 3 (indices 4 to 6) drops to 2
        ' and xstimLast becomes 5.
        spec.xstimLast = 4 + spec.Xstim_count - 1 ' spec.xstimLast - 1
    End Sub

    Friend Sub Delete_Clk_Signals(ByRef spec As SpecRecord, ByRef buff As BufferRecord, Optional ByRef header As String = "")
        Dim loop_flag As Boolean = False
        Dim inx As Integer
        'Procedure Delete_Clk_Signals() - to delete all clk_type signals - since we donot support sequential
        Do
            ' The For bound is read only once and a deletion shifts indices, so each removal
            ' restarts the scan at index 4. The Do loop ends after a pass that finds no clock-type
            ' signal.
            loop_flag = False
            For inx = 4 To spec.xstimLast
                If spec.source(inx).Signal_type = 1 Then
                    Delete_Xstim(spec, buff, inx, header)
                    loop_flag = True
                    Exit For
                End If
            Next
        Loop While loop_flag

    End Sub

    Friend Sub Delete_Sequential_parts(ByRef spec As SpecRecord)
        Dim loop_flag As Boolean = False
        Dim inx As Integer
        Dim inx2 As Integer
        ' part_count is fixed at entry while Initial_part_name_count_totl drops by one per
        ' removal, so every pass scans the original number of slots.
        Dim part_count As Integer = spec.Initial_part_name_count_totl
        'delete all clk-ed parts since we do not do cmb2seql
        Do
            loop_flag = False
            With spec
                For inx = 1 To part_count
                    If .Parts_list_Initial(inx).Logic_class = 10 Then
                        'this part has no comb logic zero the primitive
                        .Parts_list_Initial_Primitive_flag(.Parts_list_Initial(inx).Primitive, 0) = 0
                        .Parts_list_Initial_Primitive_flag(.Parts_list_Initial(inx).Primitive, .Parts_list_Initial(inx).Input_count) = 0
                        'remove the part
                        For inx2 = inx To part_count
                            .Parts_list_Initial(inx2) = .Parts_list_Initial(inx2 + 1)
                        Next
                        .Initial_part_name_count_totl = .Initial_part_name_count_totl - 1
                        loop_flag = True
                        Exit For
                    End If
                Next
            End With
        Loop While loop_flag
    End Sub

    Private Function needed_signal(ByRef spec As SpecRecord, ByRef inx As Integer) As Boolean
        Dim scan_start As Integer = 1
        Dim edge_scan_stop As Integer, edge_scan_start As Integer
        Dim edge_rfRF_state As Integer = Lx
        Dim one_seen As Boolean
        Dim zero_seen As Boolean
        Dim inx2 As Integer
        ' A clock-type signal is needed only if it has a low-to-high edge somewhere in the whole
        ' waveform.
        If spec.source(inx).Signal_type = 1 Then
            Return Valid_signal_Edge_found(spec, spec.source, inx, 1, spec.Out_vector_length, edge_scan_start, edge_scan_stop, edge_rfRF_state)
        End If
        'for other signals check at least one 1,0
        one_seen = False
        zero_seen = False
        For inx2 = 1 To spec.Out_vector_length
            If spec.source(inx).vector(inx2) = L1 Then
                one_seen = True
            ElseIf spec.source(inx).vector(inx2) = L0 Then
                zero_seen = True
            End If
        Next

        ' Other signals need a 1 and a 0 anywhere, not necessarily adjacent, so 1,x,0 passes while
        ' 1,1,x fails.
        Return (one_seen = True And zero_seen = True)
    End Function

    ''' <summary>
    ''' Removes the stimuli that needed_signal rejects, labelling clock types as lacking L-H edges.
    ''' </summary>
    Friend Sub Delete_Useless_Xstims(ByRef spec As SpecRecord, ByRef buff As BufferRecord)
        'delete "xstim" signals that do not have meaningfull waveforms
        Dim loop_flag As Boolean = False
        Dim inx As Integer
        ' The scan restarts at index 4 after every removal, because Delete_Xstim shifts the later
        ' signals down and shortens xstimLast.
        Do
            loop_flag = False
            For inx = 4 To spec.xstimLast
                'if no edges then delete
                If needed_signal(spec, inx) = False Then
                    'delete the signal
                    If spec.source(inx).Signal_type = 1 Then
                        Delete_Xstim(spec, buff, inx, " no L-H edges - :clk")
                    Else
                        Delete_Xstim(spec, buff, inx, " no L-H or H-L edges -")
                    End If
                    loop_flag = True
                    Exit For
                End If
            Next
        Loop While loop_flag
    End Sub
End Module
