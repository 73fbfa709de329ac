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
    ''' <summary>
    ''' The primitive with the opposite output sense: buf/inv, and/nand, or/nor, xor/xnor.
    ''' </summary>
    Friend base_primitive_inv_lookup() As Integer = {0, 1, 3, 2, 7, 8, 9, 4, 5, 6, 10, 11, 12, 13}

    ''' <summary>
    ''' Gate-state table of Trace_Fwd1: (state, primitive 1..10, column). Column 0 is the next state,
    ''' column 1 the Gate_count slot a part adds to, columns 2 and 3 the slots it takes from. Slots
    ''' 4 to 9 are the gate primitives, so Perform_TF_Major_Loop_checks can tell a loop made only of
    ''' AND, only of OR or only of NAND/NOR gates, or one holding an XOR/XNOR; buffers and
    ''' inverters add to slot 1, which is outside Composite_Gate_count, and a flip-flop reached
    ''' through a non-data pin adds to slot 10, which no reject test reads. The code gives no
    ''' basis for more states or for the "data pin" and "inverting part" deltas, so there is one
    ''' state and those columns name slot 1, where they reject nothing.
    ''' </summary>
    Friend Gate_S_M_array1(,,) As Integer = Fill_Gate_S_M_array1()
    ''' <summary>
    ''' Slot counted for an illegal gate sequence, by (state, primitive). The code names no illegal
    ''' sequence, so every entry is slot 1, which rejects nothing.
    ''' </summary>
    Friend TF_Illegal_Sequence_array(,) As Integer = {{1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1}, _
                                                      {1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1}}

    Private Function Fill_Gate_S_M_array1() As Integer(,,)
        Dim a(1, 10, 3) As Integer
        For state As Integer = 0 To 1
            For prim As Integer = 0 To 10
                a(state, prim, 0) = 1
                If prim >= e_h.Logic_Primitive_type.and_gate And prim <= e_h.Logic_Primitive_type.xnor_gate Or prim = 10 Then
                    a(state, prim, 1) = prim
                Else
                    a(state, prim, 1) = 1
                End If
                a(state, prim, 2) = 1
                a(state, prim, 3) = 1
            Next
        Next
        Return a
    End Function
End Module
