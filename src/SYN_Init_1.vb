''' <summary>
''' Its routines write to module-level tables such as Input_pin, Expander_ckt_is_possible,
''' Filter_Enable, PN, aSyn and dF, and to fields of the SpecRecord passed in, so the entry points
''' must run after the spec's part lists have been filled.
''' </summary>
Module SYN_Init_1
    'Sorts the Parts_list_Initial array so the simplest parts are at the
    'beginning.  The original logic, to only sort the order in which the
    'same parts were entered in the spec was also added to the sort criteria.
    Friend Sub Sort_simplest_parts_first(ByRef spec As SpecRecord, ByRef Parts_list_Initial_local() As PartRecord)
        Dim Indx, Indx2 As Integer, switch As Boolean, done As Boolean
        Dim temp As PartRecord
        With spec
            ' A bubble sort over entries 1 to Initial_part_name_count_totl. Each outer pass walks
            ' adjacent pairs and swaps any that are out of order. The outer loop stops early once
            ' a pass makes no swap, so an already sorted list costs one pass.
            For Indx = 0 To .Initial_part_name_count_totl - 1
                done = False
                ' Indx2 stops at count - 1 because each step compares entry Indx2 with Indx2 + 1;
                ' entry 0 is never compared or moved.
                For Indx2 = 1 To .Initial_part_name_count_totl - 1
                    switch = False
                    ' Order rule: any non-sequential part comes before any sequential one. Within
                    ' the same class, fewer inputs come first, and equal input counts are ordered
                    ' by Pts_Permute_order. A non-sequential entry followed by a sequential one
                    ' matches neither branch and is left in place. Example: (seq, 2 inputs)
                    ' followed by (comb, 3 inputs) is swapped, because the class test wins over
                    ' the input counts.
                    If Parts_list_Initial_local(Indx2).Logic_class = e_h.syn_Seq And Not Parts_list_Initial_local(Indx2 + 1).Logic_class = e_h.syn_Seq Then
                        switch = True
                    ElseIf (Parts_list_Initial_local(Indx2).Logic_class = e_h.syn_Seq And Parts_list_Initial_local(Indx2 + 1).Logic_class = e_h.syn_Seq) Or
                      (Not Parts_list_Initial_local(Indx2).Logic_class = e_h.syn_Seq And Not Parts_list_Initial_local(Indx2 + 1).Logic_class = e_h.syn_Seq) Then
                        If Parts_list_Initial_local(Indx2).Input_count > Parts_list_Initial_local(Indx2 + 1).Input_count Then switch = True
                        ' Swaps happen only on strict inequality, so parts with equal input counts
                        ' and equal Pts_Permute_order keep their relative order.
                        If Parts_list_Initial_local(Indx2).Input_count = Parts_list_Initial_local(Indx2 + 1).Input_count And Parts_list_Initial_local(Indx2).Pts_Permute_order > Parts_list_Initial_local(Indx2 + 1).Pts_Permute_order Then switch = True
                    End If
                    If switch Then
                        temp = Parts_list_Initial_local(Indx2)
                        Parts_list_Initial_local(Indx2) = Parts_list_Initial_local(Indx2 + 1)
                        Parts_list_Initial_local(Indx2 + 1) = temp
                        ' Records that this pass changed something, so another pass is needed.
                        done = True
                    End If
                Next Indx2
                If Not done Then Exit For
            Next Indx
        End With
    End Sub

    Friend Sub Process_Parts_list_Initial_1(ByRef spec As SpecRecord, ByRef buff As BufferRecord)
        Dim I, Num_options_ON As Integer, Narrow As String
        Dim op_name_Left_9 As String
        Num_options_ON = 0
        Narrow = ""
        With spec
            For I = 0 To UBound(.Option_ON)
                ' Option names are right-trimmed before both the prefix test and the printed list.
                op_name_Left_9 = RTrim(SYN_Doc_mn.Option_Name(I))
                ' WAVEFORM_ options are left out of the printed list unless the program runs from
                ' the command line or Timing_Format is 4.
                If Left(op_name_Left_9, 9) = "WAVEFORM_" And Not Command_Line_App And Not .Timing_Format = 4 Then Continue For

                If .Option_ON(I) = True Then
                    Num_options_ON = Num_options_ON + 1
                    ' The first name is added without a separator and later ones after a comma,
                    ' giving for example "A, B, C".
                    If Num_options_ON = 1 Then
                        Narrow = Narrow & op_name_Left_9
                    Else
                        Narrow = Narrow & ", " & op_name_Left_9
                    End If
                End If
            Next I
            ' The OPTIONS line, preceded by a blank line, is printed only when at least one listed
            ' option is on.
            If Not Narrow = "" Then
                sy_put_line_mgr(buff, "")
                sy_put_line_mgr(buff, " OPTIONS - " & Narrow)
            End If
            'Synthesis: List inputs
            If .app = e_h.apptool.SYN Then
                ' Prints the stimulus count with the suffix from s_null, then the names of Source
                ' entries 4 through xstimLast.
                sy_put_mgr(buff, " " & CStr(.Xstim_count) & " input" & s_null(.Xstim_count) & " - ")
                For I = 4 To .xstimLast
                    ' Runs of consecutive x_Ck inputs are bracketed: "[" opens before the first of
                    ' a run and "]" closes after its last. Example: entries 4 = a, 5 = ck1, 6 =
                    ' ck2, with 5 and 6 classed x_Ck and xstimLast = 6, print "a, [ck1, ck2]".
                    If .Xstim_waveform_classif(I) = x_Ck And (I = 4 Or .Xstim_waveform_classif(I - 1) <> x_Ck) Then sy_put_mgr(buff, "[")
                    sy_put_mgr(buff, (RTrim(.Source(I).Name_)))
                    ' A nonzero Signal_type adds its lower-case image after a colon.
                    If .Source(I).Signal_type Then sy_put_mgr(buff, ":" & LCase(e_h.Signal_type_image(.Source(I).Signal_type)))
                    If .Xstim_waveform_classif(I) = x_Ck And (I = .xstimLast Or .Xstim_waveform_classif(I + 1) <> x_Ck) Then sy_put_mgr(buff, "]")
                    ' A comma separator follows every name except the last.
                    If I = .xstimLast Then
                    Else
                        sy_put_mgr(buff, ", ")
                    End If
                Next I
                sy_put_line_mgr(buff, "")
            End If
        End With
    End Sub
    Friend Sub Process_Parts_list_Initial_2(ByRef spec As SpecRecord, ByRef buff As BufferRecord)
        Dim J, num_parts_totl_SYN_Header As Integer
        With spec
            ' On a netlist rerun the part count is already fixed, so the low and high limits both
            ' equal Part_count_totl.
            If .NETLIST_Section_SIM_or_SYN_rerun Then
                .Part_range_LO = .Part_count_totl
                .Part_range_HI = .Part_count_totl
            Else
                ' Otherwise the per-type minimum and maximum counts are added onto the current
                ' range values. Example: starting from zero, inv=0-2 and dff=1-1 give a range of 1
                ' to 3.
                For J = 1 To .Initial_part_name_count_totl
                    .Part_range_LO = .Part_range_LO + .Parts_list_Initial(J).Part_count_lo
                    .Part_range_HI = .Part_range_HI + .Parts_list_Initial(J).Part_count_hi
                    ' Any nonzero minimum arms the warning printed at the end of this routine.
                    If .Parts_list_Initial(J).Part_count_lo > 0 Then WARNING_Parts_not_zero = True
                    If .Parts_list_Initial(J).Primitive = e_h.syn_Inv Then
                        ' Inverter maximums are also totalled separately into the module-level
                        ' Inverter_Part_count_hi_totl.
                        Inverter_Part_count_hi_totl = Inverter_Part_count_hi_totl + .Parts_list_Initial(J).Part_count_hi
                    End If
                Next J
                ' Only the upper bound is capped at 31; a minimum above 31 is caught by the SYN
                ' check below instead.
                If .Part_range_HI > 31 Then .Part_range_HI = 31
            End If
            ' The limit is placed in the error message. SIM accepts a minimum of up to 1000 parts.
            If .app = e_h.apptool.SYN And .Part_range_LO > 31 Then put_error_and_quit(spec, buff, "PARTS error - minimum number of parts exceeds the SYN limit of " & (31))
            If .app = e_h.apptool.SIM And .Part_range_LO > 1000 Then put_error_and_quit(spec, buff, "PARTS error - number of parts exceeds the SIM limit of " & (1000))
            ' The sort happens before any printing, so the part list below appears in
            ' simplest-first order. For netlist reruns and filter runs, the list is not reordered
            ' and is printed with the netlist instead.
            If .NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist = False Then Sort_simplest_parts_first(spec, spec.Parts_list_Initial)
            If .NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist Then Print_NLst_Initial_Parts_and_Netlist(spec, buff)
            ' The header part list is printed only for a synthesized SYN result and only in the
            ' first netlist section. It uses the separate Parts_list_Initial_SYN_Header table and
            ' count.
            If .app = e_h.apptool.SYN And .Current_Result = e_h.Logic_result.result_synthesized_circuit Then
                If .Netlist_Section_count = 1 Then
                    num_parts_totl_SYN_Header = Initial_part_name_count_totl_SYN_Header
                    sy_put_mgr(buff, " " & CStr(num_parts_totl_SYN_Header))
                    sy_put_mgr(buff, " part type" & s_null(num_parts_totl_SYN_Header) & " - ")
                    For J = 1 To num_parts_totl_SYN_Header
                        ' The third argument is True only for the first entry.
                        Print_Parts_list_Initial_name_and_range(spec, buff, J = 1, J, .Parts_list_Initial_SYN_Header)
                    Next J
                    sy_put_line_mgr(buff, "")
                End If
            End If
            If Not .NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist Then
                '_______________________________________________________________________________________________________________
                ' This is where SYN prints the initial list of parts and SYN header list of parts
                sy_put_mgr(buff, " " & CStr(.Initial_part_name_count_totl))
                sy_put_mgr(buff, " part type" & s_null(.Initial_part_name_count_totl) & " - ")
                For J = 1 To .Initial_part_name_count_totl
                    Print_Parts_list_Initial_name_and_range(spec, buff, J = 1, J, .Parts_list_Initial)
                Next J
                sy_put_line_mgr(buff, "")
            End If

            ' The advice is printed only when no NETLIST section was found and some part type had
            ' a nonzero minimum.
            If Not .NETLIST_SECTION_found And WARNING_Parts_not_zero Then
                sy_put_line_mgr(buff, "")
                sy_put_line_mgr(buff, " WARNING")
                sy_put_line_mgr(buff, "   Circuit solutions may be missed by requiring SYN to use one or")
                sy_put_line_mgr(buff, "   more PARTS.  Unless the solution is known in advance, starting with")
                sy_put_line_mgr(buff, "   0 PARTS is recommended.   Example:  PARTS  inv=0-2 dff=0-1")
                sy_put_line_mgr(buff, "")
            End If
        End With
    End Sub
    Private Sub Compute_Input_pin_array(ByRef spec As SpecRecord)
        'Notice some of these array index variables are limited to a specific number, which has caused a problem when trying to extend the maximum
        Dim I, J, Inpin_col As Integer, pin As String
        ' Input_pin columns are numbered from 1 and assigned in part order, one per input pin.
        ' Example: part 1 with 2 inputs and part 2 with 4 inputs get columns 1–2 and 3–6, with
        ' First_input_col/Last_input_col 1/2 and 3/6.
        Inpin_col = 1
        For I = 1 To spec.Part_count_totl
            For J = 1 To spec.Parts_list(I).Input_count
                Input_pin(Inpin_col).Logic_class = spec.Parts_list(I).Logic_class
                'Set Duplicate_part field
                Input_pin(Inpin_col).Primitive = spec.Parts_list(I).Primitive
                ' Duplicate marking applies only when duplicate removal is not skipped and
                ' Parts_mode is syn_clock.
                Input_pin(Inpin_col).Duplicate_part = duplicate_part_NO 'Assume part is not a duplicate
                If Not spec.Filter_Skip_SW(e_h.syn_f_primitive_remove_duplicates) Then
                    If Parts_mode = e_h.syn_clock Then
                        If I > 1 Then
                            If I - 1 > 0 Then
                                ' A part counts as a duplicate when the previous part has the same
                                ' Primitive and Input_count. Inverters and primitive 2 are never
                                ' marked by this test.
                                If Not spec.Parts_list(I).Primitive = e_h.syn_Inv And
                               Not spec.Parts_list(I).Primitive = 2 Then
                                    If spec.Parts_list(I - 1).Primitive = spec.Parts_list(I).Primitive Then
                                        If spec.Parts_list(I - 1).Input_count = spec.Parts_list(I).Input_count Then
                                            GoTo Set_Duplicate_part_field
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' A second route into the marking: in a circuit flagged
                        ' Combinational_ckt_with_all_xor_xnor_inv, a primitive-9 part directly
                        ' after a primitive-6 part is marked as well.
                        If Combinational_ckt_with_all_xor_xnor_inv AndAlso spec.Parts_list(I - 1).Primitive = 6 AndAlso spec.Parts_list(I).Primitive = 9 Then
Set_Duplicate_part_field:
                            ' The last position is tested first, so a one-input duplicate is
                            ' marked LAST, never FIRST. Example: when a 3-input part matches the
                            ' one before it, its pins become FIRST, NOT_LAST, LAST.
                            If J = spec.Parts_list(I).Input_count Then
                                Input_pin(Inpin_col).Duplicate_part = duplicate_part_LAST 'Set part_number_vec to {..100} for last part Inpin_col in a series of duplicates.  This makes
                            ElseIf J = 1 Then                                             'all of the rows optional starting with the second part.
                                Input_pin(Inpin_col).Duplicate_part = duplicate_part_FIRST   'enforces the interchangebility condition
                            Else                                                      'and prevents a singular matrix from being created.  The first part can be
                                Input_pin(Inpin_col).Duplicate_part = duplicate_part_NOT_LAST   'any one of the group of identical parts and still find a solution.
                            End If
                        End If
                    End If
                End If
                Input_pin(Inpin_col).Input_count = spec.Parts_list(I).Input_count
                Input_pin(Inpin_col).Position = J
                ' Every pin of a part shares the first pin's column, which is copied forward from
                ' the previous column.
                If J = 1 Then
                    Input_pin(Inpin_col).First_input_col = Inpin_col
                Else
                    Input_pin(Inpin_col).First_input_col = Input_pin(Inpin_col - 1).First_input_col
                End If
                Input_pin(Inpin_col).Last_input_col = Input_pin(Inpin_col).First_input_col + spec.Parts_list(I).Input_count - 1
                Input_pin(Inpin_col).Inverts = spec.Parts_list(I).Inverts
                Input_pin(Inpin_col).Pin_name = 0
                ' Sequential part pins are named by position from "DKCP": pin 1 is D, 2 is K, 3 is
                ' C and 4 is P. A fifth or later pin gets an empty string, matches no case and
                ' keeps Pin_name 0.
                If spec.Parts_list(I).Logic_class = e_h.syn_Seq Then
                    pin = Mid("DKCP", J, 1)
Skip:
                    Select Case pin
                        Case "D"
                            Input_pin(Inpin_col).Pin_name = e_h.pn_d
                        Case "K"
                            Input_pin(Inpin_col).Pin_name = e_h.pn_k
                        Case "C"
                            Input_pin(Inpin_col).Pin_name = e_h.pn_c
                        Case "P"
                            ' P pins are always treated as inverting, whatever the part's Inverts
                            ' flag says.
                            Input_pin(Inpin_col).Pin_name = e_h.pn_p
                            Input_pin(Inpin_col).Inverts = True
                    End Select
                    If spec.app = e_h.apptool.SYN Then
                        ' This is overwritten on each qualifying part, so it ends as the output
                        ' number of the highest-numbered part whose input count is dff_ic_min.
                        If spec.Parts_list(I).Input_count = dff_ic_min Then
                            Last_Out_Sync_dff_Output_number = spec.xstimLast + I
                        End If
                    End If
                End If
                ' Part outputs are numbered right after the last stimulus. With xstimLast = 7,
                ' part 2 drives output 9.
                Input_pin(Inpin_col).Output_number = spec.xstimLast + I
                Input_pin(Inpin_col).Part_number = I
                If spec.app = e_h.apptool.SYN Then Input_pin(Inpin_col).Part_number_bit = Initialize_Constants.BIT_ARRAY(I)
                Inpin_col = Inpin_col + 1
NextInpin:
            Next J
        Next I
        ' One extra column past the last input pin holds a copy of Output_pin whose first and last
        ' columns point at itself.
        Input_pin(Inpin_col) = Output_pin
        Input_pin(Inpin_col).First_input_col = Inpin_col
        Input_pin(Inpin_col).Last_input_col = Inpin_col
    End Sub
    Private Sub Compute_Permute_Mode_array(ByRef spec As SpecRecord)
        'Permute_mode indicates if a row can be shifted vertically to a different Part_name_index (Synthesis)
        'It is used in PI_Select modules when select the pivot row
        Dim I, J, Inpin_col As Integer
        ' Walks the same column numbering as Compute_Input_pin_array and reads the Input_count and
        ' Primitive stored there, so that routine must run first.
        Inpin_col = 1
        For I = 1 To spec.Part_count_totl
            For J = 1 To spec.Parts_list(I).Input_count
                Input_pin(Inpin_col).Permute_mode = perm_none
                If spec.Parts_list(I).Logic_class = e_h.syn_comb Then
                    If Input_pin(Inpin_col).Input_count = 1 Then  'Single input pins can always be permutted at syn_comb
                        If Not spec.Filter_Skip_SW(e_h.syn_f_primitive_remove_duplicates) Then
                            If Inpin_col > 1 Then
                                ' A one-input combinational part becomes permutable when duplicate
                                ' removal is active and the previous column holds the same
                                ' primitive.
                                If Input_pin(Inpin_col - 1).Primitive = Input_pin(Inpin_col).Primitive Then Input_pin(Inpin_col).Permute_mode = perm_2
                            End If
                        End If
                    End If
                    If J > 1 Then                                 'If part has more than one input pin and permutes are turned on
                        If Not spec.Filter_Skip_SW(e_h.syn_f_permute) Then
                            ' The first pin of a multi-input part stays perm_none; only pins 2 and
                            ' up become perm_2.
                            Input_pin(Inpin_col).Permute_mode = perm_2
                        End If
                    End If
                ElseIf spec.Parts_list(I).Logic_class = e_h.syn_Seq Then
                    If J > 1 Then                                 'If part has more than one input pin and permutes are turned on
                        If Not spec.Filter_Skip_SW(e_h.syn_f_permute) Then
                            ' Pin 2 of a sequential part stays fixed when FF_sync_SW is set for
                            ' its input count, or when outputs are synchronous, the part has
                            ' dff_ic_min inputs and dff_count(dff_ic_min) is 1. Every other later
                            ' pin gets perm_4.
                            If Not ((J = 2) And (spec.FF_sync_SW(Input_pin(Inpin_col).Input_count) Or (spec.OUT_Synchronous_SW And (Input_pin(Inpin_col).Input_count = dff_ic_min) And (spec.dff_count(dff_ic_min) = 1)))) Then
                                Input_pin(Inpin_col).Permute_mode = perm_4
                            End If
                        End If
                    End If
                End If
                Inpin_col = Inpin_col + 1
            Next J
        Next I
    End Sub
    Private Sub Build_Source_array(ByRef spec As SpecRecord)
        'This array is used by the SIMULATOR and the SYNTHESIZER
        'In simulation, Source() stores the transition pins which are pushed on
        '  Stacks for processing during the propagation phase
        'In synthesis, the inputs to the parts in the synthesized ckt are stored
        '  Input pins define properties of the parts such as the kind of function
        '  and delta between the input pin formal and actual transitions.  These
        '  are used to compute output fail pins and push them on the syn_Stack.
        Dim I, J, Inpin_col, numIter As Integer, part_Name_Index As Integer, rom_data, temp_Str, temp_unit As String, skip_dash As Boolean
        ' Source entries for parts start at spec.partFirst and advance by one per part. Input
        ' columns use the same numbering as Input_pin.
        Inpin_col = 1 : part_Name_Index = spec.partFirst
        ' numIter persists across parts for the whole call, starting at 0.
        rom_data = "" : temp_Str = "" : temp_unit = "" : numIter = 0
        For I = 1 To spec.Part_count_totl
            spec.Source(part_Name_Index).Name_ = spec.Parts_list(I).Name_
            spec.Source(part_Name_Index).Logic_class = spec.Parts_list(I).Logic_class
            spec.Source(part_Name_Index).Primitive = spec.Parts_list(I).Primitive
            spec.Source(part_Name_Index).Input_count = spec.Parts_list(I).Input_count
            For J = 1 To spec.Parts_list(I).Input_count
                ' A part with no inputs gets neither column set here.
                If J = 1 Then spec.Source(part_Name_Index).First_input_col = Inpin_col
                If J = spec.Parts_list(I).Input_count Then spec.Source(part_Name_Index).Last_input_col = Inpin_col
                Inpin_col = Inpin_col + 1
            Next J
            Select Case spec.Source(part_Name_Index).Logic_class
                Case e_h.syn_ROM
                    ' Every ROM part gets 256 cells, all starting as Lx. Only parts named exactly
                    ' "rom" are then loaded from Rom_data.
                    ReDim spec.Source(part_Name_Index).Mem_data(0 To 255)
                    For J = 0 To UBound(spec.Source(part_Name_Index).Mem_data)
                        spec.Source(part_Name_Index).Mem_data(J) = Lx
                    Next J
                    With spec.Parts_list(I)
                        If spec.Source(part_Name_Index).Name_ = "rom" Then
                            rom_data = .Rom_data
                            skip_dash = False
                            If Len(rom_data) >= 1 Then
                                ' A leading "g" marks hex data. It is stripped, and numIter
                                ' advances 1, 2, 3, 4 and then wraps back to 1, once per such ROM
                                ' part.
                                If Left(rom_data, 1) = "g" Then
                                    skip_dash = True
                                    rom_data = Mid(rom_data, 2)
                                    If numIter >= 4 Then numIter = 0
                                    numIter = numIter + 1
                                End If
                            End If
                            ' Loading stops at the end of the data, so short data leaves later
                            ' cells at Lx and anything beyond 256 characters is ignored.
                            For J = 0 To UBound(spec.Source(part_Name_Index).Mem_data)
                                If Len(rom_data) < J + 1 Then Exit For
                                If skip_dash Then
                                    temp_Str = Hex_char_to_Binary(Mid(rom_data, J + 1, 1))
                                    If Not temp_Str = "" Then
                                        ' Takes one character of the binary string: position 4 for
                                        ' the first hex ROM, 3 for the second, 2 for the third and
                                        ' 1 for the fourth. An empty conversion result gives x.
                                        temp_unit = Mid(temp_Str, (5 - numIter), 1)
                                    Else
                                        temp_unit = "x"
                                    End If
                                Else
                                    temp_unit = Mid(rom_data, J + 1, 1)
                                End If
                                ' Any character other than "0" or "1" stores Lx. Example: plain
                                ' data "01x1" loads L0, L1, Lx, L1 into cells 0–3.
                                If temp_unit = "0" Then
                                    spec.Source(part_Name_Index).Mem_data(J) = L0
                                ElseIf temp_unit = "1" Then
                                    spec.Source(part_Name_Index).Mem_data(J) = L1
                                Else
                                    spec.Source(part_Name_Index).Mem_data(J) = Lx

                                End If
                            Next J
                        End If
                    End With
            End Select
NextPart:   part_Name_Index = part_Name_Index + 1
        Next I
    End Sub
    Private Sub Compute_Expander_ckt_is_possible_array(ByRef spec As SpecRecord)
        Dim I As Integer
        ' Entries 0–12 are cleared first, so only combinations found in this spec are left set.
        For I = 0 To 12
            Expander_ckt_is_possible(I) = False
        Next I
        ' Counts come from column 0 of Parts_List_Primitive_count. Each test below sets an entry
        ' when enough parts of a kind exist: two or more of one type, one each of a pair, or two
        ' or more together with at least one inverter.
        If spec.Parts_List_Primitive_count(e_h.syn_nand_1, 0) > 1 Then
            Expander_ckt_is_possible(e_h.syn_nand_1) = True
            Expander_ckt_is_possible(3) = True  ' means OR function must be generated externally
        End If
        If (spec.Parts_List_Primitive_count(e_h.syn_nand_1, 0) > 0) And (spec.Parts_List_Primitive_count(e_h.syn_nor_1, 0) > 0) Then
            Expander_ckt_is_possible(e_h.syn_nand_1) = True
            Expander_ckt_is_possible(e_h.syn_nor_1) = True
            Expander_ckt_is_possible(3) = True 'means OR function must be generated externally
        End If
        If (spec.Parts_List_Primitive_count(e_h.syn_nor_1, 0) > 1) And (Inverter_count_totl > 0) Then
            Expander_ckt_is_possible(e_h.syn_nor_1) = True
            Expander_ckt_is_possible(3) = True 'means OR function must be generated externally
        End If
        If spec.Parts_List_Primitive_count(e_h.syn_nor_2, 0) > 1 Then
            Expander_ckt_is_possible(e_h.syn_nor_2) = True
            Expander_ckt_is_possible(3) = True 'means OR function must be externally generated that way
        End If
        If spec.Parts_List_Primitive_count(e_h.syn_nor_2, 0) > 0 And spec.Parts_List_Primitive_count(e_h.syn_nor_3, 0) > 0 Then
            Expander_ckt_is_possible(e_h.syn_nor_2) = True
            Expander_ckt_is_possible(e_h.syn_nor_3) = True
            Expander_ckt_is_possible(3) = True
        End If
        If spec.Parts_List_Primitive_count(e_h.syn_nor_3, 0) > 1 And Inverter_count_totl > 0 Then  'Oct 99
            Expander_ckt_is_possible(e_h.syn_nor_3) = True
            Expander_ckt_is_possible(3) = True 'means OR function must be generated externally
        End If
        ' The 6 and 9 cases are exclusive: two or three of one with none of the other, or exactly
        ' one of each. Example: counts 1 and 1 set entries 6, 9 and 3, while counts 4 and 0 set
        ' nothing here.
        If spec.Parts_List_Primitive_count(6, 0) >= 2 And spec.Parts_List_Primitive_count(6, 0) <= 3 And spec.Parts_List_Primitive_count(9, 0) = 0 Then
            Expander_ckt_is_possible(6) = True
            Expander_ckt_is_possible(3) = True
        ElseIf spec.Parts_List_Primitive_count(6, 0) = 0 And spec.Parts_List_Primitive_count(9, 0) >= 2 And spec.Parts_List_Primitive_count(9, 0) <= 3 Then
            Expander_ckt_is_possible(9) = True
            Expander_ckt_is_possible(3) = True
        ElseIf spec.Parts_List_Primitive_count(6, 0) = 1 And spec.Parts_List_Primitive_count(9, 0) = 1 Then
            Expander_ckt_is_possible(6) = True
            Expander_ckt_is_possible(9) = True
            Expander_ckt_is_possible(3) = True
        End If
    End Sub
    Private Sub Compute_Filter_enables(ByRef spec As SpecRecord)
        ' Each enable is the negation of its skip switch, further limited by conditions in the
        ' spec.
        Filter_Enable(e_h.syn_f_enforce_Expander_ckt_forbidden) = Not spec.Filter_Skip_SW(e_h.syn_f_enforce_Expander_ckt_forbidden)
        Filter_Enable_Out_dedic = Not spec.Filter_Skip_SW(e_h.syn_f_out_dedic_UTD) And spec.OUT_Dedicated_SW
        Filter_Enable_Out_synch_1 = Not spec.Filter_Skip_SW(1) And spec.OUT_Synchronous_SW And Not spec.FF_sync_SW(dff_ic_min) And (Not spec.dff_count(dff_ic_min) = 1)
        Filter_Enable_Out_synch_2 = Not spec.Filter_Skip_SW(1) And spec.Sequential_Circuit And ((spec.OUT_Synchronous_SW And (spec.IN_SIGNAL_clk_type_count > 1)) Or (Not spec.OUT_Synchronous_SW And (spec.dff_count(2) >= 1)))
        ' The must-use-existing-part filter needs syn_clock mode and at least one part.
        Filter_Enable(e_h.syn_f_must_use_existing_part) = Not spec.Filter_Skip_SW(e_h.syn_f_must_use_existing_part) And Parts_mode = e_h.syn_clock And spec.Part_count_totl > 0
        ' Both dependency filters are off whenever And_Or_ALL_ckt is set.
        Filter_Enable(e_h.syn_f_DKCP_dependency) = Not (spec.Filter_Skip_SW(e_h.syn_f_DKCP_dependency) Or And_Or_ALL_ckt)
        Filter_Enable(e_h.syn_f_OUT_dependency) = Not (spec.Filter_Skip_SW(e_h.syn_f_OUT_dependency) Or And_Or_ALL_ckt)
        ' And binds tighter than Or here, so this filter is off when skipped or when the circuit
        ' is both And_Or_ALL_ckt and combinational.
        Filter_Enable(e_h.syn_f_OUT_faninout_violation) = Not (spec.Filter_Skip_SW(e_h.syn_f_OUT_faninout_violation) Or And_Or_ALL_ckt And spec.Combinational_Circuit)
    End Sub
    Private Sub Initialize_Upstream_list(ByRef spec As SpecRecord)
        Dim J, I As Integer
        With spec
            ' Each part starts with only its own bit in PN for every sink index from 0 to
            ' Snk_count_totl - 2. aSyn and dF are filled only for sequential circuits with DFFs.
            For I = 1 To .Part_count_totl    'Parts_Name_Index
                For J = 0 To .Snk_count_totl - 2 'Start with PO and other uses of a primary output can be entered, but, subsequently deleted.  The PO cannot be a sink
                    PN(I, J) = BIT_ARRAY(I)
                    If Sequential_Circuit_with_DFFs Then
                        aSyn(I, J) = BIT_ARRAY(I)
                        ' Reads the part's Source entry at xstimLast + I, the same numbering as
                        ' Output_number. dF gets the part's bit only for sequential parts with
                        ' fewer than dff_ic_max inputs, and part_number_bit_NONE otherwise.
                        If .Source(.xstimLast + I).Logic_class = e_h.syn_Seq And .Source(.xstimLast + I).Input_count < dff_ic_max Then
                            dF(I, J) = BIT_ARRAY(I)    'could have been a D10, D20, D21, or D30 FF.  They can be used in their DFF state
                        Else
                            dF(I, J) = part_number_bit_NONE
                        End If
                    End If
                Next J
            Next I
        End With
    End Sub
    Friend Sub Initialize_Arrays(ByRef spec As SpecRecord)
        Dim I, dff_index As Integer
        ' Source is built for both SIM and SYN. The SYN tables follow it: input pins come before
        ' permute modes because the latter reads Input_pin, and the upstream list comes after
        ' Source because it reads Source entries.
        Build_Source_array(spec)
        If spec.app = e_h.apptool.SYN Then
            Compute_Input_pin_array(spec)
            Compute_Permute_Mode_array(spec)
            Compute_Expander_ckt_is_possible_array(spec)
            Compute_Filter_enables(spec)
        End If
        If spec.app = e_h.apptool.SYN Then Initialize_Upstream_list(spec)
        ' Sequential parts get consecutive indices keyed by part number. Example: parts comb, dff,
        ' comb, dff give Dff_First_Parts_list_index(2) = 0 and (4) = 1; other entries are not
        ' written.
        If spec.dff_available Then
            dff_index = 0
            For I = 1 To spec.Part_count_totl
                If spec.Parts_list(I).Logic_class = e_h.syn_Seq Then
                    spec.Dff_First_Parts_list_index(I) = dff_index
                    dff_index = dff_index + 1
                End If
            Next I
        End If
    End Sub
End Module
