Option Strict Off
Option Explicit On
''' <summary>
''' The filters run on each candidate source of Visit_circuit. Next_Number_OK is the main one: it
''' samples the Esc key, ends the search once Fall_thru_and_Terminate is set, and refuses a
''' candidate that closes an illegal feedback loop, makes an expander gate redundant or unsorted,
''' or closes a gate loop that Trace_Fwd1 rejects.
''' </summary>
Module SYN_Vis_ok1
    Friend Function Next_Number_OK(ByRef spec As SpecRecord, ByRef QPC1 As Long) As Boolean
        Dim sink_part As Integer

        Visit_circuit_Count = Visit_circuit_Count + 1
        ESC_key_sample_counter = ESC_key_sample_counter + 1
        If ESC_key_sample_counter >= ESC_key_sample_rate Then Check_if_ESC_key(spec, QPC1)
        If spec.Fall_thru_and_Terminate Then Return False
        ' One working circuit per parts list unless equivalent or all solutions are asked for.
        If Circuit_solutions_count > SYN_Main.Parts_list_solutions_start And Not (spec.Solution_EQUIV_SW Or spec.Solution_ALL_SW) Then Return False

        If Circuit_has_an_ILLEGAL_Feedback_loop(spec) Then Return False

        If Expander_ckt_is_possible(Input_pin(Next_column).Primitive) Then
            If Expansion_gate_has_redundant_term(spec) Then Return False
            If Expansion_gate_inputs_NOT_sorted(spec) Then Return False
        End If

        ' A new loop can only pass through the part whose pin is being filled, and only when the
        ' candidate is a part; trace forward from that part back to its pin.
        sink_part = Input_pin(Next_column).Output_number
        If Next_number >= spec.partFirst And sink_part >= spec.partFirst And sink_part <= spec.partLast Then
            For i As Integer = 0 To UBound(Gate_count)
                Gate_count(i) = 0
            Next
            ' Slot 11 marks a loop as an allowed latch (see Perform_TF_Major_Loop_checks).
            If spec.Gate_Latches_allowed_SW Then Gate_count(11) = 1
            Composite_Gate_count = 0
            Composite_Gate_state = 1
            Inverting_part_count_odd = False
            FF_data_pin_found = False
            Total_parts_traced = 0
            Dff_and_dffc_count = 0
            Trace_fwd_rejects_Next_number = False
            Trace_Fwd1(spec, sink_part)
            If Trace_fwd_rejects_Next_number Then Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Identical parts in a row (Duplicate_part FIRST .. LAST) are interchangeable. Once a part's
    ''' last pin is filled, the part is refused when its inputs, compared pin by pin, are below
    ''' those of the part before it, but only where the search also tries the two parts swapped:
    ''' with the two parts' numbers exchanged, each part's sources stand in the other part's lists
    ''' and the swapped order is not itself refused. Where the lists don't let it tell, nothing is
    ''' refused, so that no circuit that the lists allow is lost. True refuses the candidate.
    ''' </summary>
    Friend Function Duplicate_part(ByRef spec As SpecRecord) As Boolean
        Dim width, first_col, col, p_key, q_key, order, swapped_order As Integer
        width = Input_pin(Next_column).Input_count
        first_col = Input_pin(Next_column).First_input_col
        If first_col - width < 1 Or Input_pin(Next_column).Position < width Then Return False
        Dup_p_out = Input_pin(first_col - width).Output_number
        Dup_q_out = Input_pin(first_col).Output_number
        For col = first_col To Next_column
            p_key = Perm_number_sort(col - width)
            q_key = If(col = Next_column, Next_number_sort, Perm_number_sort(col))
            ' The first pin that differs decides, in this order and in the swapped one.
            If order = 0 Then order = Math.Sign(q_key - p_key)
            If order > 0 Then Return False
            If swapped_order = 0 Then swapped_order = Math.Sign(Swapped_key(p_key) - Swapped_key(q_key))
            If Not In_SSL_list(col - width, If(col = Next_column, Next_number_dupt, spec.Perm_number_dupt(col)), q_key) Or
               Not In_SSL_list(col, spec.Perm_number_dupt(col - width), p_key) Then Return False
        Next
        Return order < 0 And swapped_order >= 0
    End Function

    ' The two identical parts that Duplicate_part compares.
    Private Dup_p_out, Dup_q_out As Integer

    Private Function Swapped_key(ByVal key As Integer) As Integer
        If key = Dup_p_out Then Return Dup_q_out
        If key = Dup_q_out Then Return Dup_p_out
        Return key
    End Function

    ''' <summary>
    ''' True when the column's list holds the source of this dupt code and sort key with the two
    ''' parts' numbers exchanged (a dupt code grows by 2 a source number).
    ''' </summary>
    Private Function In_SSL_list(ByVal col As Integer, ByVal dupt As Integer, ByVal key As Integer) As Boolean
        dupt = dupt + 2 * (Swapped_key(key) - key)
        For i As Integer = 1 To SSL_Src_count_max
            If SSL_base_list(col, i) = 0 Then Exit For
            If SSL_dupt_list(col, i) = dupt Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' A flip-flop clock held at a constant never clocks; its inactive state is taken as L, so H
    ''' on the clock pin is refused when L is also a candidate for that pin. True means illegal.
    ''' </summary>
    Friend Function Illegal_Clock_inactive_State(ByRef spec As SpecRecord) As Boolean
        If Input_pin(Next_column).Pin_name <> e_h.pn_k Then Return False
        For i As Integer = 1 To UBound(SSL_base_list, 2)
            If SSL_base_list(Next_column, i) = 0 Then Exit For
            If SSL_base_list(Next_column, i) = 1 Then Return True
        Next
        Return False
    End Function
End Module
