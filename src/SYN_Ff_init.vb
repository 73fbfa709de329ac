Option Strict Off
Option Explicit On
Module SYN_Ff_init

    ''' <summary>
    ''' True when source xstim is L0 at tic and L1 at the next tic. Because it reads Vector(tic +
    ''' 1), tic must be below the last index of that vector.
    ''' </summary>
    Function Pos_clk_edge(ByRef spec As SpecRecord, ByRef xstim As Integer, ByRef tic As Integer) As Boolean
        Pos_clk_edge = CBool(spec.Source(xstim).Vector(tic) = L0 And _
                            spec.Source(xstim).Vector(tic + 1) = L1)
    End Function
    ''' <summary>
    ''' Mirror of Pos_clk_edge: True only for L1 at tic followed by L0 at tic + 1.
    ''' </summary>
    Private Function Neg_clk_edge(ByRef spec As SpecRecord, ByRef xstim As Integer, ByRef tic As Integer) As Boolean
        Neg_clk_edge = CBool(spec.Source(xstim).Vector(tic) = L1 And _
                            spec.Source(xstim).Vector(tic + 1) = L0)
    End Function
    ''' <summary>
    ''' Scans tics 1 through Out_vector_length - 1 so that tic + 1 stays inside the vector, and at
    ''' each tic scans xstims from index 4 up. A clk xstim that qualifies as the output clock counts
    ''' only on a rising edge. When there are no input clk signals, any other xstim counts on either
    ''' edge.
    ''' </summary>
    Private Sub Find_1st_OUT_SYNC_Clock_pos_edge(ByRef spec As SpecRecord, _
            ByRef first_out_sync_clk_edge_tic As Integer)

        Dim tic As Integer
        Dim xstm As Integer
        Dim found_it As Boolean = False

        ' Stays 1 when no edge is found, so the caller then checks only tic 1.
        first_out_sync_clk_edge_tic = 1
        For tic = 1 To spec.Out_vector_length - 1
            For xstm = 4 To spec.xstimLast
                If spec.Source(xstm).Signal_type = Signal_type_type.clk And _
                    spec.Xstim_qualifies_as_dff_Output_clk(xstm) = True Then
                    If Pos_clk_edge(spec, xstm, tic) Then
                        first_out_sync_clk_edge_tic = tic
                        found_it = True
                        Exit For
                    End If
                ElseIf spec.IN_SIGNAL_clk_type_count = 0 Then
                    If (Pos_clk_edge(spec, xstm, tic) Or _
                        Neg_clk_edge(spec, xstm, tic)) Then
                        first_out_sync_clk_edge_tic = tic
                        found_it = True
                        Exit For
                    End If
                End If
            Next xstm
            If found_it = True Then Exit For
        Next tic

    End Sub
    Sub Check_FF_Initialize_Conditions(ByRef spec As SpecRecord, ByRef buff As BufferRecord)

        Dim found_a_vector As Boolean = True
        Dim OUT_contains_x As Boolean
        Dim first_out_sync_clk_edge_tic As Integer
        Dim tic As Integer
        Dim xstm As Integer
        'find_1st_OUT_SYNC_Clock_pos_edge() - This compensates
        '   for clk_edge_subroutine combinational effect in file_cs.vb
        Find_1st_OUT_SYNC_Clock_pos_edge(spec, first_out_sync_clk_edge_tic)
        OUT_contains_x = False
        ' An x on OUT at a tic where no xstim is also x ends the scan. OUT_contains_x is already
        ' True by then, so later tics cannot change the result.
        For tic = 1 To first_out_sync_clk_edge_tic
            If spec.Source(spec.OUT_sig).Vector(tic) = Lx Then
                OUT_contains_x = True
                found_a_vector = False
                For xstm = 4 To spec.xstimLast
                    If spec.Source(xstm).Vector(tic) = Lx Then
                        found_a_vector = True
                        Exit For
                    End If
                Next xstm
                If found_a_vector = False Then Exit For
            End If
        Next tic

        ' The error fires only when OUT is synchronous, FF initialization is off, and OUT holds no
        ' Lx in tics 1 through the first edge. Example: first edge at tic 5 and OUT is 0 at tics 1
        ' to 5, so the error is reported.
        If (spec.OUT_Synchronous_SW = True) AndAlso _
               (spec.FF_Initialize_SW = False) AndAlso _
               (OUT_contains_x = False) Then
            sy_put_line_mgr(buff, " With OUT_SYNChronous & NO_FF_INItialization, the OUT_SIGNAL must be")
            sy_put_line_mgr(buff, " all x's thru time tic " & first_out_sync_clk_edge_tic & " or later...")
            Put_Error(spec, buff, "(at least until one or more edges of a valid :clk signal).")
        End If

    End Sub
End Module
