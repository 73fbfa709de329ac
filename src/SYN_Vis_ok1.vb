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
    ''' Identical parts in a row (Duplicate_part FIRST .. LAST) are interchangeable, so only the
    ''' order in which a part's inputs, compared pin by pin, are not below those of the part before
    ''' it is tried. True refuses the candidate.
    ''' </summary>
    Friend Function Duplicate_part(ByRef spec As SpecRecord) As Boolean
        Dim width, col As Integer
        width = Input_pin(Next_column).Input_count
        If Input_pin(Next_column).First_input_col - width < 1 Then Return False
        For col = Input_pin(Next_column).First_input_col To Next_column - 1
            ' An earlier pin already differs, so the order of the two parts is settled.
            If Perm_number_sort(col) <> Perm_number_sort(col - width) Then Return False
        Next
        Return Next_number_sort < Perm_number_sort(Next_column - width)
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
