''' <summary>
''' Encodes the state of one flip-flop's input pins for a single tic as bit codes added to Flag_0.
''' Pins are read in a fixed order through spec.Perm_number, starting at P_inx: the HLDL pin, then
''' the clock, then PRE for DFF, or PRE and CLR for DFFR. Each pin adds its code to the caller's
''' Flag_0 and does not overwrite it, and change counts come from spec.Src_glit for this tic. P_inx
''' is left just past the last pin read: two on for other primitives, three for DFF, four for DFFR.
''' </summary>
Module SYN_Sim_2nd

    '========================================================================================
    Friend Sub DFF_Look_up_2nd_cut(ByRef spec As SpecRecord_h.SpecRecord, ByRef k As Integer, ByRef tic As Integer, ByRef Flag_0 As Integer, ByRef P_inx As Integer)
        '========================================================================================

        If spec.Src_glit(spec.Perm_number(P_inx), tic).Change_count = 1 And spec.Source_vector_next(spec.Perm_number(P_inx)) = spec.Source_vector_current(spec.Perm_number(P_inx)) And spec.Source_vector_current(spec.Perm_number(P_inx)) = spec.Source_vector_previous(spec.Perm_number(P_inx)) Then
            ' A single change whose previous, current and next values all match gets &H30 in bits
            ' 4-5, the same code the glitch branch below gives.
            Flag_0 = Flag_0 + &H30    'Hold Last Value - ON (=1) 0011 0000
        ElseIf spec.Src_glit(spec.Perm_number(P_inx), tic).Change_count > 1 Then
            Flag_0 = Flag_0 + &H30    'Hold Last Value - Glitch (=3) 0011 0000
        Else
            ' With nothing to flag, bits 4-5 take the previous value: 0 for L0, 1 for L1 and 2 for
            ' any other level.
            Select Case spec.Source_vector_previous(spec.Perm_number(P_inx)) 'HLDL
                Case SYN_Globals_h.L0
                    'Hold Last Value is Low (=0)  0000 0000
                Case SYN_Globals_h.L1
                    Flag_0 = Flag_0 + &H10    'Hold Last Value is High (=1)  0001 0000
                Case Else
                    Flag_0 = Flag_0 + &H20    'Hold Last Value is X' (=2)   '0010 0000
            End Select
        End If
        '========================================================================================
        P_inx = P_inx + 1
        '========================================================================================
        Dim CKL As Integer
        ' CKL packs the clock's previous and current levels into one table index, previous times 4
        ' plus current, with L0=0, L1=1 and any other level 2. For example, previous L0 and
        ' current L1 give 0+1=1, and previous L1 and current L0 give 4+0=4, so CKL runs from 0 to
        ' 10.
        Select Case spec.Source_vector_previous(spec.Perm_number(P_inx)) 'CKL
            Case SYN_Globals_h.L0
                CKL = 0
            Case SYN_Globals_h.L1
                CKL = 4
            Case Else '(=Lx)
                CKL = 8
        End Select

        Select Case spec.Source_vector_current(spec.Perm_number(P_inx)) 'CK
            Case SYN_Globals_h.L0
                '(=0)
            Case SYN_Globals_h.L1
                CKL = CKL + 1 '(=1)
            Case Else
                CKL = CKL + 2  '(=Lx)
        End Select

        ' Bits 6-7 are set to &HC0 when the clock itself glitched. They are also set when the
        ' table entry for this CKL is nonzero and PRE, the next pin, changed in the same tic, or
        ' for DFFR when CLR, two pins on, changed. Otherwise the table entry is added unchanged.
        If spec.Src_glit(spec.Perm_number(P_inx), tic).Change_count > 1 Then
            Flag_0 = Flag_0 + &HC0    'CK Glitch (=3) 1100 0000
        ElseIf (spec.Source(k).Primitive = SYN_Globals_h.DFF Or spec.Source(k).Primitive = SYN_Globals_h.DFFR) And SYN_Sim_tabl.CK_edge_lookup_array(CKL) <> 0 And spec.Src_glit(spec.Perm_number(P_inx + 1), tic).Change_count > 0 Then
            Flag_0 = Flag_0 + &HC0    'CK Glitch (=3) 1100 0000
        ElseIf spec.Source(k).Primitive = SYN_Globals_h.DFFR And SYN_Sim_tabl.CK_edge_lookup_array(CKL) <> 0 And spec.Src_glit(spec.Perm_number(P_inx + 2), tic).Change_count > 0 Then
            Flag_0 = Flag_0 + &HC0    'CK Glitch (=3) 1100 0000
        Else
            Flag_0 = Flag_0 + SYN_Sim_tabl.CK_edge_lookup_array(CKL)
        End If
        '========================================================================================
        P_inx = P_inx + 1
        If spec.Source(k).Primitive = SYN_Globals_h.DFF Then
            ' For DFF, a PRE of L0 subtracts 4 and L1 adds nothing. Any other level adds 4, and a
            ' PRE glitch while source k also changed adds 8.
            Select Case spec.Source_vector_current(spec.Perm_number(P_inx)) 'PRE  Preset
                Case SYN_Globals_h.L0 'PRE is Low
                    Flag_0 = Flag_0 - &H4
                Case Else
                    If spec.Src_glit(spec.Perm_number(P_inx), tic).Change_count > 1 And spec.Src_glit(k, tic).Change_count > 0 Then
                        Flag_0 = Flag_0 + &H8 'PRE Glitch
                    ElseIf spec.Source_vector_current(spec.Perm_number(P_inx)) <> SYN_Globals_h.L1 Then
                        Flag_0 = Flag_0 + &H4 'PRE = Lx
                    End If
            End Select
            '========================================================================================
            P_inx = P_inx + 1
        ElseIf spec.Source(k).Primitive = SYN_Globals_h.DFFR Then
            ' For DFFR, PRE adds 0 for L0, 4 for L1 and 8 for other levels, or &HC for a glitch
            ' while k changed. CLR then subtracts, so the two pins combine: PRE L1 (+4) with CLR
            ' L1 (-4) nets 0, and PRE L0 with CLR L0 nets -5.
            Select Case spec.Source_vector_current(spec.Perm_number(P_inx)) 'PRE  Preset
                Case SYN_Globals_h.L0 'PRE is Low
                Case Else
                    If spec.Src_glit(spec.Perm_number(P_inx), tic).Change_count > 1 And spec.Src_glit(k, tic).Change_count > 0 Then
                        Flag_0 = Flag_0 + &HC 'PRE Glitch
                    ElseIf spec.Source_vector_current(spec.Perm_number(P_inx)) = SYN_Globals_h.L1 Then
                        Flag_0 = Flag_0 + &H4 'PRE is High
                    Else
                        Flag_0 = Flag_0 + &H8 'PRE = Lx
                    End If
            End Select
            '========================================================================================
            P_inx = P_inx + 1
            Select Case spec.Source_vector_current(spec.Perm_number(P_inx)) 'CLR = Clear
                Case SYN_Globals_h.L0 'CLR is Low
                    Flag_0 = Flag_0 - &H5
                Case Else
                    ' Both kinds of CLR glitch count only while PRE is not L0: CLR glitching while
                    ' k changed, or CLR and PRE both changing in this tic. Either one subtracts 2.
                    If spec.Src_glit(spec.Perm_number(P_inx), tic).Change_count > 1 And spec.Src_glit(k, tic).Change_count > 0 And spec.Source_vector_current(spec.Perm_number(P_inx - 1)) <> SYN_Globals_h.L0 Then
                        Flag_0 = Flag_0 - &H2 'CLR Glitch
                    ElseIf spec.Src_glit(spec.Perm_number(P_inx), tic).Change_count > 0 And spec.Src_glit(spec.Perm_number(P_inx - 1), tic).Change_count > 0 And spec.Source_vector_current(spec.Perm_number(P_inx - 1)) <> SYN_Globals_h.L0 Then
                        Flag_0 = Flag_0 - &H2 'CLR Glitch
                    ElseIf spec.Source_vector_current(spec.Perm_number(P_inx)) = SYN_Globals_h.L1 Then
                        Flag_0 = Flag_0 - &H4 'CLR is High
                    Else
                        Flag_0 = Flag_0 - &H3 'CLR = Lx
                    End If
            End Select
            '========================================================================================
            P_inx = P_inx + 1
        End If

    End Sub

End Module
