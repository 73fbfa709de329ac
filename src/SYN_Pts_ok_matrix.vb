Option Strict Off
Option Explicit On
''' <summary>
''' Limits on AND gates that a parts list may hold, by term variables, inputs needed and inverters.
''' </summary>
Module SYN_Pts_ok_matrix
    Friend And_gate_MAX_Singleton_Pts(11, 7) As Integer
    Friend And_gate_MAX_Multiple_Pts(11, 7) As Integer
    Friend And_gate_MAX_Singleton_3D(11, 10, 7) As Integer
    Friend And_gate_MAX_Multiple_3D(11, 10, 4) As Integer
End Module
