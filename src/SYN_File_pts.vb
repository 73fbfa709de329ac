Option Strict Off
Option Explicit On
''' <summary>
''' Builds the initial parts list of a circuit specification held in the SpecRecord. Load_Part_data
''' parses one part word and checks it against Part_Info_Array and the reserved names. It reads any
''' count or range through Get_Part_Count_Range_numbers, then appends the part to Parts_list_Initial
''' and saves it per parts section. Parts_list_Initial_Primitive_flag is the shared state: column 0
''' marks a primitive as seen (1 listed, -1 excluded by a zero count), and other columns mark a
''' primitive with a given input count. The Add_ routines read these flags so defaults are added
''' only when nothing was listed, and LOAD_Parts_list_Initial_info rebuilds list and flags from the
''' saved section arrays.
''' </summary>
Module SYN_File_pts

    Friend Function Force_No_And_Or_order(ByRef spec As SpecRecord) As Boolean

        ' True only when primitives 6 to 9 are not flagged, the 1-input inverter flag (3,1) is 1,
        ' and exactly one of AND (4) and OR (5) is flagged while the other gate's input count is
        ' at least 2. For example, (5,0)=1, (4,0)=0 and and_input_count=3 give True. "< 1" treats
        ' both 0 and -1 as not listed.
        Return spec.Parts_list_Initial_Primitive_flag(7, 0) < 1 And spec.Parts_list_Initial_Primitive_flag(8, 0) < 1 And spec.Parts_list_Initial_Primitive_flag(3, 1) = 1 And spec.Parts_list_Initial_Primitive_flag(6, 0) < 1 And spec.Parts_list_Initial_Primitive_flag(9, 0) < 1 And ((spec.Parts_list_Initial_Primitive_flag(4, 0) < 1 And spec.Parts_list_Initial_Primitive_flag(5, 0) = 1 And spec.and_input_count >= 2) Or (spec.Parts_list_Initial_Primitive_flag(4, 0) = 1 And spec.Parts_list_Initial_Primitive_flag(5, 0) < 1 And spec.or_input_count >= 2))

    End Function

    ''' <summary>
    ''' Appends a copy of the first Part_Info_Array entry from 2 to 12 whose Primitive matches, with
    ''' the given count operator and lo/hi range; if none matches, nothing changes. The count is
    ''' bumped before storing, so entries are 1-based. Flags are set for the requested Input_count,
    ''' but the stored Input_count is only ever raised: if the entry has 2 inputs and 1 is
    ''' requested, (Primitive,1) is flagged while the entry keeps 2.
    ''' </summary>
    Private Sub Insert_part_5(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef Primitive As Integer, ByRef Input_count As Integer, ByRef op As String, ByRef lo As Integer, ByRef hi As Integer)
        Dim I As Integer

        For I = 2 To 12
            If Part_Info_Array(I).Primitive = Primitive Then
                spec.Parts_list_Initial_Primitive_flag(Primitive, 0) = 1
                spec.Parts_list_Initial_Primitive_flag(Primitive, Input_count) = 1
                spec.Initial_part_name_count_totl = spec.Initial_part_name_count_totl + 1
                spec.Parts_list_Initial(spec.Initial_part_name_count_totl) = Part_Info_Array(I)
                spec.Parts_list_Initial(spec.Initial_part_name_count_totl).Part_count_op = op
                spec.Parts_list_Initial(spec.Initial_part_name_count_totl).Part_count_lo = lo
                spec.Parts_list_Initial(spec.Initial_part_name_count_totl).Part_count_hi = hi
                If Input_count > spec.Parts_list_Initial(spec.Initial_part_name_count_totl).Input_count Then
                    spec.Parts_list_Initial(spec.Initial_part_name_count_totl).Input_count = Input_count
                End If
                Exit For
            End If
        Next I
    End Sub

    Friend Sub Insert_part(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef Primitive As Integer, ByRef Input_count As Integer)

        ' Default quantity for an added part is operator " " with range 0 to 31, the same ceiling
        ' Get_Part_Count_Range_numbers enforces for SYN.
        Insert_part_5(spec, buff, Primitive, Input_count, " ", 0, 31)

    End Sub

    Private Sub Fill_In_Inverters(ByRef spec As SpecRecord, ByRef buff As BufferRecord)
        Dim I As Integer
        Dim In_gate_sum As Integer
        Dim In_sum As Integer
        Dim Xstim_ded_OUT As Integer

        ' Only parts already in Parts_list_Initial when this runs are counted. In_sum is the
        ' non-clock stimulus count less Out_ded_OUT_sync_correction plus every part's maximum
        ' quantity; In_gate_sum is 1 plus each part's maximum quantity times its input count.
        In_sum = spec.Xstim_count_wo_clks - Out_ded_OUT_sync_correction
        In_gate_sum = 1
        Xstim_ded_OUT = 0
        For I = 1 To spec.Initial_part_name_count_totl
            In_sum = In_sum + spec.Parts_list_Initial(I).Part_count_hi
            In_gate_sum = In_gate_sum + spec.Parts_list_Initial(I).Part_count_hi * spec.Parts_list_Initial(I).Input_count
        Next I

        ' The smaller sum, capped at 31, becomes the inverter maximum. With 4 stimuli, a
        ' correction of 0 and one 2-input part with hi 2, In_sum is 6 and In_gate_sum is 5, so 5
        ' is used.
        If In_sum < In_gate_sum Then
            Xstim_ded_OUT = In_sum
        Else
            Xstim_ded_OUT = In_gate_sum
        End If

        If Xstim_ded_OUT > 31 Then Xstim_ded_OUT = 31

        Insert_part_5(spec, buff, 3, 1, "-", 0, Xstim_ded_OUT)            '3=inv

    End Sub

    Private Function gates_specified(ByRef spec As SpecRecord) As Boolean
        Dim I As Integer

        ' A -1 flag from a part excluded with a zero count also counts, so an excluded gate still
        ' blocks the defaults.
        For I = 4 To 9
            If spec.Parts_list_Initial_Primitive_flag(I, 0) <> 0 Then Return True
        Next I

        Return False

    End Function

    Friend Sub Add_Parts_to_Parts_list_Initial(ByRef spec As SpecRecord, ByRef buff As BufferRecord)

        ' AND and OR are chosen the same way. A combinational circuit with Option_ON(0) gets 2
        ' inputs, and one whose input count is 2 to 10 gets that count. A combinational circuit
        ' with a count of 0 or 1 gets no gate. Every other case gets 2 inputs, including a
        ' sequential circuit or a count above 10. For example, a combinational circuit with
        ' and_input_count 12 and the option off gets a 2-input AND.
        If gates_specified(spec) Then Exit Sub

        'PARTS section is empty so load it with the default parts
        If spec.Combinational_Circuit And spec.Option_ON(0) Then
            Insert_part(spec, buff, 4, 2)                                   'plus_mode and Or_invert   4=and, 2=alloc
        ElseIf spec.Combinational_Circuit And spec.and_input_count >= 2 And spec.and_input_count <= 10 Then
            Insert_part(spec, buff, 4, spec.and_input_count)                'and_s command
        ElseIf Not (spec.Combinational_Circuit And spec.and_input_count >= 0 And spec.and_input_count < 2) Then
            Insert_part(spec, buff, 4, 2)
        End If
        If spec.Combinational_Circuit And spec.Option_ON(0) Then
            Insert_part(spec, buff, 5, 2)                                   'plus_mode and Or_invert
        ElseIf spec.Combinational_Circuit And spec.or_input_count >= 2 And spec.or_input_count <= 10 Then
            Insert_part(spec, buff, 5, spec.or_input_count)                 'or_s command
        ElseIf Not (spec.Combinational_Circuit And spec.or_input_count >= 0 And spec.or_input_count < 2) Then
            Insert_part(spec, buff, 5, 2)
        End If
        ' A flip-flop goes in only when none of primitives 10, 11 and 12 has any column-0 flag, -1
        ' included.
        If spec.Sequential_Circuit And spec.Parts_list_Initial_Primitive_flag(10, 0) = 0 And spec.Parts_list_Initial_Primitive_flag(11, 0) = 0 And spec.Parts_list_Initial_Primitive_flag(12, 0) = 0 Then Insert_dff(spec, buff)

    End Sub

    Friend Sub Add_Inverters_to_Parts_list_Initial(ByRef spec As SpecRecord, ByRef buff As BufferRecord)

        ' Only the 1-input flag (3,1) is checked; 1 or -1 both skip the fill, so an inverter
        ' excluded with a zero count stays excluded.
        If spec.Parts_list_Initial_Primitive_flag(3, 1) <> 0 Then Exit Sub 'inverters present
        Fill_In_Inverters(spec, buff)

    End Sub

    Private Function Digits_0_to_9(ByRef string_in As String) As Boolean
        Dim I As Integer

        ' Every character must be a digit or a space, so an empty or all-space string passes,
        ' while signs and decimal points fail.
        For I = 1 To Len(string_in)
            If Not ((Mid(string_in, I, 1) >= "0" And Mid(string_in, I, 1) <= "9") Or Mid(string_in, I, 1) = " ") Then Return False
        Next I
        Return True
    End Function

    ' Get Initial_part_name count info
    Private Sub Get_Part_Count_Range_numbers(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef Part_buffer As PartRecord, ByRef Raw_part_name As String)
        Dim next_word_op As String
        Dim number_in_string As String

        '.sensitivities\t (parts:nf-100)     - range
        '\t=nn                               - force range
        '\t<nn                               - maximum range
        SKIP_LEADING_SPACES_and_TABS(spec, False, True, False, False)
        ' Only "=" or "<" after the part name starts a count; any other character is pushed back
        ' with BACKUP_CHAR so the caller reads it again.
        next_word_op = GET_NEXT_CHAR(spec, True, False, False, True, False)
        If next_word_op = "=" Or next_word_op = "<" Then
            Part_buffer.Part_count_op = next_word_op
            ' "-" ends the word here so that in "=2-6" only 2 is read, leaving the dash for the
            ' range check below.
            number_in_string = GET_NEXT_WORD(spec, buff, " ,;:-")
            If Digits_0_to_9(number_in_string) AndAlso Trim(number_in_string) <> "" Then
                If Part_buffer.Part_count_op = "=" Then
                    Part_buffer.Part_count_hi = CInt(number_in_string)
                    Part_buffer.Part_count_lo = Part_buffer.Part_count_hi
                ElseIf spec.app = apptool.SIM Then
                    put_error_at_line_and_quit(spec, buff, "Part quantity error - part ""<n"" syntax is only allowed for Logic Design Auto")
                ElseIf CInt(number_in_string) < 2 Then
                    Part_buffer.Part_count_hi = 0
                Else
                    Part_buffer.Part_count_hi = CInt(number_in_string) - 1
                End If
            Else
                put_error_at_line_and_quit(spec, buff, """" & RTrim(Raw_part_name) & """ count field in error")
            End If
            If Part_buffer.Part_count_op = "=" Then
                If spec.app = apptool.SYN And Part_buffer.Part_count_hi > 31 Then
                    put_error_at_line_and_quit(spec, buff, """" & RTrim(Raw_part_name) & "=" & RTrim(number_in_string) & """ exceeds the SYN limit of " & 31 & " parts")
                    Exit Sub
                ElseIf spec.app = apptool.SIM And Part_buffer.Part_count_hi > 1000 Then
                    put_error_at_line_and_quit(spec, buff, """" & RTrim(Raw_part_name) & "=" & RTrim(number_in_string) & """ exceeds the SIM limit of " & 1000 & " parts")
                    Exit Sub
                End If

                SKIP_LEADING_SPACES_and_TABS(spec, False, True, False, False)
                next_word_op = GET_NEXT_CHAR(spec, True, False, False, True, False)
                ' After "=n", a dash makes a range n-m. An m below n is an error and an m equal to
                ' n keeps "=". A larger m switches the operator to "-" with hi m, so "=2-6" gives
                ' lo 2 and hi 6.
                If next_word_op = "-" Then
                    If spec.app = apptool.SIM Then
                        put_error_at_line_and_quit(spec, buff, "Part quantity error - part range ""n-m"" syntax is only allowed for Logic Design Auto")
                        Exit Sub
                    End If

                    number_in_string = GET_NEXT_WORD(spec, buff, " ,;:")
                    If Digits_0_to_9(number_in_string) Then
                        If CInt(number_in_string) < Part_buffer.Part_count_hi Then
                            put_error_at_line_and_quit(spec, buff, """" & RTrim(Raw_part_name) & """ 2nd number is < 1st number")
                        ElseIf CInt(number_in_string) <> Part_buffer.Part_count_hi Then
                            Part_buffer.Part_count_op = "-"
                            Part_buffer.Part_count_hi = CInt(number_in_string)
                        End If
                    Else
                        put_error_at_line_and_quit(spec, buff, """" & RTrim(Raw_part_name) & """ count field in error")
                    End If
                    ' The range end can exceed the first number, so it is checked against 31
                    ' again.
                    If spec.app = apptool.SYN And Part_buffer.Part_count_hi > 31 Then
                        put_error_at_line_and_quit(spec, buff, """" & RTrim(Raw_part_name) & " " & Part_buffer.Part_count_lo & "-" & RTrim(number_in_string) & """ exceeds the SYM limit of " & 31 & " parts")
                        Exit Sub
                    End If

                Else
                    BACKUP_CHAR(spec, 1, True)
                End If
            End If
        Else
            BACKUP_CHAR(spec, 1, True)
        End If

    End Sub

    'syntax fred(3), fred = 3, fred<3, fred3  all special casing finished here EXCEPT
    'syntax fred-5 (allows range of parts for LD-Auto)
    Friend Sub Load_Part_data(ByRef spec As SpecRecord, ByRef buff As BufferRecord)
        Dim I As Integer
        Dim next_word_hold As String
        Dim next_word_lc As String
        Dim Part_buffer As PartRecord
        Dim Part_name As String
        Dim Part_input_count_string As String
        Dim Input_count As Integer

        'ff@
        'fred10
        'fred(9)
        'fred10(9)
        'rom
        'fred

        Part_buffer = New PartRecord
        Dim plus_type_part As Boolean = False
        next_word_hold = spec.next_word
        next_word_lc = LCase(next_word_hold)
        ' Part_name keeps the Name_Extract result only for parts Part_and_thru_xnor accepts and
        ' for rom/rom4; any other part uses the whole trimmed lowercase word.
        Part_name = Name_Extract(next_word_lc)
        If Part_and_thru_xnor(Part_name) Then
            plus_type_part = True
        ElseIf Not (Part_name = "rom" Or Part_name = "rom4") Then
            Part_name = LCase(Trim(spec.next_word))
        End If
        ' Text after the 5-character "conn_" prefix, in its original case, becomes
        ' Output_conn_name. "output" and "conn_" skip checking and counting, and the sub returns
        ' at the label.
        If Left(Part_name, 5) = "conn_" Then
            spec.Output_conn_name = Mid(Trim(spec.next_word), 6)
            Part_name = "conn_"
        End If
        If Part_name = "output" Or Part_name = "conn_" Then GoTo BUMP_part_buffer3

        Part_input_count_string = ""
        Part_input_count_string = Number_Extract(spec.next_word)
        If Part_input_count_string = "" Then
            Input_count = -1 'if Input_count not specified default it later in the "ParPrep" primitive selection processor
        Else
            Input_count = CInt(Part_input_count_string)
        End If

        Dim Xr() As String = Split_String_to_Array(Reserved_part_names)
        Dim iix1 As Integer = UBound(Xr)
        Dim irx As Integer
        For irx = 0 To iix1
            ' The whole lowercased word, not the extracted name, is compared with each reserved
            ' name, ignoring case.
            If next_word_lc = LCase(Xr(irx)) Then put_error_at_line_and_quit(spec, buff, "part name """ & next_word_hold & """ is Reserved for Future Library expansion.  Error")
        Next irx

        Dim Legal_name As Boolean = False
        Dim Name As String = Name_Extract(next_word_lc)
        If Name <> "" Then Legal_name = True
        If Not Legal_name Then 'if full name not recognized then seek partial name recognition
            For I = 21 To 98
                If next_word_lc = LCase(Part_Info_Array(I).Name_) Then     'verifies that name is included in Part_Info_Array
                    Legal_name = True
                    Name = next_word_lc
                    Exit For
                End If
            Next I
        End If

        Dim Info_point As Integer
        If Legal_name Then
            ' The first matching entry from 2 upward is copied into Part_buffer, so the buffer
            ' takes its primitive, input count and count fields.
            For I = 2 To 98
                If Name = LCase(Part_Info_Array(I).Name_) Then     'verifies that name is included in Part_Info_Array
                    Info_point = I
                    Part_buffer = Part_Info_Array(I)
                    Exit For
                End If
            Next I
        End If

        If Not Legal_name Then
            put_error_at_line_and_quit(spec, buff, "illegal part type """ & next_word_hold & """")
        ElseIf spec.app = apptool.SYN And (Part_Info_Array(Info_point).Logic_class = clss.osc Or Part_Info_Array(Info_point).Logic_class = clss.mem Or Part_Info_Array(Info_point).Logic_class = clss.macro) Then
            put_error_at_line_and_quit(spec, buff, "Oscillator, Memory, and MSI/Macro parts cannot be used with Logic Design Auto")
        End If

        If Part_name = "rom" Or Part_name = "rom4" Then
            Dim under_score_point As Integer = InStr(next_word_hold, "_")
            ' ROM data is the text after the first underscore of the original-case word; if there
            ' is no underscore or nothing after it, the data is empty.
            If under_score_point > 0 AndAlso Len(next_word_hold) > under_score_point Then
                Part_buffer.Rom_data = Mid(next_word_hold, under_score_point + 1)
            Else
                Part_buffer.Rom_data = ""
            End If
        End If

        ' An explicit input count only raises the catalogue count; the -1 of an unstated count
        ' never does.
        If plus_type_part And Input_count > Part_buffer.Input_count Then Part_buffer.Input_count = Input_count

        If spec.NETLIST_Section_SIM = False Then
            For I = 1 To spec.Initial_part_name_count_totl
                ' Outside the SIM netlist section, repeating a primitive with the same input count
                ' is an error.
                If spec.Parts_list_Initial(I).Primitive = Part_buffer.Primitive And spec.Parts_list_Initial(I).Input_count = Part_buffer.Input_count Then put_error_at_line_and_quit(spec, buff, "multiple """ & next_word_hold & """ parts")
            Next I
        End If

        Get_Part_Count_Range_numbers(spec, buff, Part_buffer, next_word_hold)

BUMP_part_buffer3:
        Dim output_part As Boolean = False
        If Part_name = "output" Or Part_name = "conn_" Then
            output_part = True
            Exit Sub
        End If

        ' Any count whose maximum ends up 0 ("=0", "<1") excludes the part, which is flagged -1
        ' and not listed. Column 0 becomes -1 only if it was 0, so an earlier listing of the same
        ' primitive keeps 1.
        If Part_buffer.Part_count_op <> " " And Part_buffer.Part_count_hi = 0 Then
            If spec.Parts_list_Initial_Primitive_flag(Part_buffer.Primitive, 0) = 0 Then spec.Parts_list_Initial_Primitive_flag(Part_buffer.Primitive, 0) = -1
            spec.Parts_list_Initial_Primitive_flag(Part_buffer.Primitive, Part_buffer.Input_count) = -1      'flag part as illegal
            Exit Sub
        End If

        If output_part Then put_error_at_line_and_quit(spec, buff, """output"" or ""conn_xxx"" must be last in the PARTS section")

        ' Each part is saved by section in Part_buffer_Array with the running total in
        ' Initial_part_name_count_totl_Array, which LOAD_Parts_list_Initial_info reads back.
        spec.Initial_part_name_count_totl += 1
        spec.Initial_part_name_count_totl_Array(spec.Parts_Section_count) = spec.Initial_part_name_count_totl
        spec.Part_buffer_Array(spec.Parts_Section_count, spec.Initial_part_name_count_totl) = Part_buffer
        spec.Parts_list_Initial_Primitive_flag(Part_buffer.Primitive, 0) = 1      'flag the part as a legal part name
        spec.Parts_list_Initial_Primitive_flag(Part_buffer.Primitive, Part_buffer.Input_count) = 1      'flag the part as a legal part name and input_count
        spec.Parts_list_Initial(spec.Initial_part_name_count_totl) = Part_buffer

    End Sub

    Friend Sub LOAD_Parts_list_Initial_info(ByRef spec As SpecRecord)
        Dim I As Integer

        ' Only parts Load_Part_data saved for the current section are restored, with both flags
        ' set to 1. Parts added by Insert_part_5 and -1 flags are not recreated, and existing
        ' flags are not cleared.
        spec.Initial_part_name_count_totl = spec.Initial_part_name_count_totl_Array(spec.Parts_Section_count)
        For I = 1 To spec.Initial_part_name_count_totl
            spec.Parts_list_Initial_Primitive_flag(spec.Part_buffer_Array(spec.Parts_Section_count, I).Primitive, 0) = 1
            spec.Parts_list_Initial_Primitive_flag(spec.Part_buffer_Array(spec.Parts_Section_count, I).Primitive, spec.Part_buffer_Array(spec.Parts_Section_count, I).Input_count) = 1
            spec.Parts_list_Initial(I) = spec.Part_buffer_Array(spec.Parts_Section_count, I)
        Next I

    End Sub

End Module
