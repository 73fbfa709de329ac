Option Strict Off
Option Explicit On
''' <summary>
''' Constant tables of the library: bit weights, the part table of the primitives and the
''' PARTS/NETLIST models of the MSI parts.
''' </summary>
Module Initialize_Constants
    Friend BIT_ARRAY(31) As Integer ' bit n of an Integer; (31) is the sign bit
    Friend MSI_model_parts(98) As String
    Friend MSI_model_netlist(98) As String

    Friend Sub Initialize_Constant_Arrays()
        Dim I As Integer
        For I = 0 To 31
            BIT_ARRAY(I) = 1 << I
        Next I
    End Sub

    Friend Sub Initialize_Constant_Arrays_Part_Info()
    End Sub
End Module
