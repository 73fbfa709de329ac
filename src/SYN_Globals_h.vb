Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Module SYN_Globals_h
	
    Friend Const Comment_size As Integer = 100
	Friend Const DFF_input_pin_name As String = "DKCP"
    ''' <summary>
    ''' TabSize and the fixed font settings are variables, not constants, so they can be changed
    ''' while the program runs.
    ''' </summary>
    Friend TabSize As Integer = 3
    Friend Font_Name_SessionFixed As String = "Courier New"
	Friend Font_Size_SessionFixed As Integer = 19
	Friend Const Hex_chars As String = "0123456789ABCDEFX"
	''' <summary>
	''' Hex_chars01 is Hex_chars with "_" and "=" appended.
	''' </summary>
	Friend Const Hex_chars01 As String = "0123456789ABCDEFX_="
	''' <summary>
	''' Logic_0, Logic_1 and Logic_x are numbered from 1, while L0, L1 and Lx below start at 0; the
	''' two codings are not interchangeable.
	''' </summary>
	Friend Const Logic_0 As Integer = 1
	Friend Const Logic_1 As Integer = 2
	Friend Const Logic_x As Integer = 3
	Friend Const Number_of_Macros_max As Integer = 61
	''' <summary>
	''' Each SIM limit has a much smaller SYN counterpart; for example, 1000 parts against 31.
	''' </summary>
	Friend Const Output_conn_inputs_max_SIM As Integer = 50
    Friend Const Output_conn_inputs_max_SYN As Integer = 1
	Friend Const Number_of_dff_01_init_max_SIM As Integer = 8
	Friend Const Number_of_dff_01_init_max_SYN As Integer = 4
	Friend Const Number_of_parts_max_SIM As Integer = 1000
	Friend Const Number_of_parts_max_SYN As Integer = 31
    Friend Const Number_of_primitive_inputs_max_SIM As Integer = 50
    Friend Const Number_of_primitive_inputs_max_SYN As Integer = 10
	Friend Const Number_of_sinks_max_SIM As Integer = 50001
	Friend Const Number_of_sinks_max_SYN As Integer = 311
	Friend Const Number_of_solutions_max As Integer = 10
	Friend Const Number_of_Xstims_max_SIM As Integer = 50
	Friend Const Number_of_Xstims_max_SYN As Integer = 10
	''' <summary>
	''' These sums are worked out at compile time: 50 + 1000 = 1050 for SIM and 10 + 31 = 41 for
	''' SYN.
	''' </summary>
	Friend Const Number_of_Xstims_max_plus_Number_of_parts_max_SIM As Integer = _
		Number_of_Xstims_max_SIM + Number_of_parts_max_SIM
	Friend Const Number_of_Xstims_max_plus_Number_of_parts_max_SYN As Integer = _
		Number_of_Xstims_max_SYN + Number_of_parts_max_SYN
    Friend Const bq_OUT_sig As Integer = 45
    Friend Const Signal_Name_Length_max As Integer = 32
    ''' <summary>
    ''' GET_NEXT_WORD flags words longer than 32 characters, and during a preview scan it caps them
    ''' at 32 * 32 = 1024.
    ''' </summary>
    Friend Const Word_Length_max As Integer = 32
    ''' <summary>
    ''' xstimFirstMinus1 must stay exactly one below xstimFirst.
    ''' </summary>
    Friend Const xstimFirst As Integer = 4
    Friend Const xstimFirstMinus1 As Integer = 3
    ' Global variables
	Friend And_Or_ALL_ckt As Boolean
	Friend And_Or_Combinational_ckt As Boolean
	Friend And_Or_Multiple As Boolean
	Friend And_Or_Singleton As Boolean
	Friend And_Or_Single_OUT_pin_FF_ckt As Boolean
	Friend And_term_variable_count As Integer
	Friend And_Inputs_needed_Max As Integer
	Friend BEQ_And_Or_Combinational_ckt As Boolean
	Friend Circuit_Combinations_count As Long
	Friend Circuit_Combinations_count_totl As Long
	''' <summary>
	''' Check_if_ESC_key reads this count to choose between the solutions line and the furthest-tic
	''' line of its progress text.
	''' </summary>
	Friend Circuit_solutions_count As Integer
	Friend Combinational_ckt_is_implied_by_PL As Boolean
	Friend Combinational_ckt_must_have_unique_netlist_numbers As Boolean
	Friend Combinational_ckt_with_all_xor_xnor_inv As Boolean
	Friend Curr_column As Integer
	Friend dff_ic_min As Integer
	Friend Dup_part_count As Integer
    ''' <summary>
    ''' ESC_key is set by Check_if_ESC_key when Escape is held down while the window has focus; that
    ''' same routine resets ESC_key_sample_counter to 0 on every call.
    ''' </summary>
    Friend ESC_key As Boolean
	Friend ESC_key_sample_counter As Integer
	Friend ESC_key_sample_rate As Integer = 100000
	Friend Filter_Enable_Out_dedic As Boolean
	Friend Filter_Enable_Out_synch_1 As Boolean
	Friend Filter_Enable_Out_synch_2 As Boolean
	Friend Full_capacity_AND_gate_count As Integer
	Friend Full_capacity_OR_gate_count As Integer
	Friend Initial_part_name_count_totl_SYN_Header As Integer
	Friend Inverters_needed_totl As Integer
	Friend Inverter_count_totl As Integer
	Friend Inverter_Part_count_hi_totl As Integer
	Friend Last_Out_Sync_dff_Output_number As Integer
	Friend Next_column As Integer
	Friend Next_number As Integer
	Friend Next_number_dupt As Integer
	Friend Next_number_sort As Integer
	Friend Or_inputs_needed_Max As Integer
	Friend Output_EdgeCountAndDflopIs1 As Boolean
	Friend Output_vector_EdgeCount As Integer
	Friend Output_vector_has_0_and_1 As Boolean
	Friend Out_ded_OUT_sync_correction As Integer
	Friend Parts_left_to_be_used As Integer
	Friend Parts_list_permutation_OK_was_set_at_least_Once As Boolean
	Friend Parts_mode As Integer
	Friend Raw_Or_inputs_needed_Max As Integer
	Friend Sequential_Circuit_with_DFFs As Boolean
	Friend Single_input_Circuit_possible As Boolean
	Friend Sink_stim_lists_OK As Boolean
	Friend Snk_0_1_x_count As Integer
	Friend Snk_count_totl_minus_1 As Integer
	Friend Solution_Q_is_full As Boolean
	Friend Src_count_active As Integer
	Friend SSL_Src_count_max As Integer
	Friend WARNING_Parts_not_zero As Boolean
	Friend Xstims_clk_OK_as_OUT_pin_dff_clk As Integer
	Friend Xstims_left_to_be_used_max As Integer
	Friend Xstims_left_to_be_used_totl As Integer
	Friend Xstims_left_to_be_used_wav As Integer
	Friend Xstims_needed_min_totl As Integer
	Friend Xstims_needed_min_wav As Integer
	'------------------------------------------------------
	'Global variable Arrays
	
	Friend Dup_part_flag_GT(313) As Boolean
	Friend Expansion_gate_sort(45, 2) As Integer
	Friend Expansion_signal_Count(45) As Integer
	Friend Filter_Enable(9) As Boolean
	Friend netlist_Circuit_works(10) As String
	Friend NOT_Function(45) As Integer
	Friend Parts_list_TAG_array(33) As Boolean
	Friend Perm_number_sort(313) As Integer
	Friend Solution_part_count_Q(11) As Integer
	''' <summary>
	''' Solution_part_list_Q(11, 33) holds 12 by 34 part records, matching the 12 rows of
	''' Solution_part_count_Q(11).
	''' </summary>
	Friend Solution_part_list_Q(11, 33) As SYN_PartRecord_h.PartRecord
	''' <summary>
	''' The four SSL arrays share the 313 by 88 shape, so an index pair carries over between them;
	''' for example, a copy into SSL_base_list_copy keeps its positions.
	''' </summary>
	Friend SSL_base_list(312, 87) As Integer
	Friend SSL_base_list_copy(312, 87) As Integer
	Friend SSL_dupt_list(312, 87) As Integer
	Friend SSL_sort_list(312, 87) As Integer
	Friend Tag_cnt(45) As Integer
	Friend Xstim_sort_order(14) As Integer
	''' <summary>
	''' aSyn, dF and PN share one shape, so a single (x, y) pair addresses the same cell in all
	''' three.
	''' </summary>
	Friend aSyn(32, 312) As Integer  '  x=1 to 32, y=1 to 312
	Friend dF(32, 312) As Integer
	Friend PN(32, 312) As Integer
	Friend Upstream_list_computed(311) As Boolean
    ' Enums
	Friend L0 As Integer = 0
	Friend L1 As Integer = 1
	Friend Lx As Integer = 2
	Friend Lr As Integer = 3
	Friend Sh As Integer = 4
	Friend Lf As Integer = 5
	Friend Sl As Integer = 6
	Friend Su As Integer = 7
	Friend Oz As Integer = 8
	Friend L_R As Integer = 9
	Friend L_F As Integer = 10

    ' The simulator's names for e_h.Logic_Primitive_type and e_h.Logic_class_type.
    Friend Const DFF As Integer = e_h.Logic_Primitive_type.dff_c
    Friend Const DFFR As Integer = e_h.Logic_Primitive_type.dff_cp
    Friend Enum SignalClass
        Combinatorial = e_h.Logic_class_type.wire
    End Enum
    Friend Enum SSc_P
        BUF = e_h.Logic_Primitive_type.buf
        INV = e_h.Logic_Primitive_type.inv
        AND_from_io = e_h.Logic_Primitive_type.and_gate
        OR_from_io = e_h.Logic_Primitive_type.or_gate
        XOR_iop = e_h.Logic_Primitive_type.xor_gate
        NAND_iop = e_h.Logic_Primitive_type.nand_gate
        NOR_iop = e_h.Logic_Primitive_type.nor_gate
        XNOR_iop = e_h.Logic_Primitive_type.xnor_gate
        DFFR = e_h.Logic_Primitive_type.dff_c
        DFFSR = e_h.Logic_Primitive_type.dff_cp
        ROM = e_h.Logic_Primitive_type.rom
        RAM = e_h.Logic_Primitive_type.ram
        ALU = e_h.Logic_Primitive_type.alu
    End Enum
    Friend Enum SSc_LogCl
        mod_gate = e_h.Logic_class_type.logic_gate
        reserved = e_h.Logic_class_type.oscil
        dff_gate = e_h.Logic_class_type.d_ff
        mod_nport = e_h.Logic_class_type.Memory
    End Enum
    Friend Enum clss
        osc = e_h.Logic_class_type.oscil
        mem = e_h.Logic_class_type.Memory
        macro = e_h.Logic_class_type.MSI
    End Enum
End Module
