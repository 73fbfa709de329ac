Option Strict Off
Option Explicit On
''' <summary>
''' State shared by the circuit filters of Next_Number_OK: the input-pin table built by
''' Initialize_Arrays and the forward/expander trace state.
''' </summary>
Module SYN_Vis_glob
    Friend Const duplicate_part_NO As Integer = 0
    Friend Const duplicate_part_FIRST As Integer = 1
    Friend Const duplicate_part_NOT_LAST As Integer = 2
    Friend Const duplicate_part_LAST As Integer = 3
    Friend Const perm_none As Integer = 0
    Friend Const perm_2 As Integer = 2
    Friend Const perm_4 As Integer = 4
    Friend Const part_number_bit_NONE As Integer = 0
    Friend Const dff_ic_max As Integer = 4
    Friend Const x_Ck As Integer = e_h.Xstim_class_type.needed_clk

    Friend Input_pin(313) As InPinRecord
    Friend Output_pin As InPinRecord
    Friend Gate_count(12) As Integer
    Friend Composite_Gate_count As Integer
    Friend Composite_Gate_state As Integer
    Friend Inverting_part_count_odd As Boolean
    Friend FF_data_pin_found As Boolean
    Friend Total_parts_traced As Integer
    Friend Dff_and_dffc_count As Integer
    Friend Trace_fwd_rejects_Next_number As Boolean
    Friend Part_touched_rev(313) As Boolean
    Friend Part_touched_bkfd(313) As Boolean
    Friend Expander_algorithm_rejects_Next_number As Boolean
    Friend Expander_ckt_is_possible(13) As Boolean
    Friend base_primitive_inv_lookup(98) As Integer
    Friend Gate_S_M_array1(,,) As Integer
    Friend TF_Illegal_Sequence_array(,) As Integer
End Module
