Option Strict Off
Option Explicit On

Partial Module SYN_Ckt_plot
    '************ Load Map Field (one Part Symbol) for Plot *******
    ''' <summary>
    ''' Places one part's symbol and wires into the map that Plot_Circuit prints. Returns where
    ''' its inputs start for Place_Part: 1 when input k is on line k-1 of the part (gates), 2 when
    ''' it is on line k (flip-flops and the other pin symbols).
    ''' </summary>
    Private Function Load_Map_with_Part(ByRef spec As SpecRecord, ByVal Map_line_length As Integer, ByRef Print_Map_array() As String, ByRef map_field_num As Integer, ByRef first_line_min As Integer, ByRef part_num As Integer, ByRef Boolean_expression() As String, ByRef Boolean_part_plot_order() As Integer, ByRef Boolean_part_plot_order_count As Integer, ByRef Boolean_Trace_Back_Part_in_Progress() As Boolean, ByRef first_line_min_sav As Integer, ByRef Map_field() As MapRecord, ByRef Map_load_order_of_Parts_list() As Integer, ByRef Netlist_name() As String, ByRef Part_used_count As Integer, ByRef perm_number_cp() As Integer, ByRef Print_map_Line_is_active() As Boolean) As Integer
        '*
        '* Gates are a box with the name in the middle, one input per line from the top border
        '* down (1 input: middle line, 2 inputs: top and bottom border). Flip-flops, oscillators,
        '* memories and MSI blocks use their whole symbol, input k beside pin line k. The input
        '* net names are right aligned before the Align_col of the field, the part number follows
        '* the symbol on its output line.
        '*
        Dim increm As Integer
        Dim prim As Integer
        Dim part_loc As Integer
        Dim sym_height As Integer
        Dim sym_width As Integer
        Dim in_count As Integer
        Dim in_row As Integer
        Dim out_row As Integer
        Dim col As Integer
        Dim src As Integer
        Dim term As String
        Dim op As String
        Dim expr As String
        Dim is_gate As Boolean
        Dim is_MSI As Boolean
        Dim in_label() As String
        Dim row_text() As String

        Part_used_count = Part_used_count + 1
        Map_load_order_of_Parts_list(part_num) = Part_used_count
        part_loc = Map_field(map_field_num).Next_Line

        With spec
            is_MSI = Not .Parts_list(part_num).MSI_Name = ""
            is_gate = (.Parts_list(part_num).Logic_class = e_h.Logic_class_type.logic_gate) And Not is_MSI
            If is_gate Then sort_input_signals(spec, part_num, Map_load_order_of_Parts_list, perm_number_cp)
            If is_MSI Then
                prim = .Parts_list(part_num).MSI_Primitive
            Else
                prim = .Parts_list(part_num).Primitive
            End If
            sym_height = CInt(Val(Symbol(prim, 0)))
            sym_width = Len(Symbol(prim, 2))

            '*** Input net names: the MSI block shows its own netlist, a primitive its sources
            If is_MSI Then
                Dim nl() As String = Split_String_to_Array(Replace(.Parts_list(part_num).MSI_Input_nl, ",", " "))
                in_count = 0
                ReDim in_label(UBound(nl) + 1)
                For increm = 0 To UBound(nl)
                    ' Stored net numbers: 1..3 the constants, then the inputs, then the parts.
                    term = Trim(nl(increm))
                    If IsNumeric(term) Then
                        in_count = in_count + 1
                        If CInt(term) <= .xstimLast Then
                            in_label(in_count) = Netlist_name(CInt(term))
                        Else
                            in_label(in_count) = CStr(CInt(term) - 3)
                        End If
                    End If
                Next
            Else
                in_count = .Parts_list(part_num).Input_count
                ReDim in_label(in_count)
                For increm = 1 To in_count
                    in_label(increm) = Netlist_name(perm_number_cp(.Source(.xstimLast + part_num).First_input_col + increm - 1))
                Next
            End If

            '*** Symbol lines
            If is_gate Then
                sym_height = Maximize(in_count, 3)
                ReDim row_text(sym_height - 1)
                For increm = 0 To sym_height - 1
                    row_text(increm) = VE & Space(sym_width - 2) & VE
                Next
                row_text(0) = Symbol(prim, 1)
                out_row = (sym_height - 1) \ 2
                row_text(out_row) = Symbol(prim, 2)
                row_text(sym_height - 1) = Symbol(prim, 3)
            Else
                ReDim row_text(sym_height - 1)
                For increm = 0 To sym_height - 1
                    row_text(increm) = Symbol(prim, increm + 1)
                Next
                out_row = 1
            End If

            For increm = 0 To sym_height - 1
                Load_Map_Text(Print_Map_array, Print_map_Line_is_active, Map_field(map_field_num), part_loc + increm, _
                              Map_field(map_field_num).Align_col, row_text(increm))
            Next
            '*** The part number beside the output line(s)
            If is_MSI Then
                Dim Array_parser() As String = Split_String_to_Array(Replace(MSI_model_netlist(.Parts_list(part_num).MSI_Primitive), ",", " "))
                Dim output_count As Integer = .Parts_list(part_num).MSI_Output_count
                Dim subpart_1 As Integer = part_num - .Parts_list(part_num).SubPartID + 1
                For increm = 1 To output_count
                    src = subpart_1 + CInt(Array_parser(UBound(Array_parser) - output_count + increm)) - 1
                    Load_Map_Text(Print_Map_array, Print_map_Line_is_active, Map_field(map_field_num), part_loc + increm, _
                                  Map_field(map_field_num).Align_col + sym_width, CStr(.xstimLast + src - 3))
                Next
            Else
                Load_Map_Text(Print_Map_array, Print_map_Line_is_active, Map_field(map_field_num), part_loc + out_row, _
                              Map_field(map_field_num).Align_col + sym_width, CStr(.xstimLast + part_num - 3))
            End If
            '*** Input wires
            For increm = 1 To in_count
                If is_gate Then
                    If in_count = 1 Then
                        in_row = 1
                    ElseIf in_count = 2 Then
                        in_row = 2 * (increm - 1)
                    Else
                        in_row = increm - 1
                    End If
                Else
                    in_row = increm
                End If
                col = Map_field(map_field_num).Align_col - 1 - Len(in_label(increm))
                If col >= 1 Then
                    Load_Map_Text(Print_Map_array, Print_map_Line_is_active, Map_field(map_field_num), part_loc + in_row, _
                                  col, in_label(increm) & HO)
                End If
            Next
            Map_field(map_field_num).First_col = Map_field(map_field_num).First_col_min
            Map_field(map_field_num).Last_col = Map_field(map_field_num).Last_col_max
            If is_gate And in_count >= 3 Then sym_height = sym_height + 1
            Map_field(map_field_num).Next_Line = part_loc + sym_height

            '*** Boolean expression of the part; inputs from parts are "//n" marks for Substitute_Boolean
            Boolean_part_plot_order_count = Boolean_part_plot_order_count + 1
            Boolean_part_plot_order(Boolean_part_plot_order_count) = .Xstim_count + part_num
            expr = ""
            If Not is_MSI Then
                op = ", "
                If is_gate Then
                    Select Case prim
                        Case e_h.Logic_Primitive_type.xnor_gate
                            op = Bool_Op_Name(spec, "xor")
                        Case Else
                            op = Bool_Op_Name(spec, Logic_Primitive_type_image(prim))
                    End Select
                End If
                For increm = 1 To in_count
                    src = perm_number_cp(.Source(.xstimLast + part_num).First_input_col + increm - 1)
                    If src > .xstimLast AndAlso src - .xstimLast <> part_num AndAlso _
                        Not Boolean_Trace_Back_Part_in_Progress(.Xstim_count + src - .xstimLast) Then
                        term = "//" & CStr(.Xstim_count + src - .xstimLast)
                    Else
                        term = Netlist_name(src)
                    End If
                    If increm > 1 Then expr = expr & op
                    expr = expr & term
                Next
                If Not is_gate Then
                    expr = .Parts_list(part_num).Name_ & "(" & expr & ")"
                ElseIf prim = e_h.Logic_Primitive_type.inv Then
                    expr = Bool_Op_Name(spec, "inv") & expr
                ElseIf prim = e_h.Logic_Primitive_type.nand_gate Or prim = e_h.Logic_Primitive_type.nor_gate Or _
                       prim = e_h.Logic_Primitive_type.xnor_gate Then
                    expr = Bool_Op_Name(spec, "inv") & "(" & expr & ")"
                ElseIf in_count > 1 Then
                    expr = "(" & expr & ")"
                End If
            End If
            Boolean_expression(.Xstim_count + part_num) = expr
        End With
        If is_gate Then
            Load_Map_with_Part = 1
        Else
            Load_Map_with_Part = 2
        End If
    End Function
    '************ Write a text into one map line of a field *******
    Private Sub Load_Map_Text(ByRef Print_Map_array() As String, ByRef Print_map_Line_is_active() As Boolean, ByRef field As MapRecord, ByVal mapline As Integer, ByVal first_col As Integer, ByVal text As String)
        ' Lines past the map (never printed) are left alone.
        If mapline < 1 Or mapline >= UBound(Print_Map_array) Then Exit Sub
        If first_col + Len(text) - 1 > Len(Print_Map_array(mapline)) Then Exit Sub
        Fill_string(Print_Map_array(mapline), first_col, first_col + Len(text) - 1, text, False, "")
        Print_map_Line_is_active(mapline) = True
        field.First_col_min = Minimize(field.First_col_min, first_col)
        field.Last_col_max = Maximize(field.Last_col_max, first_col + Len(text) - 1)
    End Sub
End Module
