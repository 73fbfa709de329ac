Option Strict Off
Option Explicit On
Module e_h
    '------------------------------ Global Constants ---------------------------------------------

    Friend Const Signal_type_image_length As Integer = 3
    ''' <summary>
    ''' Equals macro_last, the highest Logic_Primitive_type value.
    ''' </summary>
    Friend Const Logic_Primitive_type_length_SIM As Integer = 98
    ''' <summary>
    ''' Equals OUT_pin's position in Logic_Primitive_type (INP_pin is 0, so OUT_pin is 13).
    ''' </summary>
    Friend Const Logic_Primitive_type_length_SYN As Integer = 13
    Friend Const Next_gate_state As Integer = 0
    Friend Const Inc_index As Integer = 1
    Friend Const Dec_index As Integer = 2
    Friend Const Wrap_Dec_index As Integer = 3
    Friend Const First_input As Integer = 0
    Friend Const Last_input As Integer = 1

    Friend Enum min_option
        NOT_SPECD
        QM_0_3
        QM
        ES
        ES_BAT
    End Enum

    ''' <summary>
    ''' SYN and SIM are the two cases where Compute_Combinational_or_Sequential copies the working
    ''' OUT vector into Out_vector_wkg_Sim.
    ''' </summary>
    Friend Enum apptool
        NA
        BEQ
        LDD
        SIM
        SYN
    End Enum


    'Discriminates between Schematic and Macro Draw Modes.
    Friend Enum DrawMode
        Schematic
        Macro
    End Enum
    'very Important *** keep the 'All primitives string array corresponding'...
    Friend Enum Logic_Primitive_type
        INP_pin
        nop
        buf
        inv
        and_gate
        or_gate
        xor_gate
        nand_gate
        nor_gate
        xnor_gate
        dff
        dff_c
        dff_cp
        OUT_pin
        osc2
        osc4
        osc6
        osc8
        rom
        ram
        alu
        ROM4        'These additional macros are only seen by SIM and according
        RAM4        '   to SPEC_SIM_MAC1 rules.
        jkff
        LS74
        LS138
        LS148
        LS151
        LS153
        LS157
        LS163
        LS164
        LS181
        LS193
        LS194
        LS273
        ALU8
        macro_1
        macro_last = 98
    End Enum

    ''' <summary>
    ''' Values are explicit and leave gaps 4 to 9. Logic_class_type_image pads those gaps with empty
    ''' strings so that index 10 still reads "d_ff".
    ''' </summary>
    Friend Enum Logic_class_type
        no_class = 0
        wire = 1
        logic_gate = 2
        oscil = 3
        d_ff = 10
        Memory = 11
        MSI = 12
    End Enum

    Friend Enum Pin_name_type
        tbd_pin
        d_pin
        ck_pin
        clr_pin
        pre_pin
        j_pin
        k_pin
    End Enum

    'Discriminates between Vector- and Data- xstim types.
    Friend Enum Xstim_class_type
        tbd_xstim
        needed_for_2
        needed_wav
        needed_clk
        needed_out_sync_clk
    End Enum


    Friend Enum Logic_result
        result_tbd
        result_input_signals
        result_netlisted_circuit
        result_synthesized_circuit
    End Enum
    ''' <summary>
    ''' clk marks clock xstims. Xstim_slices_Equivalent skips them, and
    ''' Find_1st_OUT_SYNC_Clock_pos_edge looks for edges on them.
    ''' </summary>
    Friend Enum Signal_type_type
        tbd
        clk
        Data
        Signal_type_type_last
    End Enum

    Friend Enum Parts_mode_type
        output_sa01x
        output_xstim
        Normal
    End Enum
    Friend Enum MBoxButton
        OK
        OKCancel
        YesNo
        YesNoCancel
    End Enum
    '-------------------------------- Global String Constants ------------------------------------
    Friend Reserved_part_names As String = "input nop LS42 LS85 LS139 LS165 " & _
                                "LS182 LS192 LS374 LS377 LS670"
    ''' <summary>
    ''' Indexed by Signal_type_type (tbd 0, clk 1, Data 2). Its three entries match
    ''' Signal_type_image_length.
    ''' </summary>
    Friend Signal_type_image() As String = {"tbd", "clk", "data"}

    Friend Logic_class_type_image() As String = {"no_class", "wire", "logic_gate", _
                                                 "oscil", "", "", "", "", "", "", _
                                                 "d_ff", "Memory", "MSI"}

    ''' <summary>
    ''' Indexed by Pin_name_type, from tbd_pin = 0 to k_pin = 6.
    ''' </summary>
    Friend Pin_name_type_image() As String = {"tbd", "d", "ck", "clr", "pre", _
                                              "j", "k"}

    ''' <summary>
    ''' Bare gate names such as "and" stand for the gate enum values; the other names match their
    ''' enum members as written.
    ''' </summary>
    Friend Logic_Primitive_type_image() As String = {"INP_pin", "nop", "buf", "inv", _
                                           "and", "or", "xor", "nand", "nor", "xnor", _
                                           "dff", "dff_c", "dff_cp", "OUT_pin", _
                                           "osc2", "osc4", "osc6", "osc8", _
                                           "rom", "ram", "alu"}

    '   Reserved Global Strings   (change here and in PARTS_AND_FUNCTIONS)
    Friend Primitive_part_name_array() As String = {"buf", "inv", _
             "and", "and2 and", "and3 and", "and4 and", "and5 and", _
             "and6 and", "and7 and", "and8 and", "and9 and", "and10 and", _
             "or", "or2 or", "or3 or", "or4 or", "or5 or", _
             "or6 or", "or7 or", "or8 or", "or9 or", "or10 or", _
             "xor", "xor2 xor", "xor3 xor", "xor4 xor", "xor5 xor", _
             "xor6 xor", "xor7 xor", "xor8 xor", "xor9 xor", "xor10 xor", _
             "nand", "nand2 nand", "nand3 nand", "nand4 nand", "nand5 nand", _
             "nand6 nand", "nand7 nand", "nand8 nand", "nand9 nand", "nand10 nand", _
             "nor", "nor2 nor", "nor3 nor", "nor4 nor", "nor5 nor", _
             "nor6 nor", "nor7 nor", "nor8 nor", "nor9 nor", "nor10 nor", _
             "xnor", "xnor2 xnor", "xnor3 xnor", "xnor4 xnor", "xnor5 xnor", _
             "xnor6 xnor", "xnor7 xnor", "xnor8 xnor", "xnor9 xnor", "xnor10 xnor", _
             "dff", "dff_c", "dff_cp", "osc2", "osc4", "osc6", "osc8", _
             "rom", "ram", "alu"}

    '--------------------- SYN class, primitive, parts-mode and pin-name codes --------------------
    ' The same values as Logic_class_type, Logic_Primitive_type, Parts_mode_type and Pin_name_type,
    ' under the names the synthesis modules use.
    Friend Const syn_comb As Integer = Logic_class_type.logic_gate
    Friend Const syn_Seq As Integer = Logic_class_type.d_ff
    Friend Const syn_ROM As Integer = Logic_class_type.Memory
    Friend Const syn_Inv As Integer = Logic_Primitive_type.inv
    Friend Const syn_nand_1 As Integer = Logic_Primitive_type.nand_gate
    Friend Const syn_nor_1 As Integer = Logic_Primitive_type.and_gate
    Friend Const syn_nor_2 As Integer = Logic_Primitive_type.nor_gate
    Friend Const syn_nor_3 As Integer = Logic_Primitive_type.or_gate
    Friend Const syn_clock As Integer = Parts_mode_type.Normal
    Friend Const pn_d As Integer = Pin_name_type.d_pin
    Friend Const pn_k As Integer = Pin_name_type.ck_pin
    Friend Const pn_c As Integer = Pin_name_type.clr_pin
    Friend Const pn_p As Integer = Pin_name_type.pre_pin
    ' Indexes into Filter_Skip_SW and Filter_Enable (1 and 2 are used as literals). Filter_Enable(0)
    ' guards Parts_list_permutation_OK (SYNTHESIZE_DESIGN); of the enables Initialize_Arrays sets
    ' before it, only this one is on for every kind of circuit.
    Friend Const syn_f_enforce_Expander_ckt_forbidden As Integer = 0
    Friend Const syn_f_primitive_remove_duplicates As Integer = 3
    Friend Const syn_f_must_use_existing_part As Integer = 4
    Friend Const syn_f_permute As Integer = 5
    Friend Const syn_f_out_dedic_UTD As Integer = 6
    Friend Const syn_f_DKCP_dependency As Integer = 7
    Friend Const syn_f_OUT_dependency As Integer = 8
    Friend Const syn_f_OUT_faninout_violation As Integer = 9

End Module
