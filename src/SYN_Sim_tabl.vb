Option Strict Off
Option Explicit On
''' <summary>
''' Flip-flop tables of the simulator: clock-edge offsets and the D flip-flop responses.
''' </summary>
Module SYN_Sim_tabl
    ''' <summary>
    ''' Indexed by previous clock level * 4 + current level (0 = L0, 1 = L1, 2 = other). A rise
    ''' gives &amp;H40, a step that may be a rise (0 to x, x to 1, x to x) gives &amp;H80, anything
    ''' else 0. &amp;HC0 is left for a clock glitch (SYN_Sim_2nd).
    ''' </summary>
    Friend CK_edge_lookup_array() As Integer = {0, &H40, &H80, 0, 0, 0, 0, 0, 0, &H80, &H80}
    ''' <summary>
    ''' Next output of dff, dff_c and dff_cp. Blocks of 256 by present output (L0, L1, other);
    ''' within a block bits 6-7 hold the clock code, bits 4-5 the data (L0, L1, other, glitch) and
    ''' bits 0-3 the -clr/-pre pair: 6 + clr(L0 -4, L1 0, x +4, glitch +8) + pre(L0 -1, L1 0,
    ''' x +1, glitch +2), so 6 is both inactive (the plain dff). The last entry takes clr and pre
    ''' glitching together on the highest index.
    ''' </summary>
    Friend DFF_Lookup_Array() As Integer = Fill_DFF_Lookup_Array()

    Private Function Fill_DFF_Lookup_Array() As Integer()
        Dim tabl(768) As Integer
        Dim inx, n, q, d, ck, clr, pre, nq As Integer
        For inx = 0 To 768
            q = inx \ 256
            d = (inx \ 16) And 3
            ck = (inx \ 64) And 3
            n = inx And 15
            If n < 5 Then
                clr = 0
                pre = n - 1
            Else
                clr = (n - 5) \ 4 + 1
                pre = (n - 5) Mod 4
            End If
            ' Clocked value: a rise takes clean data; a possible rise or a glitch keeps the
            ' output only where clean data equals it; no edge holds.
            If ck = 0 Then
                nq = q
            ElseIf ck = 1 And d < 2 Then
                nq = d
            ElseIf ck > 1 And d = q Then
                nq = q
            Else
                nq = 2
            End If
            ' Asynchronous -clr and -pre (0 = active, 1 = inactive, 2/3 = x or glitch).
            If n = 0 Or n = 4 Or q = 3 Then
                nq = 2
            ElseIf clr = 0 And pre = 0 Then
                nq = 2
            ElseIf clr = 0 Then
                If pre <> 1 Then nq = 2 Else nq = 0
            ElseIf pre = 0 Then
                If clr <> 1 Then nq = 2 Else nq = 1
            Else
                If clr > 1 And nq <> 0 Then nq = 2
                If pre > 1 And nq <> 1 Then nq = 2
            End If
            If nq = 0 Then
                tabl(inx) = L0
            ElseIf nq = 1 Then
                tabl(inx) = L1
            Else
                tabl(inx) = Lx
            End If
        Next inx
        Return tabl
    End Function
End Module
