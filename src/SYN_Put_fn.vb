Module SYN_Put_fn
    ''' <summary>
    ''' Numbers 1, 2 and 3 append the letters L, H and X. The only caller passes a Perm_number value
    ''' that it has already checked to be at most 3.
    ''' </summary>
    Private Sub put_mgr_LHX(ByRef spec As SpecRecord, ByRef Number As Integer)
        spec.netlist_string &= Mid$("LHX0", Number, 1)
    End Sub
    ''' <summary>
    ''' Appends one netlist entry for position n, either as an L/H/X letter or as a number lowered
    ''' by 3. When NLst_dupt is set, numeric entries come from Perm_number_dupt instead of
    ''' Perm_number.
    ''' </summary>
    Private Sub put_number_or_LHX(ByRef spec As SpecRecord, ByVal NLst_dupt As Boolean, ByVal n As Integer)
        Dim p, net_out As Integer
        ' net_out starts as the raw number and is replaced by its position in Xstim_sort_order,
        ' except in rerun or filter sections, which keep the raw order. For example,
        ' Perm_number(n) = 7 with Xstim_sort_order(5) = 7 gives net_out 5, printed as 2.
        net_out = spec.Perm_number(n)
        If spec.NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist = False Then
            ' The search starts at 4 because numbers 1 to 3 are written as letters below and never
            ' need a sorted position.
            For p = 4 To spec.xstimLast
                If spec.Perm_number(n) = Xstim_sort_order(p) Then
                    net_out = p
                    Exit For
                End If
            Next p
        End If
        If spec.Perm_number(n) <= 3 Then
            put_mgr_LHX(spec, spec.Perm_number(n))
        ElseIf spec.Perm_number(n) <= spec.xstimLast Then
            If NLst_dupt = True Then
                spec.netlist_string &= spec.Perm_number_dupt(n) - 3
            Else
                spec.netlist_string &= net_out - 3
            End If
        Else
            If NLst_dupt = True Then
                spec.netlist_string &= spec.Perm_number_dupt(n) - 3
            Else
                spec.netlist_string &= spec.Perm_number(n) - 3
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds spec.netlist_string with the builder for the current tool, then writes it as one
    ''' labelled report line. NLst_Initial only affects the SYN builder, and NLst_dupt affects the
    ''' SYN builder and also picks the label.
    ''' </summary>
    Friend Sub Print_circuit_netlist(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByVal NLst_Initial As Boolean, ByVal NLst_dupt As Boolean)


        If spec.app = apptool.SIM Then
            Calculate_circuit_netlist_SIM(spec)
        Else
            Calculate_circuit_netlist_SYN(spec, NLst_Initial, NLst_dupt)
        End If
        If NLst_dupt = True Then
            sy_put_mgr(buff, "netlist_dupt - ")
        Else
            sy_put_mgr(buff, "NETLIST ")
        End If
        sy_put_line_mgr(buff, spec.netlist_string)
    End Sub
    ''' <summary>
    ''' Regroups the current section's initial netlist: inputs of one part are joined by commas,
    ''' parts are separated by two spaces, and the output connections follow, separated by single
    ''' spaces. Tokens are taken in order of initial part type, then instance up to Part_count_hi,
    ''' then input, so the list must hold that many tokens plus Output_conn_input_count or indexing
    ''' fails. For example, one type with Part_count_hi 2 and Input_count 2, one output and tokens
    ''' "1 2 3 4 5" give "1,2  3,4  5".
    ''' </summary>
    Private Sub Calculate_circuit_netlist_SIM(ByRef spec As SpecRecord)
        Dim sim_netlist_buffer As String = spec.NETLIST_initial(spec.Netlist_Section_count)

        Dim l_g, m, n, p As Integer
        Dim Initial_netlist_Buff As String = ""
        '   1) Build SIM-netlist_initial
        Dim netListArray As String() = Split(Trim(sim_netlist_buffer), " ")
        Dim k As Integer = 0
        For m = 1 To spec.Initial_part_name_count_totl
            For l_g = 1 To spec.Parts_list_Initial(m).Part_count_hi
                For n = 1 To spec.Parts_list_Initial(m).Input_count
                    Initial_netlist_Buff &= netListArray(k)
                    k = k + 1
                    If n <> spec.Parts_list_Initial(m).Input_count Then
                        Initial_netlist_Buff &= ","
                    Else
                        Initial_netlist_Buff &= "  "
                    End If
                Next n
            Next l_g
        Next m
        For p = 0 To spec.Output_conn_input_count - 1
            Initial_netlist_Buff &= netListArray(k + p) & " "
        Next p
        ' Trim drops the space left after the last output entry.
        spec.netlist_string = Trim(Initial_netlist_Buff)
    End Sub
    ''' <summary>
    ''' Walks the tokens the same way as Calculate_circuit_netlist_SIM but returns the text instead
    ''' of storing it. It separates parts with one space, joins outputs with commas and renumbers
    ''' numeric tokens relative to Xstim_count.
    ''' </summary>
    Friend Function Calculate_circuit_netlist_SIM_MSI(ByRef spec As SpecRecord) As String
        Dim sim_netlist_buffer As String = spec.NETLIST_initial(spec.Netlist_Section_count)

        Dim l_g, m, n, p As Integer
        Dim Initial_netlist_Buff As New String("")
        '   1) Build SIM-netlist_initial
        Dim netElement As String
        Dim netListArray As String() = Split(Trim(sim_netlist_buffer), " ")
        Dim k As Integer = 0
        Dim p_sum As Integer = 0
        For m = 1 To spec.Initial_part_name_count_totl
            For l_g = 1 To spec.Parts_list_Initial(m).Part_count_hi
                For n = 1 To spec.Parts_list_Initial(m).Input_count
                    netElement = netListArray(k)
                    ' Non-numeric tokens pass through unchanged. With Xstim_count 4, the input
                    ' token "3" becomes "I3" and "6" becomes "2".
                    If IsNumeric(netElement) Then
                        If CInt(netElement) <= spec.Xstim_count Then
                            netElement = "I" & netElement
                        Else
                            ' The Integer result is turned back into text when it is assigned to
                            ' netElement.
                            netElement = CInt(netElement) - spec.Xstim_count
                        End If
                    End If
                    Initial_netlist_Buff &= netElement
                    k = k + 1
                    If n <> spec.Parts_list_Initial(m).Input_count Then
                        Initial_netlist_Buff &= ","
                    Else
                        Initial_netlist_Buff &= " "
                    End If
                Next n
                p_sum += CInt(Part_param(spec.Parts_list_Initial(m).Name_, "subpt_cnt_total"))
            Next l_g
        Next m
        For p = 0 To spec.Output_conn_input_count - 1
            Dim datum As String = netListArray(k + p)
            If IsNumeric(datum) Then
                datum = CInt(datum) - spec.Xstim_count
            End If
            ' A comma follows every output but the last, so the result has no trailing separator.
            If p < (spec.Output_conn_input_count - 1) Then
                Initial_netlist_Buff &= datum & ","
            Else
                Initial_netlist_Buff &= datum
            End If
        Next p
        Calculate_circuit_netlist_SIM_MSI = Trim(Initial_netlist_Buff)
    End Function
    ''' <summary>
    ''' Writes one entry per input of every part in Parts_list order, with n as a running 1-based
    ''' index into Perm_number shared by all parts. Inputs are comma-joined and each part is
    ''' followed by two spaces. For example, two 2-input parts outside initial mode give "a,b  c,d
    ''' ", and entry 5 is then added for the output.
    ''' </summary>
    Friend Sub Calculate_circuit_netlist_SYN(ByRef spec As SpecRecord, ByVal NLst_Initial As Boolean, ByVal NLst_dupt As Boolean)
        Dim part_num, input_num As Integer
        Dim n As Integer = 1
        Dim loop_exit As Boolean = False
        spec.netlist_string = ""
        For part_num = 1 To spec.Part_count_totl
            For input_num = 1 To spec.Parts_list(part_num).Input_count
                ' In initial mode only the first Netlist_number_inx entries exist, so the walk
                ' stops at the first input past that count and leaves both loops through
                ' loop_exit.
                If NLst_Initial = False Or n <= spec.Netlist_number_inx Then
                    put_number_or_LHX(spec, NLst_dupt, n)
                    n = n + 1
                    If input_num <> spec.Parts_list(part_num).Input_count Then
                        spec.netlist_string &= ","
                    End If
                Else
                    loop_exit = True
                    Exit For
                End If
            Next input_num
            If loop_exit = True Then Exit For
            ' Two spaces are written after every completed part, so the text before the final
            ' entry always ends with two spaces.
            spec.netlist_string &= "  "
        Next part_num
        ' Outside initial mode exactly one more entry, at index n, follows the parts. In initial
        ' mode each entry left up to Netlist_number_inx is written with two trailing spaces; after
        ' an early exit n already exceeds the count, so none are written.
        If NLst_Initial = False Then
            put_number_or_LHX(spec, NLst_dupt, n)
        Else
            Do While n <= spec.Netlist_number_inx
                put_number_or_LHX(spec, NLst_dupt, n)
                spec.netlist_string &= "  "
                n = n + 1
            Loop
        End If
    End Sub
    ''' <summary>
    ''' For SYN runs without a synthesized result, writes the number of initial part types and then
    ''' each type with its count range. In every case it then fills Perm_number, which
    ''' put_number_or_LHX reads, from the current section's Netlist_number column.
    ''' </summary>
    Friend Sub Print_NLst_Initial_Parts_and_Netlist(ByRef spec As SpecRecord, ByRef buff As BufferRecord)
        Dim i, j, term_nmbr As Integer
        If spec.app = apptool.SYN And spec.Current_Result <> Logic_result.result_synthesized_circuit Then
            If spec.app = apptool.SYN Then
                sy_put_mgr(buff, " " & CStr(spec.Initial_part_name_count_totl))
                sy_put_mgr(buff, " part type" & s_null(spec.Initial_part_name_count_totl) & " - ")
                For i = 1 To spec.Initial_part_name_count_totl
                    Print_Parts_list_Initial_name_and_range(spec, buff, i = 1, i, spec.Parts_list_Initial)
                Next i
                sy_put_line_mgr(buff, "")
            End If
        End If
        ' term_nmbr is the slot for the first output connection. For example, Netlist_number_inx
        ' 10 with 3 output inputs gives 8, so slots 1 to 7 copy Netlist_number and slot 8 takes
        ' Output_conn_input_numbers(0).
        term_nmbr = spec.Netlist_number_inx - spec.Output_conn_input_count + 1
        For j = 1 To term_nmbr - 1
            spec.Perm_number(j) = spec.Netlist_number(j, spec.Netlist_Section_count)
        Next j
        spec.Perm_number(term_nmbr) = spec.Output_conn_input_numbers(0)
    End Sub
    ''' <summary>
    ''' Writes " name" and adds "=count" only when the count is above 1, so a single part shows its
    ''' name alone.
    ''' </summary>
    Private Sub print_part_name_and_count(ByRef buff As BufferRecord, ByRef name_count As Integer, ByRef previous_name As String)
        sy_put_mgr(buff, " " & RTrim(previous_name))
        If name_count > 1 Then sy_put_mgr(buff, "=" & CStr(name_count))
    End Sub
    ''' <summary>
    ''' Class 2 parts with more than two inputs get the input count appended, so name "G" with 3
    ''' inputs gives "G3". All other parts print the name with trailing spaces removed.
    ''' </summary>
    Friend Function Part_Name_plus_Input_count(ByRef name_ As String, ByRef logic_class As Integer, ByRef input_count As Integer) As String
        If logic_class = 2 And input_count > 2 Then
            Part_Name_plus_Input_count = RTrim(name_) & CStr(input_count)
        Else
            Part_Name_plus_Input_count = RTrim(name_)
        End If
    End Function
    ''' <summary>
    ''' In rerun or filter sections the section number is shown in parentheses. Otherwise
    ''' Circuit_solutions_count is shown only when a solution was found, and nothing is written when
    ''' none was.
    ''' </summary>
    Friend Sub Print_parts_list_1(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByVal solution_found As Boolean)
        If spec.NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist = True Then
            sy_put_mgr(buff, "(" & CStr(spec.Netlist_Section_count) & ")")
        Else
            If solution_found = True Then sy_put_mgr(buff, "(" & CStr(Circuit_solutions_count) & ")")
        End If
    End Sub
    Friend Sub Print_parts_list_2(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef new_line As Boolean)
        If spec.app = apptool.SIM Then
            Print_parts_list_2_SIM(spec, buff, new_line)
        Else
            Print_parts_list_2_SYN(spec, buff, new_line)
        End If
    End Sub
    ''' <summary>
    ''' The heading total is the sum of Part_count_hi over all initial part types, and the singular
    ''' "PART" appears only for a total of exactly 1. Each type then follows with its own
    ''' Part_count_hi.
    ''' </summary>
    Private Sub Print_parts_list_2_SIM(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef new_line As Boolean)
        Dim part_name_count As Integer = 0
        Dim i As Integer
        With spec
            For i = 1 To .Initial_part_name_count_totl
                part_name_count += .Parts_list_Initial(i).Part_count_hi
            Next i
            sy_put_mgr(buff, " " & CStr(part_name_count) & " ")
            If part_name_count = 1 Then
                sy_put_mgr(buff, "PART")
            Else
                sy_put_mgr(buff, "PARTS")
            End If
            For i = 1 To .Initial_part_name_count_totl
                print_part_name_and_count(buff, .Parts_list_Initial(i).Part_count_hi, Part_Name_plus_Input_count(.Parts_list_Initial(i).Name_, .Parts_list_Initial(i).Logic_class, .Parts_list_Initial(i).Input_count))
            Next i
            If new_line = True Then sy_put_line_mgr(buff, "")
        End With
    End Sub
    ''' <summary>
    ''' Counts runs of consecutive Source entries from partFirst to partLast that share a name and
    ''' input count, so the sequence A, A, B, A prints " A=2 B A". Logic class is not compared; it
    ''' is taken from the first entry of each run. The seed is read from partFirst and the loop
    ''' starts there too, so that entry counts 1 on the first pass, and the run still open at the
    ''' end is written after the loop.
    ''' </summary>
    Private Sub Print_parts_list_2_SYN(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef new_line As Boolean)
        Dim part_name_count As Integer = 0
        With spec
            sy_put_mgr(buff, " " & CStr(.Part_count_totl) & " ")
            If .Part_count_totl = 1 Then
                sy_put_mgr(buff, "PART")
            Else
                sy_put_mgr(buff, "PARTS")
            End If
            Dim name_x As String = .Source(.partFirst).Name_
            Dim logic_class_x As Integer = .Source(.partFirst).Logic_class
            Dim input_count_x As Integer = .Source(.partFirst).Input_count
            For ii As Integer = .partFirst To .partLast
                If .Source(ii).Name_ = name_x And .Source(ii).Input_count = input_count_x Then
                    part_name_count += 1
                Else
                    print_part_name_and_count(buff, part_name_count, Part_Name_plus_Input_count(name_x, logic_class_x, input_count_x))
                    part_name_count = 1
                    name_x = .Source(ii).Name_
                    logic_class_x = .Source(ii).Logic_class
                    input_count_x = .Source(ii).Input_count
                End If
            Next ii
            print_part_name_and_count(buff, part_name_count, Part_Name_plus_Input_count(name_x, logic_class_x, input_count_x))
            If new_line = True Then sy_put_line_mgr(buff, "")
        End With
    End Sub
    ''' <summary>
    ''' The type name also goes into spec.Parts_list_initial_String, but the range goes only to the
    ''' report. Part_count_op " " adds nothing, "-" writes "=lo-hi" and "=" writes the exact count.
    ''' Any other operator is written followed by Part_count_hi + 1, so hi 2 gives the operator then
    ''' 3.
    ''' </summary>
    Friend Sub Print_Parts_list_Initial_name_and_range(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef first As Boolean, ByRef i As Integer, ByRef Parts_list_Initial_local() As PartRecord)
        If first = False Then
            sy_put_mgr(buff, ", ")
        End If
        sy_put_mgr(buff, Part_Name_plus_Input_count(Parts_list_Initial_local(i).Name_, Parts_list_Initial_local(i).Logic_class, Parts_list_Initial_local(i).Input_count))
        spec.Parts_list_initial_String &= "  " & Part_Name_plus_Input_count(Parts_list_Initial_local(i).Name_, Parts_list_Initial_local(i).Logic_class, Parts_list_Initial_local(i).Input_count)
        If Parts_list_Initial_local(i).Part_count_op <> " " Then
            If Parts_list_Initial_local(i).Part_count_op = "-" Then
                sy_put_mgr(buff, "=" & CStr(Parts_list_Initial_local(i).Part_count_lo) & "-" & CStr(Parts_list_Initial_local(i).Part_count_hi))
            Else
                sy_put_mgr(buff, Parts_list_Initial_local(i).Part_count_op)
                If Parts_list_Initial_local(i).Part_count_op = "=" Then
                    sy_put_mgr(buff, CStr(Parts_list_Initial_local(i).Part_count_hi))
                Else
                    sy_put_mgr(buff, CStr(Parts_list_Initial_local(i).Part_count_hi + 1))
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Names whose netlist number is past xstimLast get "_" plus the number minus 3, so xstimLast 6
    ''' and number 9 give "name_6". Numbers up to xstimLast print the bare name.
    ''' </summary>
    Friend Sub Print_PL_name_and_inx(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef namex As String, ByRef netlst_number_int As Integer)
        sy_put_mgr(buff, RTrim(namex))
        If netlst_number_int >= spec.xstimLast + 1 Then
            sy_put_mgr(buff, "_" & CStr(netlst_number_int - 3))
        End If
    End Sub
    ''' <summary>
    ''' put_error and put_error_at_line only raise the count, so several errors can be reported
    ''' before this check closes the current line and raises error 2100.
    ''' </summary>
    Friend Sub QUIT_if_Errors(ByRef spec As SpecRecord, ByRef buff As BufferRecord)
        If spec.ERROR_COUNT > 0 Then
            sy_put_line_mgr(buff, "")
            Err.Raise(2100)
        End If
    End Sub
    ''' <summary>
    ''' Counts the error without stopping, so reporting can go on until QUIT_if_Errors is reached.
    ''' </summary>
    Friend Sub put_error(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef message As String)
        sy_put_line_mgr(buff, " " & message)
        spec.ERROR_COUNT = spec.ERROR_COUNT + 1
    End Sub
    ''' <summary>
    ''' Logs and counts the message, then raises error 2100 at once instead of waiting for
    ''' QUIT_if_Errors.
    ''' </summary>
    Friend Sub put_error_and_quit(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef message As String)
        put_error(spec, buff, message)
        sy_put_line_mgr(buff, "")
        Err.Raise(2100)
    End Sub
    ''' <summary>
    ''' Works like put_error but appends the current spec.curr_line to the message.
    ''' </summary>
    Friend Sub put_error_at_line(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef message As String)
        sy_put_line_mgr(buff, " " & message & " at line " & CStr(spec.curr_line))
        spec.ERROR_COUNT = spec.ERROR_COUNT + 1
    End Sub
    Friend Sub put_error_at_line_and_quit(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef message As String)
        put_error_at_line(spec, buff, message)
        sy_put_line_mgr(buff, "")
        Err.Raise(2100)
    End Sub
    ''' <summary>
    ''' Pads with spaces so the next text starts at 1-based column TOx. If the column is already
    ''' past TOx, it starts a new line and writes TOx - 1 spaces. For example, column 5 with TOx 10
    ''' gives 5 spaces, and column 12 with TOx 10 gives a new line and 9 spaces; both end at column
    ''' 10.
    ''' </summary>
    Friend Sub sy_set_col_mgr(ByRef buff As BufferRecord, ByVal TOx As Integer)
        Dim n, t_num As Integer
        t_num = TOx - buff.text_io_col
        If t_num >= 0 Then
            For n = 0 To t_num - 1
                sy_put_mgr(buff, " ")
            Next n
        Else
            sy_put_line_mgr(buff, "")
            For n = 0 To TOx - 1 - 1
                sy_put_mgr(buff, " ")
            Next n
        End If
    End Sub
    ''' <summary>
    ''' text_io_col tracks the output column for sy_set_col_mgr. Text is held in StrBuffer and, once
    ''' more than 1000 characters have gathered, moved to StrBuf_All and cleared. The full report is
    ''' therefore StrBuf_All followed by whatever StrBuffer still holds.
    ''' </summary>
    Friend Sub sy_put_mgr(ByRef buff As BufferRecord, ByVal put_string As String)
        buff.text_io_col += Len(put_string)
        buff.StrBuffer.Append(put_string)
        buff.StrBuf_char_count = buff.StrBuf_char_count + Len(put_string)
        If buff.StrBuf_char_count > 1000 Then
            buff.StrBuf_All.Append(buff.StrBuffer.ToString)
            buff.StrBuffer.Remove(0, buff.StrBuffer.Length)
            buff.StrBuf_char_count = 0
        End If
    End Sub
    ''' <summary>
    ''' Resets the column to 1 and adds one to the row count. The two CrLf characters count toward
    ''' the same 1000-character flush as sy_put_mgr.
    ''' </summary>
    Friend Sub sy_put_line_mgr(ByRef buff As BufferRecord, ByVal put_string As String)
        buff.text_io_col = 1
        buff.text_io_row += 1
        buff.StrBuffer.Append(put_string & ControlChars.CrLf)
        buff.StrBuf_char_count = buff.StrBuf_char_count + Len(put_string) + 2
        If buff.StrBuf_char_count > 1000 Then
            buff.StrBuf_All.Append(buff.StrBuffer.ToString)
            buff.StrBuffer.Remove(0, buff.StrBuffer.Length)
            buff.StrBuf_char_count = 0
        End If
    End Sub
End Module
