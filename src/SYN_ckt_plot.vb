Option Strict Off
Option Explicit On

Partial Module SYN_Ckt_plot
    '****************************************************************************************
    '     module:    SYN_ckt_plot.bas
    ' Project:      SYNAPSE (1989-2009)
    '
    ' ************************************************************************
    '   created/revised:
    '                       10/09/90
    '                       OCT-20-1994
    '                       APR-08-1999    Release 4.6
    '                       JUN-12-1999    Release 4.7
    '                       SEP-16-1999    Version 5.0
    '                       FEB-24-2000    Version 5.1.0
    '                       JUL-20-2000    Version 5.2.0
    '                       OCT-01-2002    5.3.8
    '                       DEC-01-2003    5.3.9
    ' *************************************************************************
    '****************************
    Private Space_between_Fields As String
    Friend Const Symbol_width_max_MSI As Integer = 35 'Needed for Main Macro Symbol design
    '************************************************************************
    Private Const RightJustify As Boolean = True ' used by Fill_String
    Friend Const Output_connector As String = " >> "
    '*****************************************************
    'Subroutines

    '************ Check for Output Signal Glitches *******
    Private Sub Check_for_Output_glitches(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef perm_number_cp() As Integer)
        ' Reports at most one output message. Nothing is printed unless the circuit works or the
        ' rerun flag is set. The scan covers time tics 1 to Out_vector_length of the first
        ' output-connection source only. An empty vector prints nothing.
        Dim increm As Integer
        'check for glitches
        If (spec.Circuit_works = True) Or (spec.NETLIST_Section_SIM_or_SYN_rerun = True) Then
            With spec
                For increm = 1 To .Out_vector_length
                    ' Oscillation is tested inside the loop but exits on the first tic. It
                    ' therefore outranks any glitch and is printed once, never together with a
                    ' glitch line.
                    If (.Circuit_Oscillates) Then
                        sy_put_line_mgr(buff, " ** This circuit's output Oscillates (~)")
                        Exit For
                    End If
                    ' A tic counts as a glitch when the net changed two or more times in it. The
                    ' first such tic is reported, and later tics are not examined.
                    If (.Src_glit(.Output_conn_input_numbers(0), increm).Change_count >= 2) Then
                        Dim temp_glit As Integer = .Src_glit(.Output_conn_input_numbers(0), increm).Change_count
                        sy_put_mgr(buff, " ** This circuit's output GLITCHES ")
                        ' Exactly two changes names the transient value through Glitch_char. Three
                        ' or more print the count instead, e.g. a count of 3 at tic 5 gives "(3
                        ' transitions) @ time tic #5".
                        If (temp_glit = 2) Then
                            sy_put_mgr(buff, "to a '" & .Src_glit(.Output_conn_input_numbers(0), increm).Glitch_char & "' ")
                        Else
                            sy_put_mgr(buff, "(" & temp_glit & " transitions) ")
                        End If
                        sy_put_line_mgr(buff, "@ time tic #" & increm)
                        Exit For
                    End If
                Next
            End With
        End If
    End Sub
    '********************** Calculate Netlist_names and Numbers ****************************************
    Private Sub Calculate_Netlist_names_and_Numbers(ByRef spec As SpecRecord, ByRef Map_load_order_of_Parts_list() As Integer, ByRef Netlist_name() As String, ByRef perm_number_cp() As Integer)
        'Figure out the Source and Sink netlist names
        Dim increm As Integer
        ' Slots 1 to 3 hold the constant net names set by Plot_Circuit, so source naming starts at
        ' 4. Without the rerun/filter flag, each name is fetched through Xstim_sort_order rather
        ' than by direct index.
        With spec
            For increm = 4 To .xstimLast
                If .NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist = False Then
                    Netlist_name(increm) = .Source(Xstim_sort_order(increm)).Name_
                Else
                    Netlist_name(increm) = .Source(increm).Name_
                End If
            Next
            '
            For increm = 1 To .Part_count_totl
                ' A part's net sits at index xstimLast + part number. Only when the output
                ' connection has exactly one input and it is this part does the net take the
                ' output signal's name.
                If ((.Output_conn_input_count = 1) And (.xstimLast + increm = .Output_conn_input_numbers(0))) Then
                    If (.app = apptool.SYN) Then
                        Netlist_name(.xstimLast + increm) = .Source(spec.OUT_sig).Name_
                    Else
                        Netlist_name(.xstimLast + increm) = .Output_conn_name
                    End If
                Else
                    ' Every other part net is named by its index less the three constant slots.
                    ' For example, with xstimLast = 6, part 2 sits at index 8 and is named "5".
                    Netlist_name(.xstimLast + increm) = CStr(.xstimLast + increm - 3)
                End If
            Next
        End With
    End Sub
    '*********************   Maximize/Minimize **************************
    Friend Function Maximize(ByRef target As Integer, ByRef Source As Integer) As Integer
        ' Returns the larger value, or target on a tie. Neither argument is changed, although both
        ' are ByRef.
        If (Source > target) Then
            Maximize = Source
        Else
            Maximize = target
        End If
    End Function
    ''' <summary>
    ''' Returns the smaller value, or A on a tie.
    ''' </summary>
    Friend Function Minimize(ByRef A As Integer, ByRef B As Integer) As Integer
        If (B < A) Then
            Minimize = B
        Else
            Minimize = A
        End If
    End Function

    '************ Load Map Fields (Output Sig) for Plot *******
    Private Sub Load_Map_with_Output_Signal(ByRef spec As SpecRecord, ByVal map_field_num As Integer, ByVal Map_line_length As Integer, ByRef Print_Map_array() As String, ByRef Boolean_expression() As String, ByRef Map_field() As MapRecord, ByRef Netlist_name() As String, ByRef perm_number_cp() As Integer, ByRef Print_map_Line_is_active() As Boolean)
        '*
        '*Load the Map Field Column Array for the Part Symbol ( Single input is even length and has it's own row like an output
        '* the inputs are always aligned toward the beginning of their field
        '* Map_field.First_col - the starting column of the field and the
        '* Map_field.lust_col - the end of the field
        '* Map_field.Align_col - the column that the signal lines meet the
        '*                       symbol triangle. The map symbol design emphasizes
        '*                       this here.
        '*
        Dim Max_netname_length_inputs As Integer
        ' The first loop below measures the longest name among the output connection's inputs. The
        ' second loop writes each input onto its own map line in the output field, right-aligned
        ' to that length.
        Dim increm As Integer
        Dim temp1 As String
        Dim mapline As Integer
        Dim start_col As Integer
        '
        Dim templength As Integer
        Dim additional_space As String
        Dim Out_sig_name As String
        '
        mapline = 0
        Out_sig_name = ""
        additional_space = ""
        Max_netname_length_inputs = 0
        With spec
            ' Source inputs are measured by their Netlist_name, and part inputs by the digit count
            ' of index - 3. For example, index 9 gives "6", length 1.
            For increm = 0 To .Output_conn_input_count - 1
                If .Output_conn_input_numbers(increm) <= .xstimLast Then
                    If (.NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist = False) Then
                        templength = Len(Netlist_name(Xstim_sort_order(.Output_conn_input_numbers(increm))))
                    Else
                        templength = Len(Netlist_name(.Output_conn_input_numbers(increm)))
                    End If
                    Max_netname_length_inputs = Maximize(Max_netname_length_inputs, templength)
                Else
                    templength = Len(CStr(.Output_conn_input_numbers(increm) - 3))
                    Max_netname_length_inputs = Maximize(Max_netname_length_inputs, templength)
                End If
            Next
            '
            For increm = 0 To .Output_conn_input_count - 1
                start_col = .Output_conn_input_numbers(increm)
                ' The SYN tool names the output from the OUT_sig source; other tools use
                ' Output_conn_name.
                If (.app = apptool.SYN) Then
                    Out_sig_name = .Source(.OUT_sig).Name_
                Else
                    Out_sig_name = .Output_conn_name
                End If
                ' The " >> name" tail is attached only to the first input (increm = 0). The
                ' field's Last_col below reserves its length.
                additional_space = Output_connector & Out_sig_name
                ' A source input advances one map line per input. Its index is remapped through
                ' Xstim_sort_order unless the rerun/filter flag is set.
                If start_col <= spec.xstimLast Then
                    If (.NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist = False) Then
                        start_col = Xstim_sort_order(start_col)
                    End If
                    mapline = mapline + 1
                    Print_map_Line_is_active(mapline) = True
                    If (increm = 0) Then
                        temp1 = Netlist_name(start_col) & additional_space
                    Else
                        temp1 = Netlist_name(start_col)
                    End If
                    templength = Len(Netlist_name(start_col))
                    ' Holds a complete "out = name" assignment for a direct source connection.
                    ' Each input overwrites it, so the last input's name remains.
                    Boolean_expression(0) = Out_sig_name & " = " & Netlist_name(start_col)
                Else
                    ' array_ptr is the Parts_list index, found by removing the source count from
                    ' the net index.
                    Dim array_ptr As Integer = start_col - .xstimLast

                    ' A lone MSI sub-part output is placed on the line given by its position among
                    ' the MSI model's outputs. The model netlist is split on spaces and commas,
                    ' and its last output_count tokens are the output sub-part IDs.
                    If (.Output_conn_input_count = 1 And Not .Parts_list(array_ptr).MSI_Name = "") Then
                        Dim part_num_in_MSI As Integer = 0
                        Dim Constant_len As String = MSI_model_netlist(.Parts_list(array_ptr).MSI_Primitive)
                        Constant_len = Replace(Constant_len, ",", " ")
                        Dim Array_parser() As String = Split_String_to_Array(Constant_len)
                        Dim output_count As Integer = .Parts_list(array_ptr).MSI_Output_count
                        Dim temp_array(output_count - 1) As String
                        Dim mcnt As Integer
                        For mcnt = 0 To output_count - 1
                            ' Example: with 6 tokens (UBound 5) and output_count 2, tokens 4 and 5
                            ' are taken. A SubPartID matching token 5 gives part_num_in_MSI = 2
                            ' and mapline = 3. If no token matches, mapline stays 1.
                            temp_array(mcnt) = Array_parser(mcnt + UBound(Array_parser) - output_count + 1)
                        Next
                        For mcnt = 0 To output_count - 1
                            If temp_array(mcnt) = CStr(.Parts_list(array_ptr).SubPartID) Then
                                part_num_in_MSI = mcnt + 1
                                Exit For
                            End If
                        Next
                        mapline = 1 + part_num_in_MSI
                    Else
                        ' The first part input skips a line (mapline + 2), and later inputs step
                        ' by one.
                        If (increm = 0) Then
                            mapline = mapline + 2
                        Else
                            mapline = mapline + 1
                        End If
                    End If
                    Print_map_Line_is_active(mapline) = True
                    If (increm = 0) Then
                        ' Labels the part by its index - 3, the same numbering
                        ' Calculate_Netlist_names_and_Numbers gives part nets.
                        temp1 = CStr(start_col - 3) & additional_space
                    Else
                        temp1 = CStr(start_col - 3)
                    End If
                    templength = Len(CStr(start_col - 3))
                    '*** Show the Boolean output eq line if there are no Boolean parts
                    Boolean_expression(0) = Out_sig_name & " = "
                End If

                '** Align the First_column after the longest netname
                Fill_string(Print_Map_array(mapline), _
                            Map_field(map_field_num).Align_col + Len(Space_between_Fields) + Max_netname_length_inputs - templength, _
                            Map_line_length, temp1, False, "")
            Next
            ' Labels are written from column Align_col + spacing + longest - own length, so all
            ' names end together. For example, Align 10, spacing 3, longest 4 and a 2-char name
            ' gives a start at 15, filling 15-16 like a 4-char name at 13-16.
            Map_field(map_field_num).First_col = Map_field(map_field_num).Align_col
            Map_field(map_field_num).Last_col = Map_field(map_field_num).Align_col + _
                                                Len(Space_between_Fields) + _
                                                Max_netname_length_inputs + _
                                                Len(additional_space)
        End With
    End Sub
    '************ Sort input signals by order of their appearance ******************
    Private Sub sort_input_signals(ByRef spec As SpecRecord, ByRef part_num As Integer, ByRef Map_load_order_of_Parts_list() As Integer, ByRef perm_number_cp() As Integer)
        '* input rank order of Source signals in routing
        Dim increm As Integer
        ' The part's inputs are the Input_count entries of perm_number_cp from Source(xstimLast +
        ' part_num).First_input_col. Two bubble-sort passes reorder them in place. A single-input
        ' part (max_ins = 0) is left unchanged.
        Dim increm2 As Integer
        Dim swap1 As Integer
        Dim swap2 As Integer
        Dim max_ins As Integer
        '
        max_ins = spec.Parts_list(part_num).Input_count - 1
        '
        For increm = 1 To max_ins
            For increm2 = 1 To max_ins
                swap1 = perm_number_cp(spec.Source(spec.xstimLast + part_num).First_input_col + increm2 - 1)
                swap2 = perm_number_cp(spec.Source(spec.xstimLast + part_num).First_input_col + increm2)
                If (swap1 > swap2) Then
                    perm_number_cp(spec.Source(spec.xstimLast + part_num).First_input_col + increm2 - 1) = swap2
                    perm_number_cp(spec.Source(spec.xstimLast + part_num).First_input_col + increm2) = swap1
                End If
            Next
        Next
        '
        For increm = 1 To max_ins
            For increm2 = 1 To max_ins
                swap1 = perm_number_cp(spec.Source(spec.xstimLast + part_num).First_input_col + increm2 - 1)
                swap2 = perm_number_cp(spec.Source(spec.xstimLast + part_num).First_input_col + increm2)
                ' Only a part in swap1 is considered. Because the first pass left the entries
                ' ascending, swap2 is then also a part, so both load-order lookups use a positive
                ' index.
                If ((swap1 > spec.xstimLast) AndAlso _
                    (((Map_load_order_of_Parts_list(swap2 - spec.xstimLast)) <> 0) AndAlso _
                    (((Map_load_order_of_Parts_list(swap1 - spec.xstimLast)) = 0) Or _
                    (((Map_load_order_of_Parts_list(swap1 - spec.xstimLast)) > (Map_load_order_of_Parts_list(swap2 - spec.xstimLast))))))) Then
                    perm_number_cp(spec.Source(spec.xstimLast + part_num).First_input_col + increm2 - 1) = swap2
                    perm_number_cp(spec.Source(spec.xstimLast + part_num).First_input_col + increm2) = swap1
                End If
            Next
        Next
    End Sub
    '************ Place II Symbols Before their Input Sources ***********************
    Private Sub Place_Part(ByRef spec As SpecRecord, ByVal Map_line_length As Integer, ByRef Print_Map_array() As String, ByRef src_num As Integer, ByRef map_field_num As Integer, ByRef first_line_min As Integer, ByRef Boolean_expression() As String, ByRef Boolean_part_plot_order() As Integer, ByRef Boolean_part_plot_order_count As Integer, ByRef Boolean_Trace_Back_Part_in_Progress() As Boolean, ByRef first_line_min_sav As Integer, ByRef Map_field() As MapRecord, ByRef Map_load_order_of_Parts_list() As Integer, ByRef Netlist_name() As String, ByRef Part_used_count As Integer, ByRef perm_number_cp() As Integer, ByRef Print_map_Line_is_active() As Boolean)
        '*
        '*Load the Map Field Column Array for the Part Symbol
        '* the inputs are always aligned toward the beginning of their filed
        '* Map_field.First_col - the starting column of the field and the
        '* Map_field.lust_col - the end of the field
        '* Map_field.Align_col - the column that the signal lines meet the
        '*                       symbol triangle.  In this case it is the
        '*                       the first column the beginning of the field.
        '*
        Dim increm As Integer
        ' Places one net's driving part and, recursively, the parts feeding its inputs, one map
        ' field further left at each level. Source nets (part_num <= 0) are not placed. A part
        ' whose load-order entry is already nonzero is skipped together with its inputs.
        Dim input_lines As Integer
        Dim part_num As Integer
        Dim part_loc As Integer
        part_loc = 1
        part_num = src_num - spec.xstimLast
        input_lines = 0
        If part_num > 0 Then
            If (Map_load_order_of_Parts_list(part_num) = 0) Then
                '***
                'Build the first line from the maximum of the next line and the current minimum (first_line_min)
                '
                Map_field(map_field_num).Next_Line = Maximize(Map_field(map_field_num).Next_Line, first_line_min)
                part_loc = Map_field(map_field_num).Next_Line
                '***
                Dim do_this_pass As Boolean = True
                ' When another sub-part of the same MSI block is already placed, this sub-part is
                ' marked 999999999. The mark makes it count as used, and its symbol is not drawn
                ' again. Its inputs are still traced below, with no line offset.
                If ((Not spec.Parts_list(part_num).MSI_Name = "") AndAlso _
                    (Part_used(spec, Map_load_order_of_Parts_list, part_num) = True)) Then
                    Map_load_order_of_Parts_list(part_num) = 999999999
                    do_this_pass = False
                    input_lines = 0
                End If
                If do_this_pass = True Then
                    'Load the part's name and it's number into the array
                    input_lines = Load_Map_with_Part(spec, Map_line_length, Print_Map_array, map_field_num, _
                                                     first_line_min, part_num, Boolean_expression, Boolean_part_plot_order, _
                                                     Boolean_part_plot_order_count, Boolean_Trace_Back_Part_in_Progress, _
                                                     first_line_min_sav, Map_field, Map_load_order_of_Parts_list, Netlist_name, _
                                                     Part_used_count, perm_number_cp, Print_map_Line_is_active)
                End If
                '***
                For increm = 1 To spec.Parts_list(part_num).Input_count
                    ' The in-progress flag is raised only while this part's inputs are being
                    ' traced and is cleared after each input.
                    Boolean_Trace_Back_Part_in_Progress(spec.Xstim_count + part_num) = True ' For Boolean Parts only
                    With spec
                        Place_Part(spec, Map_line_length, Print_Map_array, perm_number_cp(.Source(src_num).First_input_col - 1 + increm), _
                               map_field_num - 1, part_loc + input_lines + increm - 2, Boolean_expression, Boolean_part_plot_order, _
                               Boolean_part_plot_order_count, Boolean_Trace_Back_Part_in_Progress, first_line_min_sav, _
                               Map_field, Map_load_order_of_Parts_list, Netlist_name, Part_used_count, perm_number_cp, Print_map_Line_is_active)
                    End With
                    Boolean_Trace_Back_Part_in_Progress(spec.Xstim_count + part_num) = False
                Next
            End If
        End If
    End Sub
    '************************ Part Used ?? *********************
    Private Function Part_used(ByRef spec As SpecRecord, ByRef Map_load_order_of_Parts_list() As Integer, ByVal part_num As Integer) As Boolean
        'Figure Out if the part is used
        Dim subpt_cnt As Integer
        ' A plain part is used when its load-order entry is positive, which includes the 999999999
        ' mark.
        Dim j As Integer
        If spec.Parts_list(part_num).MSI_Name = "" Then
            Part_used = (Map_load_order_of_Parts_list(part_num) > 0)
        Else
            ' An MSI sub-part counts as used when any sub-part of its block is placed. The block
            ' starts at part_num - SubPartID + 1, with SubPartID counted from 1. For example, part
            ' 7 with SubPartID 3 and a total of 4 checks parts 5 to 8.
            Dim subpart_1 As Integer = part_num - spec.Parts_list(part_num).SubPartID + 1
            subpt_cnt = CInt(Part_param(spec.Parts_list(part_num).MSI_Name, "subpt_cnt_total"))
            Dim stop_num As Integer = subpart_1 + subpt_cnt - 1
            For j = subpart_1 To stop_num
                If (Map_load_order_of_Parts_list(j) > 0) Then
                    Part_used = True
                    Exit Function
                End If
            Next
            Part_used = False
        End If
    End Function
    '************ Load Map Fields (Part Symbols) for Plot *******
    Private Sub Load_Map_with_Part_Symbols(ByRef spec As SpecRecord, ByVal map_field_num As Integer, ByVal Map_line_length As Integer, ByRef Print_Map_array() As String, ByRef Boolean_expression() As String, ByRef Boolean_part_plot_order() As Integer, ByRef Boolean_part_plot_order_count As Integer, ByRef Boolean_Trace_Back_Part_in_Progress() As Boolean, ByRef first_line_min_sav As Integer, ByRef Map_field() As MapRecord, ByRef Map_load_order_of_Parts_list() As Integer, ByRef Netlist_name() As String, ByRef parts_not_used_list As String, ByRef Part_used_count As Integer, ByRef perm_number_cp() As Integer, ByRef Print_map_Line_is_active() As Boolean)
        '*
        '*Load the Map Field Column Array for the Part Symbol ( Single input is even length and has it's own row like an output
        '* the inputs are always aligned toward the beginning of their field
        '* Map_field.First_col - the starting column of the field and the
        '* Map_field.lust_col - the end of the field
        '* Map_field.Align_col - the column that the signal lines meet the
        '*                       symbol triangle. The map symbol design emphasizes
        '*                       this here.
        '*
        Dim increm As Integer
        ' Tracing starts from the output connection so connected logic is placed first. The parts
        ' still unplaced are then listed in parts_not_used_list and placed from line
        ' first_line_min_sav.
        Dim part_name As String
        Dim part_num As String
        Dim temp_part_name As String
        '*** Load the Output Sigs First !!! followed by the stuff trace back
        With spec
            For increm = 0 To .Output_conn_input_count - 1
                Place_Part(spec, Map_line_length, Print_Map_array, .Output_conn_input_numbers(increm), _
                           map_field_num - 1, 1, Boolean_expression, Boolean_part_plot_order, Boolean_part_plot_order_count, _
                           Boolean_Trace_Back_Part_in_Progress, _
                           first_line_min_sav, Map_field, Map_load_order_of_Parts_list, Netlist_name, Part_used_count, perm_number_cp, _
                           Print_map_Line_is_active)
            Next
            '
            'Load missing Parts - starting with lowest number part ( unless part is already plotted )
            'Figure out Part name and Part num
            part_name = ""
            part_num = ""
            For increm = 1 To .Part_count_totl
                temp_part_name = ""
                If Part_used(spec, Map_load_order_of_Parts_list, increm) = False Then
                    If (Not .Parts_list(increm).MSI_Name = "") Then
                        Dim Constant_len As String = MSI_model_netlist(.Parts_list(increm).MSI_Primitive)
                        Constant_len = Replace(Constant_len, ",", " ")
                        Dim Array_parser() As String = Split_String_to_Array(Constant_len)
                        Dim output_count As Integer = .Parts_list(increm).MSI_Output_count
                        ' For an MSI part, the first of the model's output tokens supplies the
                        ' offset used in the listed number. The group key is Xstim_count plus the
                        ' block's first sub-part index.
                        temp_part_name = Array_parser(UBound(Array_parser) - output_count + 1)
                        part_num = CStr(.Xstim_count + increm - _
                                        .Parts_list(increm).SubPartID + 1)
                    Else
                        part_num = CStr(.Xstim_count + increm)
                    End If
                    If (Not part_num = part_name) Then
                        ' Entries are joined as " n, m". Plot_Print_Map relies on the comma to
                        ' choose "Parts ... are" over "Part ... is".
                        If (Not parts_not_used_list = "") Then
                            parts_not_used_list = parts_not_used_list & ","
                        End If
                        If (Not .Parts_list(increm).MSI_Name = "") Then
                            ' Example: with Xstim_count 5, an unused block whose sub-parts are
                            ' parts 4 to 6 has key "9" and is listed once. If its first output
                            ' token were "2", the listed number would be 5 + 4 + 2 - 1 = 10.
                            parts_not_used_list = parts_not_used_list & " " & _
                                                  CStr(.Xstim_count + increm + CInt(temp_part_name) - 1)
                        Else
                            parts_not_used_list = parts_not_used_list & " " & part_num
                        End If
                        part_name = part_num
                    End If
                End If
            Next
            '* Load the array with unused Parts ( Including Part 1 )
            For increm = 1 To .Part_count_totl
                If Part_used(spec, Map_load_order_of_Parts_list, increm) = False Then
                    Place_Part(spec, Map_line_length, Print_Map_array, .xstimLast + increm, _
                               map_field_num - 1, first_line_min_sav, _
                               Boolean_expression, Boolean_part_plot_order, Boolean_part_plot_order_count, Boolean_Trace_Back_Part_in_Progress, _
                               first_line_min_sav, Map_field, Map_load_order_of_Parts_list, Netlist_name, Part_used_count, perm_number_cp, _
                               Print_map_Line_is_active)
                End If
            Next
        End With
    End Sub
    '************ Fill the Map Buffer *******
    Private Sub fill_map_buffer(ByRef In_string As String, ByRef inx As Integer, ByRef map_buffer As String)
        ' Writes In_string into map_buffer at cursor inx, then moves the cursor just past it.
        ' Successive calls build one print line left to right.
        Fill_string(map_buffer, inx, inx + Len(In_string) - 1, In_string, False, "")
        inx = inx + Len(In_string)
    End Sub
    '************ Plot Print Map  *******
    Private Sub Plot_Print_Map(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByVal Number_of_Map_Fields As Integer, ByVal Map_line_length As Integer, ByRef Print_map_lines As Integer, ByRef Print_Map_array() As String, ByRef Map_field() As MapRecord, ByRef parts_not_used_list As String, ByRef Print_map_Line_is_active() As Boolean)
        ' Each active map line is printed by joining, field by field, that line's slice between
        ' First_col and Last_col. The fields are separated by Space_between_Fields, with no
        ' separator before the last field. Lines not marked active are never printed.
        Dim increm As Integer
        Dim increm2 As Integer
        Dim print_pos As Integer
        Dim field_is_loaded As Boolean
        Dim print_buffer As String
        field_is_loaded = False
        ' One buffer is reused for every line without clearing. Only the part up to print_pos - 1,
        ' rewritten for that line, is ever output.
        print_buffer = StrDup(Map_line_length + Number_of_Map_Fields * Len(Space_between_Fields) + 1, " ")
        '************ Load the PLOT array with input and output symbols ************************************************
        For increm = 1 To Print_map_lines - 1
            If Print_map_Line_is_active(increm) = True Then
                print_pos = 1
                field_is_loaded = False
                For increm2 = 1 To Number_of_Map_Fields
                    ' A field still at its initial First_col = Last_col holds nothing and is left
                    ' out of the line entirely.
                    If (Map_field(increm2).Last_col - Map_field(increm2).First_col) > 0 Then
                        If field_is_loaded = True And Not (increm2 = Number_of_Map_Fields) Then
                            fill_map_buffer(Space_between_Fields, print_pos, print_buffer)
                        End If
                        fill_map_buffer(Mid(Print_Map_array(increm), Map_field(increm2).First_col, _
                                        Map_field(increm2).Last_col - Map_field(increm2).First_col + 1), print_pos, print_buffer)
                        field_is_loaded = True
                    End If
                Next
                ' Each line is given a leading space and trimmed on the right, so padding in the
                ' map array never reaches the output.
                sy_put_line_mgr(buff, RTrim(" " & Mid(print_buffer, 1, print_pos - 1)))
            End If
        Next
        ' Any comma in the list means several parts are unused, so the plural wording is chosen.
        If (Not parts_not_used_list = "") Then
            If InStr(parts_not_used_list, ",") >= 1 Then
                sy_put_line_mgr(buff, " **  Parts" & parts_not_used_list & " are not used")
            Else
                sy_put_line_mgr(buff, " **  Part" & parts_not_used_list & " is not used")
            End If
        End If
    End Sub
    '************ Plot Circuit Pseudo Graphics Subroutine *******
    Friend Sub Plot_Circuit(ByVal spec As SpecRecord, ByRef buff As BufferRecord)
        '
        ' ********************************************************************
        '  function:   Plot_Circuit
        '      purpose: This is the main plotting function.
        ' ********************************************************************
        On Error GoTo ErrHandler
        '----------------------------------------------------------------------
        Dim increm As Integer
        ' Runs the whole plot. It sizes the fields and lines, names the nets, loads the output
        ' signal and then the part symbols, and prints the optional equation and netlist. It then
        ' prints the schematic and the glitch check.
        Dim max_field_width As Integer
        Dim Part_ptr As Integer
        Dim max_map_fld_len As Integer
        Dim total_Pparts_initial As Integer
        Dim total_Pparts_hi As Integer
        Dim print_Map_line_length As Integer
        Dim part_symbol_height As Integer
        Dim map_symbol_width As Integer
        Dim MSI_primitive_ptr As Integer
        Dim max_boolean_expression_chars As Integer
        Dim max_part_symbol_width As Integer
        Dim Boolean_expression() As String
        Dim Boolean_part_plot_order() As Integer
        Dim part_eqn_cnt As Integer
        Dim Boolean_Trace_Back_Part_in_Progress() As Boolean
        Dim first_line_min_sav As Integer
        Dim Map_load_order_of_Parts_list() As Integer
        Dim Netlist_name() As String
        Dim parts_not_used_list As String
        Dim Part_used_count As Integer
        Dim Print_map_Line_is_active() As Boolean
        Dim Net_list_cleared_array() As Integer
        Dim increm2 As Integer
        Dim start_out_width As Integer
        Dim map_width As Integer
        Dim Print_Map_array() As String
        Dim map_field_count_totl As Integer
        Dim Map_field() As MapRecord
        Dim map_field_num As Integer
        '********** Any limit has to include the Output connection line
        max_field_width = Len("'0'")
        For increm = 4 To spec.xstimLast
            max_field_width = Maximize(max_field_width, Len(RTrim(spec.Source(increm).Name_)))
        Next
        Part_ptr = spec.Xstim_count + spec.Part_count_totl
        max_field_width = Maximize(max_field_width, Len(CStr(Part_ptr)))
        If (spec.app = apptool.SYN) Then
            max_field_width = Maximize(max_field_width, Len(spec.Source(spec.OUT_sig).Name_))
        Else
            max_field_width = Maximize(max_field_width, Len(spec.Output_conn_name))
        End If
        max_map_fld_len = max_field_width
        total_Pparts_initial = 0
        For increm = 1 To spec.Initial_part_name_count_totl
            total_Pparts_initial = total_Pparts_initial + _
            spec.Parts_list_Initial(increm).Part_count_hi
        Next
        ' SYN runs and zoomed circuits size against the current part list; otherwise the initial
        ' parts list is used.
        If (spec.app = apptool.SYN Or spec.Circuit_Zoom_Count >= 1) Then
            total_Pparts_hi = spec.Part_count_totl
        Else
            total_Pparts_hi = total_Pparts_initial
        End If
        '/* find device spacing - space_between_fields */
        If (total_Pparts_hi <= 20) Then
            Space_between_Fields = "   "
        ElseIf (total_Pparts_hi <= 99) Then
            Space_between_Fields = "  "
        Else
            Space_between_Fields = " "
        End If
        '/* figure out how big to make the initial MAP arrays and set default values */
        '/* find maximum symbol width and symbol height */
        map_symbol_width = 0
        MSI_primitive_ptr = 0
        max_boolean_expression_chars = 0
        If (spec.app = apptool.SYN Or spec.Circuit_Zoom_Count >= 1) Then
            For increm = 1 To spec.Part_count_totl
                If (Not spec.Parts_list(increm).MSI_Name = "") Then
                    ' An MSI block is counted once, at SubPartID 1. It needs the greater of its
                    ' primitive's inputs and its outputs, plus 4 lines.
                    If (spec.Parts_list(increm).SubPartID = 1) Then
                        MSI_primitive_ptr = spec.Parts_list(increm).MSI_Primitive
                        max_part_symbol_width = Len(Symbol(MSI_primitive_ptr, 2))
                        max_boolean_expression_chars = Maximize(max_boolean_expression_chars, max_part_symbol_width)
                        part_symbol_height = Maximize(Part_Info_Array(MSI_primitive_ptr).Input_count, _
                                            spec.Parts_list(increm).MSI_Output_count) + 3 + 1
                        map_symbol_width = map_symbol_width + part_symbol_height * _
                                        spec.Parts_list(increm).Part_count_hi
                    End If
                Else
                    ' buf, inv and class-3 parts take 3 lines. Class 2 takes inputs + 1, and class
                    ' 10 takes inputs + 2. Any other part takes the greater of inputs and outputs
                    ' plus 3. For example, a class-2 part with 3 inputs and Part_count_hi 2 adds 8
                    ' lines.
                    If (spec.Parts_list(increm).Name_ = "buf") Or _
                        (spec.Parts_list(increm).Name_ = "inv") Or _
                        (spec.Parts_list(increm).Logic_class = 3) Then
                        map_symbol_width = map_symbol_width + 3 * spec.Parts_list(increm).Part_count_hi
                        MSI_primitive_ptr = spec.Parts_list(increm).Primitive
                        max_part_symbol_width = Len(Symbol(MSI_primitive_ptr, 2))
                        max_boolean_expression_chars = Maximize(max_boolean_expression_chars, max_part_symbol_width)
                    ElseIf (spec.Parts_list(increm).Logic_class = 2) Then
                        map_symbol_width = map_symbol_width + (spec.Parts_list(increm).Input_count + 1) * spec.Parts_list(increm).Part_count_hi
                        MSI_primitive_ptr = spec.Parts_list(increm).Primitive
                        max_part_symbol_width = Len(Symbol(MSI_primitive_ptr, 2))
                        max_boolean_expression_chars = Maximize(max_boolean_expression_chars, max_part_symbol_width)
                    ElseIf spec.Parts_list(increm).Logic_class = 10 Then
                        map_symbol_width = map_symbol_width + (spec.Parts_list(increm).Input_count + 2) * spec.Parts_list(increm).Part_count_hi
                        MSI_primitive_ptr = spec.Parts_list(increm).Primitive
                        max_part_symbol_width = Len(Symbol(MSI_primitive_ptr, 2))
                        max_boolean_expression_chars = Maximize(max_boolean_expression_chars, max_part_symbol_width)
                    Else
                        part_symbol_height = Maximize(spec.Parts_list(increm).Input_count, _
                                            spec.Parts_list(increm).MSI_Output_count) + 3
                        map_symbol_width = map_symbol_width + part_symbol_height * _
                                        spec.Parts_list(increm).Part_count_hi
                        MSI_primitive_ptr = spec.Parts_list(increm).Primitive
                        max_part_symbol_width = Len(Symbol(MSI_primitive_ptr, 2))
                        max_boolean_expression_chars = Maximize(max_boolean_expression_chars, max_part_symbol_width)
                    End If
                End If
            Next
        Else
            ' Uses the same line rules over the initial parts list, except that the fallback kind
            ' adds one extra line, as MSI blocks do above.
            For increm = 1 To spec.Initial_part_name_count_totl
                If (spec.Parts_list_Initial(increm).Name_ = "buf") Or _
                    (spec.Parts_list_Initial(increm).Name_ = "inv") Or _
                    (spec.Parts_list_Initial(increm).Logic_class = 3) Then
                    map_symbol_width = map_symbol_width + 3 * spec.Parts_list_Initial(increm).Part_count_hi
                    MSI_primitive_ptr = spec.Parts_list_Initial(increm).Primitive
                    max_part_symbol_width = Len(Symbol(MSI_primitive_ptr, 2))
                    max_boolean_expression_chars = Maximize(max_boolean_expression_chars, max_part_symbol_width)
                ElseIf (spec.Parts_list_Initial(increm).Logic_class = 2) Then
                    map_symbol_width = map_symbol_width + (spec.Parts_list_Initial(increm).Input_count + 1) * spec.Parts_list_Initial(increm).Part_count_hi
                    MSI_primitive_ptr = spec.Parts_list_Initial(increm).Primitive
                    max_part_symbol_width = Len(Symbol(MSI_primitive_ptr, 2))
                    max_boolean_expression_chars = Maximize(max_boolean_expression_chars, max_part_symbol_width)
                ElseIf spec.Parts_list_Initial(increm).Logic_class = 10 Then
                    map_symbol_width = map_symbol_width + (spec.Parts_list_Initial(increm).Input_count + 2) * spec.Parts_list_Initial(increm).Part_count_hi
                    MSI_primitive_ptr = spec.Parts_list_Initial(increm).Primitive
                    max_part_symbol_width = Len(Symbol(MSI_primitive_ptr, 2))
                    max_boolean_expression_chars = Maximize(max_boolean_expression_chars, max_part_symbol_width)
                Else
                    part_symbol_height = Maximize(spec.Parts_list_Initial(increm).Input_count, _
                                        spec.Parts_list_Initial(increm).MSI_Output_count) + 3 + 1
                    '*** MSI added 6_20_2003 ***
                    map_symbol_width = map_symbol_width + part_symbol_height * _
                                        spec.Parts_list_Initial(increm).Part_count_hi
                    MSI_primitive_ptr = spec.Parts_list_Initial(increm).Primitive
                    max_part_symbol_width = Len(Symbol(MSI_primitive_ptr, 2))
                    max_boolean_expression_chars = Maximize(max_boolean_expression_chars, max_part_symbol_width)
                End If
            Next
        End If
        ' Adds room for a part number beside the widest symbol row.
        max_boolean_expression_chars = max_boolean_expression_chars + Len(CStr(Part_ptr))
        ' Example: 12 symbol lines and 2 output-connection inputs give 12 + 3 = 15 print map
        ' lines.
        print_Map_line_length = Maximize(map_symbol_width, spec.Output_conn_input_count)
        print_Map_line_length = print_Map_line_length + 3
        ' Net-indexed arrays cover every source and part index plus the constant slots.
        ReDim Boolean_expression(spec.Xstim_count + spec.Part_count_totl + 4)
        ReDim Boolean_part_plot_order(spec.Xstim_count + spec.Part_count_totl + 4)
        ReDim Boolean_Trace_Back_Part_in_Progress(spec.Xstim_count + spec.Part_count_totl + 4)
        first_line_min_sav = 3
        ReDim Map_load_order_of_Parts_list(spec.Part_count_totl + 2)
        ReDim Netlist_name(spec.Xstim_count + spec.Part_count_totl + 4)
        parts_not_used_list = ""
        Part_used_count = 0
        ReDim Print_map_Line_is_active(print_Map_line_length)
        For increm = LBound(Netlist_name) To UBound(Netlist_name)
            Netlist_name(increm) = ""
        Next

        ' Copies Perm_number. Up to its first zero entry, each entry matching Xstim_sort_order(k)
        ' is replaced by k, unless the rerun/filter flag is set. The copy is what the placement
        ' routines read and reorder, so spec.Perm_number itself is not altered here.
        ReDim Net_list_cleared_array(spec.Snk_count_totl + 1)
        For increm = 1 To UBound(Net_list_cleared_array)
            Net_list_cleared_array(increm) = spec.Perm_number(increm)
        Next
        For increm = 1 To UBound(Net_list_cleared_array)
            If spec.Perm_number(increm) = 0 Then Exit For 'Ends the NSF portion of the array
            If spec.NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist = False Then
                For increm2 = 4 To spec.xstimLast
                    If (Net_list_cleared_array(increm) = Xstim_sort_order(increm2)) Then
                        Net_list_cleared_array(increm) = increm2
                        Exit For
                    End If
                Next
            End If
        Next

        For increm = 1 To UBound(Map_load_order_of_Parts_list)
            Map_load_order_of_Parts_list(increm) = 0
        Next
        ' Fixed names for the three constant nets. Calculate_Netlist_names_and_Numbers starts
        ' after them.
        Netlist_name(1) = "'0'"
        Netlist_name(2) = "'1'"
        Netlist_name(3) = "'x'"
        Calculate_Netlist_names_and_Numbers(spec, Map_load_order_of_Parts_list, Netlist_name, Net_list_cleared_array)
        For increm = 0 To print_Map_line_length - 1
            Print_map_Line_is_active(increm) = False
        Next
        'default output connection length
        start_out_width = Len(Space_between_Fields) + max_map_fld_len + Len(Output_connector) + max_map_fld_len
        ' Each part gets a column slot of spacing + name + symbol width. For example, 4 parts with
        ' spacing 3, name 5 and symbol 8 give 4 * 16 + 17 = 81 columns.
        map_width = spec.Part_count_totl * (Len(Space_between_Fields) + _
                    max_map_fld_len + max_boolean_expression_chars) + start_out_width
        ReDim Print_Map_array(print_Map_line_length)
        For increm = 0 To print_Map_line_length - 1
            Print_Map_array(increm) = StrDup(map_width + 1, " ") ' plus one more character for later printing
        Next
        ' There is one field per part plus two. The output signal uses the last field, and
        ' placement moves one field left per level of logic.
        map_field_count_totl = 2 + spec.Part_count_totl
        ReDim Map_field(map_field_count_totl)
        For increm = 0 To map_field_count_totl
            Map_field(increm).Next_Line = 1
            Map_field(increm).First_col = 1
            Map_field(increm).Last_col = 1
            Map_field(increm).Align_col = 0
        Next
        ' Field 1 starts at column 1 and field 2 one name slot later. Each following field adds
        ' symbol width + spacing + name, and the last adds only the symbol width. For example,
        ' with spacing 3, name 5 and symbol 8, fields 2 and 3 align at 8 and 24.
        Map_field(1).Align_col = 1
        If (map_field_count_totl > 2) Then
            Map_field(2).Align_col = Len(Space_between_Fields) + max_map_fld_len
        Else
            Map_field(2).Align_col = 1
        End If
        For increm = 3 To map_field_count_totl
            If (increm < map_field_count_totl) Then
                Map_field(increm).Align_col = Map_field(increm - 1).Align_col + max_boolean_expression_chars + _
                                                Len(Space_between_Fields) + max_map_fld_len
            Else
                Map_field(increm).Align_col = Map_field(increm - 1).Align_col + max_boolean_expression_chars
            End If
        Next
        ' The minimum and maximum column trackers start at extremes, a large minimum and a maximum
        ' of 1.
        For increm = 1 To map_field_count_totl
            Map_field(increm).Next_Line = 1
            Map_field(increm).First_col_min = 1000000
            Map_field(increm).Last_col_max = 1
        Next
        For increm = LBound(Boolean_expression) To UBound(Boolean_expression)
            Boolean_expression(increm) = ""
            Boolean_part_plot_order(increm) = 0
            Boolean_Trace_Back_Part_in_Progress(increm) = False
        Next
        part_eqn_cnt = 0

        '**  Load the Source signals into the array *******************
        map_field_num = map_field_count_totl
        Load_Map_with_Output_Signal(spec, map_field_num, map_width, Print_Map_array, Boolean_expression, Map_field, Netlist_name, Net_list_cleared_array, Print_map_Line_is_active)
        '**  Load the part symbols into the array *******************
        Load_Map_with_Part_Symbols(spec, map_field_num, map_width, Print_Map_array, Boolean_expression, _
        Boolean_part_plot_order, part_eqn_cnt, Boolean_Trace_Back_Part_in_Progress, first_line_min_sav, Map_field, _
        Map_load_order_of_Parts_list, Netlist_name, parts_not_used_list, Part_used_count, Net_list_cleared_array, _
        Print_map_Line_is_active)
        '***************************************************
        'Boolean_equation - prints the output equation
        If spec.Boolean_Equation = True And spec.MSI_count = 0 And spec.Output_conn_input_count = 1 Then
            If spec.Output_conn_input_numbers(0) <= spec.xstimLast Then
                sy_put_line_mgr(buff, " " & Boolean_expression(0) & ";")
            Else
                'with one output parts (Boolean_expression(0) is the output assignment)
                Substitute_Boolean(spec, Boolean_expression)
                ' Substitution resolves the part references. The text printed is "out = " followed
                ' by the expression of the first part in Boolean_part_plot_order.
                sy_put_line_mgr(buff, " " & Boolean_expression(0) & Boolean_expression(Boolean_part_plot_order(1)) & ";")
            End If
        End If
        If spec.Netlist Then
            '** Complicate it a bit because there is no way to get to the MSI circuit diagram yet
            If (spec.Logic_Circuit = True And spec.Circuit_Zoom_Count >= 1 And spec.MSI_count > 0) Then
                sy_put_line_mgr(buff, " " & CStr(spec.Part_count_totl) & " Primitive PARTS")
            Else
                Print_parts_list_2(spec, buff, False)
                sy_put_mgr(buff, "  ")
                Print_circuit_netlist(spec, buff, False, False)
            End If
        End If
        '/* print out the schematic diagram */
        If (spec.Logic_Circuit = False) Then
            Exit Sub
        End If
        sy_put_line_mgr(buff, "")
        '************ Plot the Map_arrays with input and output symbols ************************************************
        Plot_Print_Map(spec, buff, map_field_count_totl, map_width, _
                        print_Map_line_length, Print_Map_array, Map_field, parts_not_used_list, Print_map_Line_is_active)

        'check for glitches
        Check_for_Output_glitches(spec, buff, Net_list_cleared_array)
        Exit Sub
ErrHandler:
        ' Error 2100 is passed on to the caller. Any other error is shown in a message box and the
        ' plot stops.
        If Err.Number = 2100 Then
            Err.Raise(Err.Number)
        Else
            MsgBox("Plot_Circuit() Error - " & Err.Description)
        End If
    End Sub
    ' ********************************************************************
    '  function:   Bool_Op_Name    substitute via a C language
    '          Boolean format
    '
    '  parameters: spec - circuit specification
    '              part_name  - Boolean part substituted
    ' ********************************************************************
    Private Function Bool_Op_Name(ByRef spec As SpecRecord, ByVal part_name As String) As String
        ' C format maps inv to "!", and/nand to " && " and or/nor to " || ". The other format maps
        ' inv to "not ", nand to " and " and nor to " or ". Any other name is returned with a
        ' space on each side.
        If spec.Boolean_FormatC = True Then
            If part_name = "inv" Then
                Bool_Op_Name = "!"
            ElseIf part_name = "and" Or part_name = "nand" Then
                Bool_Op_Name = " && "
            ElseIf part_name = "or" Or part_name = "nor" Then
                Bool_Op_Name = " || "
            Else
                Bool_Op_Name = " " & part_name & " "
            End If
        Else
            If part_name = "inv" Then
                Bool_Op_Name = "not "
            ElseIf part_name = "nand" Then
                Bool_Op_Name = " and "
            ElseIf part_name = "nor" Then
                Bool_Op_Name = " or "
            Else
                Bool_Op_Name = " " & part_name & " "
            End If
        End If
    End Function
    ''' <summary>
    ''' Expressions may contain "//n" markers, where n is a part's net index (Xstim_count + part).
    ''' Every expression with no markers left is copied into each marker that names it. Passes
    ''' repeat until one makes no change. For example, expr(7) = "a and b" and expr(8) = "not //7"
    ''' become "not a and b" in one pass, and the next pass stops.
    ''' </summary>
    Private Sub Substitute_Boolean(ByRef spec As SpecRecord, ByRef Boolean_expression() As String)
        Dim increm As Integer
        Dim increm2 As Integer
        Dim cont_flag As Boolean
        '/*
        ' * grab accumulated Boolean logic ops for a part and sub into
        ' * the end of the Boolean expression of its input part ( of type Boolean)
        ' */
        Do
            cont_flag = False
            For increm = spec.Xstim_count + 1 To spec.Xstim_count + spec.Part_count_totl
                ' Only expressions with no "//" left are substituted, so an inserted text never
                ' brings unresolved markers with it.
                If InStr(Boolean_expression(increm), "//") = 0 Then
                    For increm2 = spec.Xstim_count + 1 To spec.Xstim_count + spec.Part_count_totl
                        If Regex.IsMatch(Boolean_expression(increm2), "//" & increm & "(?!\d)") Then
                            Boolean_expression(increm2) = Regex.Replace(Boolean_expression(increm2), "//" & increm & "(?!\d)", _
                                                                    Boolean_expression(increm).Replace("$", "$$"))
                            cont_flag = True
                            'it is a Boolean part which will substitute into another Boolean part
                        End If
                    Next
                End If
            Next
        Loop While cont_flag = True
    End Sub

End Module
