Imports SSolver.SYN_Globals_h

Module SYN_Pts_lmt
    ''' <summary>
    ''' Counts flip-flop inputs that are synthesized rather than fed by parts: one for each
    ''' flip-flop whose input count i has FF_sync_SW(i) set, plus extras when the output is
    ''' synchronous. With dff_ic_min at 2, a synchronous output adds 1, or 2 when FF_sync_SW(2) is
    ''' off.
    ''' </summary>
    Private Function dff_snk_count_correction(ByRef spec As SpecRecord_h.SpecRecord) As Int32
        'These Sinks are Synthetically generated with their Signal values
        Dim dff_snk_count_corr As Int32 = 0
        Dim i As Int32

        For i = 2 To UBound(spec.FF_sync_SW)
            If spec.FF_sync_SW(i) Then
                dff_snk_count_corr += spec.dff_count(i)
            End If
        Next i
        If Not spec.FF_sync_SW(dff_ic_min) And spec.OUT_Synchronous_SW Then dff_snk_count_corr += 1 '2nd D-input through OR-gate
        If spec.OUT_Synchronous_SW Then dff_snk_count_corr += 1 + (dff_ic_min - 2) 'for G1 and G2

        Return dff_snk_count_corr
    End Function

    ''' <summary>
    ''' Gives the input ports of the 2- to 4-input flip-flops, less the synthesized ones. Two
    ''' 2-input flip-flops and one 3-input flip-flop give 7 before the correction.
    ''' </summary>
    Private Function dff_sink_count(ByRef spec As SpecRecord_h.SpecRecord) As Int32
        Dim dff_cnt As Int32 = 0
        Dim i As Int32

        For i = 2 To 4
            dff_cnt += i * spec.dff_count(i)
        Next i
        dff_cnt -= dff_snk_count_correction(spec)

        Return dff_cnt
    End Function

    ''' <summary>
    ''' Sums OR-gate (primitive 5) input ports, but a gate wider than Or_inputs_needed_Max counts
    ''' only that many. With a limit of 3, one 4-input and two 2-input OR gates give 3 + 4 = 7.
    ''' </summary>
    Private Function or_sink_count(ByRef spec As SpecRecord_h.SpecRecord) As Int32
        Dim or_cnt As Int32 = 0
        Dim i As Int32

        For i = 1 To 10
            If i <= Or_inputs_needed_Max Then
                or_cnt += i * spec.Parts_List_Primitive_count(5, i)
            Else
                or_cnt += Or_inputs_needed_Max * spec.Parts_List_Primitive_count(5, i)
            End If
        Next i
        Return or_cnt
    End Function

    Friend Function Too_Many_AND_OR_gates(ByRef spec As SpecRecord_h.SpecRecord) As Boolean
        Dim i As Int32

        ' The table lookups run only inside the table bounds of 11 term variables and 7 inverters;
        ' past those bounds only the port-count checks below apply.
        If And_Or_ALL_ckt Then
            If And_term_variable_count <= 11 And Inverter_count_totl <= 7 Then
                If And_Or_Singleton Then
                    If Full_capacity_AND_gate_count > And_gate_MAX_Singleton_Pts(And_term_variable_count, Inverter_count_totl) Then Return True
                Else
                    If Full_capacity_AND_gate_count > And_gate_MAX_Multiple_Pts(And_term_variable_count, Inverter_count_totl) Then Return True
                End If
            End If
            If And_Inputs_needed_Max < 2 And spec.Parts_List_Primitive_count(4, 0) > 0 Then Return True
            If And_term_variable_count < 2 And spec.Parts_List_Primitive_count(5, 0) > 0 Then Return True
            ' Each full-capacity AND gate needs a sink among the OR inputs, the flip-flop inputs
            ' or the one extra sink. Full-capacity OR gates are limited to the flip-flop inputs
            ' plus that one extra sink.
            If Full_capacity_AND_gate_count > or_sink_count(spec) + dff_sink_count(spec) + 1 Then Return True
            If Full_capacity_OR_gate_count > dff_sink_count(spec) + 1 Then Return True
        End If

        'limit the total number of ports based on whether there are any OR gates
        Dim and_cnt_sub As Int32 = 0
        Dim or__cnt_sub As Int32 = 0
        Dim lower_or_inputs_min As Int32 = 2
        Dim lower_and_inputs_min As Int32 = 999
        Dim or_idx As Int32

        ' lower_and_inputs_min ends as the narrowest OR gate, or as 2 when there are no OR gates.
        ' lower_or_inputs_min ends as the widest AND gate, and never below 2.
        If And_Or_Singleton Then
            If spec.Parts_List_Primitive_count(5, 0) = 0 Then lower_and_inputs_min = 2

            For i = 1 To spec.Part_count_totl
                If spec.Parts_list(i).Primitive = 4 Then
                    and_cnt_sub += spec.Parts_list(i).Input_count
                    If spec.Parts_list(i).Input_count > lower_or_inputs_min Then lower_or_inputs_min = spec.Parts_list(i).Input_count
                ElseIf spec.Parts_list(i).Primitive = 5 Then
                    or__cnt_sub += spec.Parts_list(i).Input_count
                    If spec.Parts_list(i).Input_count < lower_and_inputs_min Then lower_and_inputs_min = spec.Parts_list(i).Input_count
                End If
            Next i

            ' or_idx is the OR input ports minus the OR gate count, plus one. Two 2-input OR gates
            ' give 4 - 2 + 1 = 3, and no OR gates give 1.
            or_idx = or__cnt_sub - spec.Parts_List_Primitive_count(5, 0) + 1
            If Full_capacity_AND_gate_count > Smaller_of(or_idx, Or_inputs_needed_Max) Then Return True
            ' When the count equals the limit exactly, the list is rejected if it holds any AND
            ' gate besides the full-capacity ones.
            If Full_capacity_AND_gate_count = Smaller_of(or_idx, Or_inputs_needed_Max) And spec.Parts_List_Primitive_count(4, 0) > Full_capacity_AND_gate_count Then Return True
            If and_cnt_sub - spec.Parts_List_Primitive_count(4, 0) + or_idx > (And_term_variable_count + lower_or_inputs_min - 2) * or_idx Then Return True
            If or_idx > Or_inputs_needed_Max + lower_and_inputs_min - 2 Then Return True
        End If

        Return False
    End Function

    Friend Function Too_many_inverters(ByRef spec As SpecRecord_h.SpecRecord) As Boolean
        Dim inverters_available As Int32
        ' Reads Inverter_count_totl, so Count_sources_and_sinks_2 must run first. It also stores
        ' the smaller of the available count and the sink limit in Inverters_needed_totl as a side
        ' effect.
        If And_Or_ALL_ckt Then
            inverters_available = And_term_variable_count
        Else
            inverters_available = spec.Xstim_count_wo_clks + spec.Part_count_totl - spec.Parts_List_Primitive_count(3, 0) - Out_ded_OUT_sync_correction
        End If
        ' Sinks left after subtracting one input for each inverter and the synthesized flip-flop
        ' inputs.
        Dim snk_limit As Int32 = spec.Snk_count_totl - spec.Parts_List_Primitive_count(3, 0) - dff_snk_count_correction(spec)
        If inverters_available < snk_limit Then
            Inverters_needed_totl = inverters_available
        Else
            Inverters_needed_totl = snk_limit
        End If
        If Inverter_count_totl > Inverters_needed_totl Then
            Return True
        End If
        Return False
    End Function

End Module
