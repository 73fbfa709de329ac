Option Strict Off
Option Explicit On
''' <summary>
''' Flip-flop tables of the simulator: clock-edge offsets and the D flip-flop responses.
''' </summary>
Module SYN_Sim_tabl
    Friend CK_edge_lookup_array(10) As Integer
    Friend DFF_Lookup_Array(767) As Integer
End Module
