Option Strict Off
Option Explicit On
Module SYN_File_cs

    ''' <summary>
    ''' Slices at tic and tic_scan differ only if some non-clk xstim from index 4 up has L0 at one
    ''' tic and L1 at the other. Any other level, such as x, never makes them differ. Clock signals
    ''' are ignored entirely.
    ''' </summary>
    Private Function Xstim_slices_Equivalent(ByRef spec As SpecRecord, ByRef src() As SrcRecord, _
            ByRef tic As Integer, ByRef tic_scan As Integer, ByVal xstim_last As Integer) As Boolean

        Dim xstm As Integer

        For xstm = 4 To xstim_last
            If (src(xstm).Signal_type <> Signal_type_type.clk) Then
                If (((src(xstm).Vector(tic) = L0) And (src(xstm).Vector(tic_scan) = L1)) _
                    Or ((src(xstm).Vector(tic) = L1) And _
                    (src(xstm).Vector(tic_scan) = L0))) Then
                    Xstim_slices_Equivalent = False
                    Exit Function
                End If
            End If
        Next xstm
        Xstim_slices_Equivalent = True
    End Function
    ''' <summary>
    ''' Compares each tic k where the output is L0 or L1 with every later tic j. If the output has
    ''' opposite levels at k and j while the inputs are equivalent, the same input gives two
    ''' outputs, so no gate-only function fits. The first such pair goes into line_count_1 and
    ''' line_count_2 before False is returned.
    ''' </summary>
    Private Function Combinational_per_OUT_vector_wkg(ByRef spec As SpecRecord, _
            ByRef src() As SrcRecord, ByRef Out_vector_wkg() As Integer, _
            ByVal xstim_last As Integer) As Boolean

        Dim k As Integer
        Dim j As Integer
        For k = 1 To src(spec.OUT_sig).Vector_length - 1
            If Out_vector_wkg(k) = L0 Or Out_vector_wkg(k) = L1 Then
                For j = k + 1 To src(spec.OUT_sig).Vector_length
                    If ((((Out_vector_wkg(k) = L0) And (Out_vector_wkg(j) = L1)) _
                        Or ((Out_vector_wkg(k) = L1) And _
                        (Out_vector_wkg(j) = L0))) AndAlso _
                            Xstim_slices_Equivalent(spec, src, k, j, xstim_last)) Then
                        spec.line_count_1 = k
                        spec.line_count_2 = j
                        Combinational_per_OUT_vector_wkg = False
                        Exit Function
                    End If
                Next j
            End If
        Next k

        Combinational_per_OUT_vector_wkg = True

    End Function
    ''' <summary>
    ''' Walks the OUT edges one at a time, moving i to each next edge tic so the following search
    ''' starts there. The tics strictly between consecutive edges form a field, which is filled with
    ''' char_fill. With L0, an L_R field starts as 1,0,0,0 and an L_F field starts as 0,1,1,1 (field
    ''' tics 4 to 7 between edges at 3 and 8). Other edge types start all 0.
    ''' </summary>
    Private Sub Initialize_OUT_vector_wkg_rf_fields(ByRef spec As SpecRecord, _
            ByRef src() As SrcRecord, ByRef Out_vector_wkg() As Integer, _
            ByVal char_fill As Integer)

        Dim Valid_OUT_sig_rf_last_edge_tic As Integer = 1
        Dim Valid_OUT_sig_rf_next_edge_tic As Integer = 0
        Dim Valid_OUT_sig_rf_next_edge_type As Integer = Lx
        Dim i As Integer


        i = 1
        Do While Valid_OUT_sig_rf_Edge_found(spec, src, i, _
                                             src(spec.OUT_sig).Vector_length, _
                                             Valid_OUT_sig_rf_last_edge_tic, _
                                             Valid_OUT_sig_rf_next_edge_tic, _
                                             Valid_OUT_sig_rf_next_edge_type)

            i = Valid_OUT_sig_rf_next_edge_tic

            'Initialize Slice 1.
            is_Assign_ab_Fill(Out_vector_wkg, Valid_OUT_sig_rf_last_edge_tic + 1, _
                              Valid_OUT_sig_rf_next_edge_tic - 1, char_fill)

            If (char_fill = L0) Then
                If (Valid_OUT_sig_rf_next_edge_type = L_R) Then
                    Out_vector_wkg(Valid_OUT_sig_rf_last_edge_tic + 1) = L1
                ElseIf (Valid_OUT_sig_rf_next_edge_type = L_F) Then
                    is_Assign_ab_Fill(Out_vector_wkg, Valid_OUT_sig_rf_last_edge_tic + 2, _
                                      Valid_OUT_sig_rf_next_edge_tic - 1, L1)
                End If
            End If


        Loop

    End Sub
    ''' <summary>
    ''' Advances one field (edge_scan_start + 1 to edge_scan_stop - 1) to its next pattern and
    ''' returns True, or returns False once the field is used up. Lr turns the rightmost 0 into 1
    ''' (0000, 0001, 0011, 0111, 1111). Lf turns the leftmost 0 into 1 (0000, 1000, 1100, 1110,
    ''' 1111).
    ''' </summary>
    Private Function next_bit_set(ByRef Out_vector_wkg() As Integer, _
            ByVal edge_scan_start As Integer, _
            ByVal edge_scan_stop As Integer, _
            ByVal edge_rfRF_state As Integer) As Boolean

        Dim i As Integer
        Dim j As Integer


        If (edge_rfRF_state = Lr) Then
            For i = edge_scan_stop - 1 To edge_scan_start + 1 Step -1
                If Out_vector_wkg(i) = L0 Then
                    Out_vector_wkg(i) = L1
                    next_bit_set = True
                    Exit Function
                End If
            Next i
        ElseIf (edge_rfRF_state = Lf) Then
            For i = edge_scan_start + 1 To edge_scan_stop - 1
                If Out_vector_wkg(i) = L0 Then
                    Out_vector_wkg(i) = L1
                    next_bit_set = True
                    Exit Function
                End If
            Next i

        ElseIf (edge_rfRF_state = L_R) Then
            If Out_vector_wkg(edge_scan_stop - 1) = L1 Then
                'Position to first "0" (from right).  Then to next set bit
                For i = edge_scan_start + 1 To edge_scan_stop - 2
                    If Out_vector_wkg(i) = L1 Then
                        is_Assign_ab_Fill(Out_vector_wkg, i, edge_scan_stop - 1, L0)
                        Out_vector_wkg(i + 1) = L1
                        next_bit_set = True
                        Exit Function
                    End If
                Next i
            Else
                'Position to next set bit. Then to next set bit
                For i = edge_scan_start + 1 To edge_scan_stop - 2
                    If Out_vector_wkg(i) = L1 Then
                        For j = i + 1 To edge_scan_stop - 1
                            If Out_vector_wkg(j) = L0 Then
                                Out_vector_wkg(j) = L1
                                next_bit_set = True
                                Exit Function
                            End If
                        Next j
                    End If
                Next i
            End If

        ElseIf (edge_rfRF_state = L_F) Then
            If Out_vector_wkg(edge_scan_stop - 1) = L0 Then
                'Position to first "1" (from right).  Then to next clear bit
                For i = edge_scan_start + 1 To edge_scan_stop - 2
                    If Out_vector_wkg(i) = L0 Then
                        is_Assign_ab_Fill(Out_vector_wkg, i, edge_scan_stop - 1, L1)
                        Out_vector_wkg(i + 1) = L0
                        next_bit_set = True
                        Exit Function
                    End If
                Next i
            Else
                'Position to next clear bit. Then to next set bit
                For i = edge_scan_start + 1 To edge_scan_stop - 2
                    If Out_vector_wkg(i) = L0 Then
                        For j = i + 1 To edge_scan_stop - 1
                            If Out_vector_wkg(j) = L1 Then
                                Out_vector_wkg(j) = L0
                                next_bit_set = True
                                Exit Function
                            End If
                        Next j
                    End If
                Next i
            End If
        End If
        next_bit_set = False

    End Function
    ''' <summary>
    ''' Works like an odometer. The first field whose next_bit_set succeeds ends the call. Each
    ''' exhausted field is reset to its starting pattern, the same one
    ''' Initialize_OUT_vector_wkg_rf_fields gives with L0, and the carry moves to the next field.
    ''' When every field has wrapped, rf_field_permutations_complete is set.
    ''' </summary>
    Private Sub Increment_OUT_vector_wkg_rf_fields(ByRef spec As SpecRecord, ByRef src() As SrcRecord, _
            ByRef Out_vector_wkg() As Integer, ByRef rf_field_permutations_complete As Boolean)

        Dim Valid_OUT_sig_rf_last_edge_tic As Integer = 1
        Dim Valid_OUT_sig_rf_next_edge_tic As Integer = 0
        Dim Valid_OUT_sig_rf_next_edge_type As Integer = Lx
        Dim i As Integer

        i = 1
        Do While Valid_OUT_sig_rf_Edge_found(spec, src, i, _
                                            src(spec.OUT_sig).Vector_length, _
                                            Valid_OUT_sig_rf_last_edge_tic, _
                                            Valid_OUT_sig_rf_next_edge_tic, _
                                            Valid_OUT_sig_rf_next_edge_type)

            i = Valid_OUT_sig_rf_next_edge_tic

            If next_bit_set(Out_vector_wkg, Valid_OUT_sig_rf_last_edge_tic, _
                           Valid_OUT_sig_rf_next_edge_tic, _
                           Valid_OUT_sig_rf_next_edge_type) = True Then
                Exit Sub
            End If

            is_Assign_ab_Fill(Out_vector_wkg, Valid_OUT_sig_rf_last_edge_tic + 1, _
                              Valid_OUT_sig_rf_next_edge_tic - 1, L0)

            If (Valid_OUT_sig_rf_next_edge_type = L_R) Then
                Out_vector_wkg(Valid_OUT_sig_rf_last_edge_tic + 1) = L1
            ElseIf (Valid_OUT_sig_rf_next_edge_type = L_F) Then
                is_Assign_ab_Fill(Out_vector_wkg, Valid_OUT_sig_rf_last_edge_tic + 2, _
                                  Valid_OUT_sig_rf_next_edge_tic - 1, L1)
            End If

        Loop

        rf_field_permutations_complete = True

    End Sub
    Private Function Combinational_possible_fn(ByRef spec As SpecRecord, _
            ByRef src() As SrcRecord, ByRef Out_vector_wkg() As Integer, _
            ByVal xstim_last As Integer) As Boolean

        Dim rf_field_permutations_complete As Boolean = False

        ' Edge codes in the copied vector are neither L0 nor L1, so this first test checks only
        ' the definite tics. A conflict there cannot be removed by any field filling.
        If Combinational_per_OUT_vector_wkg(spec, src, Out_vector_wkg, xstim_last) = False Then
            Combinational_possible_fn = False

        Else

            Initialize_OUT_vector_wkg_rf_fields(spec, src, Out_vector_wkg, L0)
            ' Tests each field combination until one is conflict-free. On completion every field
            ' is back at its starting pattern, which was already tested first, so the loop never
            ' skips or repeats a combination.
            Do
                If Combinational_per_OUT_vector_wkg(spec, src, Out_vector_wkg, _
                                                    xstim_last) = True Then
                    Combinational_possible_fn = True
                    Exit Function
                End If
                Increment_OUT_vector_wkg_rf_fields(spec, src, Out_vector_wkg, _
                                                   rf_field_permutations_complete)

            Loop Until rf_field_permutations_complete = True

            Combinational_possible_fn = False
        End If

    End Function
    ''' <summary>
    ''' Returns True when some filling of the output's edge fields lets gate-only logic produce it,
    ''' and False when memory is needed. For SYN or SIM, the fields are then reset to Lx, so
    ''' Out_vector_wkg_Sim never holds the pattern that was found.
    ''' </summary>
    Function Compute_Combinational_or_Sequential(ByRef spec As SpecRecord, _
             ByRef src() As SrcRecord, ByVal xstim_last As Integer) As Boolean

        Dim tic As Integer
        ' Upper bound 1025 gives indices 0 to 1025. The copy loop therefore reads that many
        ' entries from the OUT source vector.
        Dim Out_vector_wkg(1025) As Integer            'Array to store the Working OUT vector.

        'create a vector (without rf fields) to determine if changes in Xstims
        '  make a change in OUT_SIGNAL...
        For tic = 0 To UBound(Out_vector_wkg)
            Out_vector_wkg(tic) = src(spec.OUT_sig).Vector(tic)
        Next

        Compute_Combinational_or_Sequential = _
              Combinational_possible_fn(spec, src, Out_vector_wkg, xstim_last)

        If spec.app = apptool.SYN Or spec.app = apptool.SIM Then
            Initialize_OUT_vector_wkg_rf_fields(spec, src, Out_vector_wkg, Lx)
            For tic = 0 To UBound(Out_vector_wkg)
                spec.Out_vector_wkg_Sim(tic) = Out_vector_wkg(tic)
            Next
        End If
    End Function
End Module
