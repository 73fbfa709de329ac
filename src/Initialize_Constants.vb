' Fills the module-level constant tables: BIT_ARRAY with single-bit masks, the MSI model strings,
' and the Part_Info_Array rows. Initialize_Constant_Arrays must run before
' Initialize_Constant_Arrays_Part_Info, because the second one counts each MSI model's sub-parts
' from MSI_model_parts. Primitive rows 0 to 20 are written one by one. Rows 21 to 36 are derived
' in a loop from the model strings and two count tables, with the enum member's name used as the
' part name.
Option Strict Off
Option Explicit On
''' <summary>
''' Constant tables of the library: bit weights, the part table of the primitives and the
''' PARTS/NETLIST models of the MSI parts.
''' </summary>
Module Initialize_Constants
    Friend BIT_ARRAY(31) As Integer ' bit n of an Integer; (31) is the sign bit
    ''' <summary>
    ''' Indexed by primitive number; only entries 21 to 36 are filled, and the rest stay Nothing.
    ''' </summary>
    Friend MSI_model_parts(98) As String
    Friend MSI_model_netlist(98) As String

    Friend Sub Initialize_Constant_Arrays()
        Dim I As Integer
        For I = 0 To 31
            ' The shift is not overflow-checked, so I = 31 yields the negative Integer with only
            ' the sign bit set, and every entry holds exactly one set bit.
            BIT_ARRAY(I) = 1 << I
        Next I

        ' MSI models of the library parts 21 to 36, in the form Add_Macros loads for a macro: the
        ' sub-part names, and for each sub-part its inputs (In = pin n of the part as SYN_Symbols
        ' lists it, k = sub-part k, L H X), then the sub-parts that drive the part's outputs.
        MSI_model_parts(21) = "rom rom rom rom"
        ' Model 21 is four rom sub-parts, each wired to part pins 1 to 9, with the four sub-part
        ' outputs as the part's outputs: 9 inputs and 4 outputs, as the count tables list them.
        MSI_model_netlist(21) = "I1,I2,I3,I4,I5,I6,I7,I8,I9 I1,I2,I3,I4,I5,I6,I7,I8,I9 I1,I2,I3,I4,I5,I6,I7,I8,I9 I1,I2,I3,I4,I5,I6,I7,I8,I9 1,2,3,4"
        MSI_model_parts(22) = "ram ram ram ram"
        MSI_model_netlist(22) = "I1,I2,I3,I4,I5,I6,I7,I8,I9,I10,I14 I1,I2,I3,I4,I5,I6,I7,I8,I9,I11,I14 I1,I2,I3,I4,I5,I6,I7,I8,I9,I12,I14 I1,I2,I3,I4,I5,I6,I7,I8,I9,I13,I14 1,2,3,4"
        ' Sub-part references may point forward or back. The dff_cp (sub-part 1) takes its first
        ' input from the or (sub-part 3), and the and at sub-part 5 reads sub-part 1, so the model
        ' holds a loop through the flip-flop.
        MSI_model_parts(23) = "dff_cp inv or and and inv"
        MSI_model_netlist(23) = "3,I2,I4,I5 1 4,5 I1,2 6,1 I3 1,2"
        ' In model 24, sub-part 1, a dff_cp, takes part pins 1 to 4, and sub-part 2, an inv, takes
        ' sub-part 1. The outputs are sub-parts 1 and 2, giving 4 inputs and 2 outputs.
        MSI_model_parts(24) = "dff_cp inv"
        MSI_model_netlist(24) = "I1,I2,I3,I4 1 1,2"
        MSI_model_parts(25) = "nand4 nand4 nand4 nand4 nand4 nand4 nand4 nand4 inv inv inv nor and"
        MSI_model_netlist(25) = "13,9,10,11 13,I4,10,11 13,9,I5,11 13,I4,I5,11 13,9,10,I6 13,I4,10,I6 13,9,I5,I6 13,I4,I5,I6 I4 I5 I6 I2,I3 I1,12 1,2,3,4,5,6,7,8"
        MSI_model_parts(26) = "nand9 nand nand nand nand inv nand8 nand4 inv inv inv inv nand4 nand3 nand3 nand4 nand nand3 nand4"
        MSI_model_netlist(26) = "6,I2,I3,I4,I5,I6,I7,I8,I9 6,7 6,16 6,13 6,8 I1 I2,I3,I4,I5,I6,I7,I8,I9 I6,I7,I8,I9 I3 I4 I5 I7 I9,I8,14,15 I7,I6,11 I7,I6,10 I9,17,18,19 I8,12 I8,I6,11 I8,I6,I4,9 1,2,3,4,5"
        MSI_model_parts(27) = "or8 inv and5 and5 and5 and5 and5 and5 and5 and5 inv inv inv inv"
        MSI_model_netlist(27) = "3,4,5,6,7,8,9,10 1 11,12,13,14,I5 11,I2,13,14,I6 11,12,I3,14,I7 11,I2,I3,14,I8 11,12,13,I4,I9 11,I2,13,I4,I10 11,12,I3,I4,I11 11,I2,I3,I4,I12 I1 I2 I3 I4 1,2"
        MSI_model_parts(28) = "or4 or4 and4 and4 and4 and4 and4 and4 and4 and4 inv inv inv inv"
        MSI_model_netlist(28) = "3,4,5,6 7,8,9,10 11,13,14,I5 11,I3,14,I6 11,13,I4,I7 11,I3,I4,I8 12,13,14,I9 12,I3,14,I10 12,13,I4,I11 12,I3,I4,I12 I1 I2 I3 I4 1,2"
        MSI_model_parts(29) = "or or or or and3 and3 and3 and3 and3 and3 and3 and3 inv inv"
        MSI_model_netlist(29) = "5,6 7,8 9,10 11,12 13,14,I3 13,I2,I4 13,14,I5 13,I2,I6 13,14,I7 13,I2,I8 13,14,I9 13,I2,I10 I1 I2 1,2,3,4"
        MSI_model_parts(30) = "dff dff dff dff and5 inv and or and and xor and2 and or and and xor and3 and or and and xor and4 and or and and xor and5"
        MSI_model_netlist(30) = "7,I8 13,I8 19,I8 25,I8 I5,1,2,3,4 I7 I9,8 9,10 6,I1 I7,11 1,12 I5,I6 I9,14 15,16 6,I2 I7,17 2,18 I5,I6,1 I9,20 21,22 6,I3 I7,23 3,24 I5,I6,1,2 I9,26 27,28 6,I4 I7,29 4,30 I5,I6,1,2,3 1,2,3,4,5"
        MSI_model_parts(31) = "dff_c dff_c dff_c dff_c dff_c dff_c dff_c dff_c and"
        MSI_model_netlist(31) = "9,I3,I4 1,I3,I4 2,I3,I4 3,I3,I4 4,I3,I4 5,I3,I4 6,I3,I4 7,I3,I4 I1,I2 1,2,3,4,5,6,7,8"
        MSI_model_parts(32) = "buf buf buf buf and4 nand4 nor4 inv inv inv and and or3 and3 and3 or xor or xor and or inv and and or3 and3 and3 or xor or xor and or inv and and or3 and3 and3 or xor or xor and or inv and and or3 and3 and3 or xor or xor and or and and3 and4"
        MSI_model_netlist(32) = "19 31 43 55 19,31,43,55 13,25,37,49 52,58,59,60 57 I14 I5 I5,I9 10,I10 I1,11,12 I1,10,I11 I1,I5,I12 14,15 13,16 I13,9 17,18 13,9 16,20 I6 I6,I9 22,I10 I2,23,24 I2,22,I11 I2,I6,I12 26,27 25,28 I13,21 29,30 25,21 28,32 I7 I7,I9 34,I10 I3,35,36 I3,34,I11 I3,I7,I12 38,39 37,40 I13,33 41,42 37,33 40,44 I8 I8,I9 46,I10 I4,47,48 I4,46,I11 I4,I8,I12 50,51 49,52 I13,45 53,54 49,45 52,56 49,40 49,37,28 49,37,25,16 1,2,3,4,5,6,7,8"
        MSI_model_parts(33) = "dff_cp dff_cp dff_cp dff_cp nand5 nand5 inv inv inv inv inv inv inv inv and nor and and nor and3 and3 nor and4 and4 inv and nor nand3 inv and nor nand3 inv and nor nand3 inv and nor nand3"
        MSI_model_netlist(33) = "11,15,27,28 12,16,31,32 13,19,35,36 14,22,39,40 7,1,2,3,4 8,11,12,13,14 I5 I6 I7 I8 1 2 3 4 I5,I6 17,18 7,1 8,11 20,21 7,1,2 8,11,12 23,24 7,1,2,3 8,11,12,13 I1 9,25 I8,26 9,I1,10 I2 9,29 I8,30 9,I2,10 I3 9,33 I8,34 9,I3,10 I4 9,37 I8,38 9,I4,10 1,2,3,4,5,6"
        MSI_model_parts(34) = "dff_c dff_c dff_c dff_c inv inv or4 and3 and3 and3 and3 or4 and3 and3 and3 and3 or4 and3 and3 and3 and3 or4 and3 and3 and3 and3"
        MSI_model_netlist(34) = "7,I9,I10 12,I9,I10 17,I9,I10 22,I9,I10 I7 I8 8,9,10,11 6,5,1 6,I7,I5 I8,5,2 I8,I7,I1 13,14,15,16 6,5,2 6,I7,1 I8,5,3 I8,I7,I2 18,19,20,21 6,5,3 6,I7,2 I8,5,4 I8,I7,I3 23,24,25,26 6,5,4 6,I7,3 I8,5,I6 I8,I7,I4 1,2,3,4"
        MSI_model_parts(35) = "dff_c dff_c dff_c dff_c dff_c dff_c dff_c dff_c"
        MSI_model_netlist(35) = "I1,I9,I10 I2,I9,I10 I3,I9,I10 I4,I9,I10 I5,I9,I10 I6,I9,I10 I7,I9,I10 I8,I9,I10 1,2,3,4,5,6,7,8"
        MSI_model_parts(36) = "alu alu alu alu alu alu alu alu alu alu"
        ' Model 36 is ten alu sub-parts, each given all 20 part pins, with one output per
        ' sub-part.
        MSI_model_netlist(36) = "I1,I2,I3,I4,I5,I6,I7,I8,I9,I10,I11,I12,I13,I14,I15,I16,I17,I18,I19,I20 I1,I2,I3,I4,I5,I6,I7,I8,I9,I10,I11,I12,I13,I14,I15,I16,I17,I18,I19,I20 I1,I2,I3,I4,I5,I6,I7,I8,I9,I10,I11,I12,I13,I14,I15,I16,I17,I18,I19,I20 I1,I2,I3,I4,I5,I6,I7,I8,I9,I10,I11,I12,I13,I14,I15,I16,I17,I18,I19,I20 I1,I2,I3,I4,I5,I6,I7,I8,I9,I10,I11,I12,I13,I14,I15,I16,I17,I18,I19,I20 I1,I2,I3,I4,I5,I6,I7,I8,I9,I10,I11,I12,I13,I14,I15,I16,I17,I18,I19,I20 I1,I2,I3,I4,I5,I6,I7,I8,I9,I10,I11,I12,I13,I14,I15,I16,I17,I18,I19,I20 I1,I2,I3,I4,I5,I6,I7,I8,I9,I10,I11,I12,I13,I14,I15,I16,I17,I18,I19,I20 I1,I2,I3,I4,I5,I6,I7,I8,I9,I10,I11,I12,I13,I14,I15,I16,I17,I18,I19,I20 I1,I2,I3,I4,I5,I6,I7,I8,I9,I10,I11,I12,I13,I14,I15,I16,I17,I18,I19,I20 1,2,3,4,5,6,7,8,9,10"
    End Sub

    ''' <summary>
    ''' One row per Logic_Primitive_type, row index = primitive. Permute orders follow the NETLIST
    ''' rule "buf,inv,dff,dff_c,dff_cp,and..and10,or,xor,xnor,nand,nor"; a gate's input count is its
    ''' smallest, and a PARTS name such as and3 raises it. Rows 21 to 36 are MSI models built from
    ''' the primitives in MSI_model_parts/MSI_model_netlist.
    ''' </summary>
    Friend Sub Initialize_Constant_Arrays_Part_Info()
        ' Short local names for the Logic_class_type values keep the rows below compact; they hold
        ' the same Integers the enum gives.
        Dim wire As Integer = Logic_class_type.wire, gate As Integer = Logic_class_type.logic_gate
        Dim osc As Integer = Logic_class_type.oscil, ff As Integer = Logic_class_type.d_ff, mem As Integer = Logic_class_type.Memory

        ' In every row the sixth argument repeats the row index. The first two arguments give the
        ' primitive's place in the permute order (buf 1, inv 2, dff 3, dff_c 4, dff_cp 5, and 6,
        ' or 7, xor 8, xnor 9, nand 10, nor 11), or 0 for rows outside it. The eleventh is the
        ' slot the MSI loop fills with MSI_Input_count: 0 for pins and oscillators, 1 for buf, inv
        ' and OUT_pin, 2 for the two-input gates.
        is_Assign_PR(Part_Info_Array(0), 0, 0, "INP_pin", wire, 0, False, " ", 0, 31, 0, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(1), 0, 0, "nop", wire, 1, False, " ", 0, 31, 1, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(2), 1, 1, "buf", gate, 2, False, " ", 0, 31, 1, "", "", 1, 0, 1, 1, 1, "")
        ' The seventh argument is True for inv, nand and nor, and False in every other row.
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
        ' The memory rows' input counts of 9, 11 and 20 match the pins that models 21, 22 and 36
        ' wire to each rom, ram and alu sub-part; ram takes I1 to I9 plus two more pins.
        is_Assign_PR(Part_Info_Array(18), 0, 0, "rom", mem, 18, False, " ", 0, 31, 9, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(19), 0, 0, "ram", mem, 19, False, " ", 0, 31, 11, "", "", 1, 0, 1, 1, 1, "")
        is_Assign_PR(Part_Info_Array(20), 0, 0, "alu", mem, 20, False, " ", 0, 31, 20, "", "", 1, 0, 1, 1, 1, "")

        ' Entry k belongs to model 21 + k. For example, model 23 (entry 2) reads part pins I1 to
        ' I5 and lists sub-parts 1 and 2 as outputs, hence 5 and 2.
        Dim MSI_Input_count() As Integer = {9, 14, 5, 4, 6, 9, 12, 12, 10, 9, 4, 14, 8, 10, 10, 20}
        Dim MSI_Output_count() As Integer = {4, 4, 2, 2, 8, 5, 2, 2, 4, 5, 8, 8, 6, 4, 8, 10}
        Dim prim, n_parms As Integer
        Dim Parmname As String
        ' The loop relies on ROM4 being 21 and ALU8 being 36. The 16-entry count tables are
        ' indexed by prim - 21, and the model strings by prim itself.
        For prim = Logic_Primitive_type.ROM4 To Logic_Primitive_type.ALU8
            Parmname = [Enum].GetName(GetType(Logic_Primitive_type), prim)
            ' This is the upper bound of the split model string plus one; with the names split
            ' apart, "dff_cp inv" for model 24 counts 2. The value is passed in two argument
            ' slots.
            n_parms = UBound(Split_String_to_Array(MSI_model_parts(prim))) + 1
            ' MSI rows name the part after the enum member and pass prim where primitive rows pass
            ' 0, linking each row to its MSI_model strings. The output count comes from
            ' MSI_Output_count instead of the 1 that every primitive row uses.
            is_Assign_PR(Part_Info_Array(prim), 0, 0, Parmname, Logic_class_type.MSI, prim, False, " ", 0, 1000, MSI_Input_count(prim - 21), Parmname, "", MSI_Output_count(prim - 21), prim, n_parms, n_parms, 1, "")
        Next prim
    End Sub
End Module
