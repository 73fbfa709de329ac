Option Strict Off
Option Explicit On
''' <summary>
''' Limits on AND gates that a parts list may hold, by term variables, inputs needed and inverters.
''' </summary>
Module SYN_Pts_ok_matrix
    ''' <summary>
    ''' Most full-capacity AND gates (one input per term variable) of one AND/OR output, by (term
    ''' variables v, inverters): such gates are distinct minterms, so at most 2^v of them, and never
    ''' more than the 31 parts SYN allows. The inverter count gives no further basis.
    ''' </summary>
    Friend And_gate_MAX_Singleton_Pts(,) As Integer = Fill_Matrix_main(False)
    ''' <summary>
    ''' The same for AND/OR circuits that feed several flip-flops, which can share no bound below
    ''' the part limit: every entry is 31, so none rejects a parts list.
    ''' </summary>
    Friend And_gate_MAX_Multiple_Pts(,) As Integer = Fill_Matrix_main(True)
    ''' <summary>
    ''' Read by (term variables, inputs needed, inverters). A value of 1 drops every source of an
    ''' AND gate's first pin (BUILD_Sink_Stim_list_2) and a value at or below the duplicate count
    ''' stops pull-ups on AND inputs (AND_gate_pullup_Inhibit). The code gives no basis for either,
    ''' so every entry is 31, which does neither.
    ''' </summary>
    Friend And_gate_MAX_Singleton_3D(,,) As Integer = Fill_3D(7)
    Friend And_gate_MAX_Multiple_3D(,,) As Integer = Fill_3D(4)

    Private Function Fill_Matrix_main(ByVal Multiple As Boolean) As Integer(,)
        Dim a(11, 7) As Integer
        For v As Integer = 0 To 11
            For inv As Integer = 0 To 7
                If Multiple Or v > 4 Then
                    a(v, inv) = Number_of_parts_max_SYN
                Else
                    a(v, inv) = 1 << v
                End If
            Next
        Next
        Return a
    End Function

    Private Function Fill_3D(ByVal inv_max As Integer) As Integer(,,)
        Dim a(11, 10, inv_max) As Integer
        For v As Integer = 0 To 11
            For n As Integer = 0 To 10
                For inv As Integer = 0 To inv_max
                    a(v, n, inv) = Number_of_parts_max_SYN
                Next
            Next
        Next
        Return a
    End Function
End Module
