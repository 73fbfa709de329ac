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

    ''' <summary>
    ''' One row per Logic_Primitive_type, row index = primitive. Permute orders follow the NETLIST
    ''' rule "buf,inv,dff,dff_c,dff_cp,and..and10,or,xor,xnor,nand,nor"; a gate's input count is its
    ''' smallest, and a PARTS name such as and3 raises it. Rows 21 to 36 are MSI models built from
    ''' the primitives in MSI_model_parts/MSI_model_netlist.
    ''' </summary>
    Friend Sub Initialize_Constant_Arrays_Part_Info()
        Dim wire As Integer = Logic_class_type.wire, gate As Integer = Logic_class_type.logic_gate
        Dim osc As Integer = Logic_class_type.oscil, ff As Integer = Logic_class_type.d_ff, mem As Integer = Logic_class_type.Memory

        is_Assign_PR(Part_Info_Array(0), 0, 0, "INP_pin", wire, 0, False, " ", 0, 31, 0, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(1), 0, 0, "nop", wire, 1, False, " ", 0, 31, 1, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(2), 1, 1, "buf", gate, 2, False, " ", 0, 31, 1, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(3), 2, 2, "inv", gate, 3, True, " ", 0, 31, 1, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(4), 6, 6, "and", gate, 4, False, " ", 0, 31, 2, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(5), 7, 7, "or", gate, 5, False, " ", 0, 31, 2, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(6), 8, 8, "xor", gate, 6, False, " ", 0, 31, 2, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(7), 10, 10, "nand", gate, 7, True, " ", 0, 31, 2, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(8), 11, 11, "nor", gate, 8, True, " ", 0, 31, 2, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(9), 9, 9, "xnor", gate, 9, False, " ", 0, 31, 2, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(10), 3, 3, "dff", ff, 10, False, " ", 0, 31, 2, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(11), 4, 4, "dff_c", ff, 11, False, " ", 0, 31, 3, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(12), 5, 5, "dff_cp", ff, 12, False, " ", 0, 31, 4, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(13), 0, 0, "OUT_pin", wire, 13, False, " ", 0, 31, 1, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(14), 0, 0, "osc2", osc, 14, False, " ", 0, 31, 0, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(15), 0, 0, "osc4", osc, 15, False, " ", 0, 31, 0, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(16), 0, 0, "osc6", osc, 16, False, " ", 0, 31, 0, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(17), 0, 0, "osc8", osc, 17, False, " ", 0, 31, 0, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(18), 0, 0, "rom", mem, 18, False, " ", 0, 31, 9, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(19), 0, 0, "ram", mem, 19, False, " ", 0, 31, 11, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(20), 0, 0, "alu", mem, 20, False, " ", 0, 31, 20, "", "", 1, 0, 1, 1, 1, "")
    End Sub
End Module
