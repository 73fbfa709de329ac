Option Strict Off
Option Explicit On
''' <summary>
''' The filters run on each candidate source of Visit_circuit.
''' </summary>
Module SYN_Vis_ok1
    Friend Function Next_Number_OK(ByRef spec As SpecRecord, ByRef QPC1 As Long) As Boolean
        Return True
    End Function

    Friend Function Duplicate_part(ByRef spec As SpecRecord) As Boolean
        Return False
    End Function

    Friend Function Illegal_Clock_inactive_State(ByRef spec As SpecRecord) As Boolean
        Return False
    End Function
End Module
