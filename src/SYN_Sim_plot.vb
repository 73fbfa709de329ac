''' <summary>
''' Renders each printed signal as a text waveform beside its name. The levels come from
''' spec.Source(i).Vector and the glitch counts from spec.Src_glit, both indexed by tick. Print_grid
''' writes the tick ruler, and Print_simulation_waveforms walks the sources in print order. For each
''' signal it calls Print_Signal_Name_and_Waveform, which writes one or two text rows, looking up
''' each tick's character in the Scan_line code tables. The ruler and the traces both take their
''' name column width from Calculate_Source_Name_length_max, so tick columns line up. For console
''' output, Initialize_LineDraw_codes and then Initialize_Scan_line_codes must run before printing
''' so the tables hold the console codes.
''' </summary>
Module SYN_Sim_plot
    '==================================================================================
    'Print Stimulus and Response nodes as unit delay waveforms.
    'Uses arrays for the waveform state = spec.source(i).vector(j).
    'Then go through printing each node or vector with OUT_end.
    Private Const Trace_col_1st As Integer = 4
    Private Const Vector_plot_width_max As Integer = 4

    'Scan line 1 start Box symbols
    Private Const spacex As Integer = 32 'space
    ''' <summary>
    ''' Plain character codes for the text print modes, named by the character each one draws; they
    ''' never change at run time.
    ''' </summary>
    Private Const u_line As Integer = 95
    Private Const equalx As Integer = 61
    Private Const char_f As Integer = 102
    Private Const char_h As Integer = 104
    Private Const char_l As Integer = 108
    Private Const char_r As Integer = 114
    Private Const char_u As Integer = 117
    Private Const char_1 As Integer = 49
    Private Const char_osc As Integer = 126
    Private Const char_0 As Integer = 48
    Private Const char_x As Integer = 120
    ''' <summary>
    ''' Box-drawing codes used only by print mode 3. They are variables rather than constants so
    ''' Initialize_LineDraw_codes can replace them with console codes.
    ''' </summary>
    Private HLHL_a As Integer = 9558 'double left-corner joined to double right t
    Private HLHL_b As Integer = 9561 'double left-corner joined to double right b
    Private HLH_a As Integer = 9516 'double left-corner joined to double right t
    Private HL_a As Integer = 9488 'double left-corner joined to double right top
    Private HL_b As Integer = 9492 'double left-corner joined to double right bottom
    Private LHLH_a As Integer = 9555 'double left-corner joined to double right t
    Private LHLH_b As Integer = 9564 'double left-corner joined to double right t
    Private LHL_b As Integer = 9524 'double left-corner joined to double right b
    Private LH_a As Integer = 9484 'double left-corner joined to double right top
    Private LH_b As Integer = 9496 'double left-corner joined to double right bottom
    Private bar As Integer = 9472        'bar
    'Initialize 0.0, and X's to X top values, and Z's to top
    Private Scan_line_1_code(,,) As Integer = {{{spacex, spacex, spacex, spacex, spacex, spacex, spacex, spacex, spacex}, {spacex, spacex, spacex, spacex, spacex, spacex, spacex, spacex, spacex}}, {{spacex, spacex, spacex, spacex, spacex, spacex, spacex, spacex, spacex}, {spacex, spacex, spacex, spacex, spacex, spacex, spacex, spacex, spacex}}, {{spacex, LH_a, spacex, LHLH_a, spacex, HLHL_a, LHLH_a, spacex, spacex}, {HL_a, bar, char_x, LHLH_a, HLHL_a, HLHL_a, HLH_a, char_u, char_osc}}}
    ''' <summary>
    ''' Bottom row, using the same indexing as Scan_line_1_code. Mode 1 prints a letter or digit per
    ''' level. Mode 2 prints an underscore for low and an equals sign for high. Mode 3 prints the
    ''' lower half of the box-drawn edges.
    ''' </summary>
    Private Scan_line_2_code(,,) As Integer = {{{char_0, char_1, char_x, char_r, char_h, char_f, char_l, char_u, char_osc}, {char_0, char_1, char_x, char_r, char_h, char_f, char_l, char_u, char_osc}}, {{u_line, equalx, char_x, char_r, char_h, char_f, char_l, char_u, char_osc}, {u_line, equalx, char_x, char_r, char_h, char_f, char_l, char_u, char_osc}}, {{bar, LH_b, char_x, LHLH_b, LHL_b, HLHL_b, LHLH_b, char_u, char_osc}, {HL_b, spacex, spacex, LHLH_b, HLHL_b, HLHL_b, spacex, spacex, spacex}}}

    ''' <summary>
    ''' Must run before Initialize_Scan_line_codes, because that routine copies these values into
    ''' the code tables.
    ''' </summary>
    Friend Sub Initialize_LineDraw_codes()
        'Initializes the line draw characters if this is a small PC.
        If Command_Line_App Then
            ' These console codes replace each box code one for one. Only the Command_Line_App
            ' case changes anything; otherwise the box values stay as declared.
            HLHL_a = 183
            HLHL_b = 211
            HLH_a = 194
            HL_a = 191
            HL_b = 192
            LHLH_a = 214
            LHLH_b = 189
            LHL_b = 193
            LH_a = 218
            LH_b = 217
            bar = 196
        End If
    End Sub
    'Initialize 0.0, and X's to X top values, and Z's to top
    Friend Sub Initialize_Scan_line_codes()
        ' The table initializers copied the box-drawing values when the module was initialized, so
        ' changing the fields later does not reach the tables. Every mode 3 entry that holds a box
        ' code is rewritten here from the current field values. Calling this before
        ' Initialize_LineDraw_codes would copy the old box values back in.
        If Command_Line_App Then
            Scan_line_1_code(2, 0, 3) = LHLH_a
            Scan_line_1_code(2, 0, 1) = LH_a
            Scan_line_1_code(2, 0, 5) = HLHL_a
            Scan_line_1_code(2, 0, 6) = LHLH_a
            Scan_line_1_code(2, 1, 0) = HL_a
            Scan_line_1_code(2, 1, 3) = LHLH_a
            Scan_line_1_code(2, 1, 4) = HLHL_a
            Scan_line_1_code(2, 1, 1) = bar
            Scan_line_1_code(2, 1, 5) = HLHL_a
            Scan_line_1_code(2, 1, 6) = HLH_a

            Scan_line_2_code(2, 0, 0) = bar
            Scan_line_2_code(2, 0, 3) = LHLH_b
            Scan_line_2_code(2, 0, 4) = LHL_b
            Scan_line_2_code(2, 0, 1) = LH_b
            Scan_line_2_code(2, 0, 5) = HLHL_b
            Scan_line_2_code(2, 0, 6) = LHLH_b
            Scan_line_2_code(2, 1, 0) = HL_b
            Scan_line_2_code(2, 1, 3) = LHLH_b
            Scan_line_2_code(2, 1, 4) = HLHL_b
            Scan_line_2_code(2, 1, 5) = HLHL_b

        End If
    End Sub

    ''' <summary>
    ''' Decides whether stimulus source xstim gets a trace. Spec.Perm_number, from index 1, lists
    ''' the sources that parts use, and a zero marks the end of the list.
    ''' </summary>
    Private Function Xstim_Used(ByRef spec As SpecRecord, ByVal xstim As Integer) As Boolean
        'Check if Xstim input was used by a logic part.
        Dim pp As Integer
        ' Any index at or beyond partFirst, and every stimulus when View_Input_Signals is on,
        ' counts as used without searching the list.
        If xstim >= spec.partFirst Or spec.View_Input_Signals Then
            'Old cases use spec.xstim(xstim).my_names(1).
            Xstim_Used = True
        Else
            'Check if Xstim input was used by a logic part.
            For pp = 1 To UBound(spec.Perm_number)
                ' A zero entry ends the list, so any entries after it are never searched.
                If spec.Perm_number(pp) = 0 Then
                    Xstim_Used = False
                    Exit Function
                ElseIf xstim = spec.Perm_number(pp) Then
                    Xstim_Used = True
                    Exit Function
                End If
            Next pp
            Xstim_Used = False
        End If
    End Function

    ''' <summary>
    ''' Returns the width of the name column, which is the longest text that can appear before a
    ''' trace. Stimulus names count, including a ":type" suffix and group names when groups are
    ''' collapsed. So do the output bus label, the comparison signal's name and group name, and,
    ''' unless only inputs are viewed, each part's name plus its instance number.
    ''' </summary>
    Private Function Calculate_Source_Name_length_max(ByRef spec As SpecRecord) As Integer
        Dim psn_inx As Integer
        Dim namelenx As Integer
        Dim name_length As Integer = 0
        Dim group_flag As Boolean = False
        Dim MSI_name As String
        Dim th_pin_string As String
        Dim start_num, end_num, colon As Integer
        Dim vij As Integer
        ' Starts at 4 because sources 1 to 3 are printed under the fixed labels '0', '1' and 'x'
        ' and never set the width.
        For vij = 4 To spec.xstimLast
            namelenx = Len(RTrim(spec.Source(vij).Name_))
            If spec.Source(vij).Signal_type <> 0 Then
                ' The extra 1 is for the colon of the ":type" suffix that
                ' Print_Signal_Name_and_Waveform appends in SYN.
                namelenx = namelenx + Len(Signal_type_image(spec.Source(vij).Signal_type)) + 1
            End If
            If namelenx > name_length Then name_length = namelenx
            ' With Expand_Hex off, a group prints under its group name, so that name can be the
            ' widest text.
            If Not spec.Expand_Hex Then
                namelenx = Len(RTrim(spec.Source(vij).Group_Name))
                If namelenx > name_length Then name_length = namelenx
            End If
        Next vij
        'This is the longest xstim name! You can modify it with "Input Signal Bits" command.
        th_pin_string = ""
        ' For LDD and SIM, the width is that of the output bus label as it will be printed. With a
        ' range, the header and bounds are split out of Output_conn_name first.
        If spec.app = apptool.LDD Or spec.app = apptool.SIM Then
            th_pin_string = spec.Output_conn_name
            start_num = 0
            end_num = 0
            colon = InStr(spec.Output_conn_name, ":")
            If colon >= 1 Then
                Extract_signal_name_Header_and_Range(spec.Output_conn_name, colon, th_pin_string, start_num, end_num, False)
            End If
            If spec.Expand_Hex And spec.Output_conn_input_count > 1 Then
                ' In expanded mode each bit prints as header(i), with i from 0 to
                ' Output_conn_input_count - 1, so the widest index is the last one.
                namelenx = Len(th_pin_string & "()") + Len(CStr(spec.Output_conn_input_count - 1))
            ElseIf spec.Output_conn_input_count > 1 And end_num = 0 Then
                ' With no range end, the label is built as it prints. For example, header "Q" with
                ' 8 inputs gives "Q(0:7)", which is 6 characters.
                namelenx = Len(th_pin_string & "(0:" & CStr(spec.Output_conn_input_count - 1) & ")")
            ElseIf spec.Output_conn_input_count > 1 Then
                ' Counts the header, the "(:)" and both bounds. For example, "Q" starting at 4
                ' with 4 inputs gives 1 + 3 + 1 + 1 = 6, the width of "Q(4:7)".
                namelenx = Len(th_pin_string & "(:)") + Len(CStr(start_num)) + Len(CStr(start_num + spec.Output_conn_input_count - 1))
            Else
                namelenx = Len(spec.Output_conn_name)
            End If
        Else
            namelenx = Len(spec.Source(spec.OUT_sig).Name_)
        End If
        If namelenx > name_length Then name_length = namelenx
        namelenx = Len(spec.Source(spec.OUT_sig).Group_Name)
        If namelenx > name_length Then name_length = namelenx

        If Not spec.View_Input_Signals Then
            'Get longest primitive output pin name.
            For psn_inx = spec.partFirst To spec.partLast
                ' Parts_list is indexed by source number minus xstimLast. A non-empty MSI_Name
                ' marks a part that belongs to a multi-output model.
                group_flag = spec.Parts_list(psn_inx - spec.xstimLast).MSI_Name <> ""
                Dim PLsubp As Integer = 0
                If group_flag Then
                    ' The model netlist string is split into pin names, and its last
                    ' MSI_Output_count names are the output pins. PLsubp is the 1-based position
                    ' of this part's SubPartID among them, or 0 if it matches none.
                    MSI_name = Initialize_Constants.MSI_model_netlist(spec.Parts_list(psn_inx - spec.xstimLast).MSI_Primitive)
                    MSI_name = Replace(MSI_name, ",", " ")
                    Dim input_output_pin_names() As String = Split_String_to_Array(MSI_name)
                    Dim primov As Integer = spec.Parts_list(psn_inx - spec.xstimLast).MSI_Output_count
                    Dim Output_pin_string(primov - 1) As String
                    For vij = 0 To primov - 1
                        Output_pin_string(vij) = input_output_pin_names(vij + UBound(input_output_pin_names) - primov + 1)
                    Next vij
                    For vij = 0 To primov - 1
                        If Output_pin_string(vij) = CStr(spec.Parts_list(psn_inx - spec.xstimLast).SubPartID) Then
                            PLsubp = vij + 1
                            Exit For
                        End If
                    Next vij
                End If
                ' Model parts whose SubPartID is not an output pin get no trace, so they add no
                ' width. The same test in Print_simulation_waveforms skips printing them.
                If Not (group_flag And PLsubp = 0) Then
                    If group_flag Then
                        namelenx = Len(spec.Parts_list(psn_inx - spec.xstimLast).MSI_Name)
                    Else
                        'Get longest PL primitive output pin name.
                        namelenx = Len(spec.Source(psn_inx).Name_)
                        If spec.Source(psn_inx).Signal_type <> 0 Then
                            namelenx = namelenx + Len(Signal_type_image(spec.Source(psn_inx).Signal_type)) + 1
                        End If
                    End If
                    'Add width for instance index
                    namelenx = namelenx + Len(CStr(psn_inx - 3)) + 1
                    If namelenx > name_length Then name_length = namelenx
                End If

            Next psn_inx
            namelenx = Len(RTrim(spec.Source(spec.OUT_sig).Name_))
            If namelenx > name_length Then name_length = namelenx
        End If
        Return name_length
    End Function
    ''' <summary>
    ''' Writes the tick ruler. With with_nos, it first prints a row of tick numbers, and the row
    ''' that follows the ruler becomes spec.signal_first_line. Without it, the ruler closes the
    ''' traces, and spec.signal_last_line is set two rows above the row after it.
    ''' </summary>
    Friend Sub Print_grid(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef with_nos As Boolean)
        Dim L_char As Integer
        Dim psn_inx As Integer
        Dim name_length As Integer
        name_length = Calculate_Source_Name_length_max(spec)
        ' Lx1 + 1 is the column of tick 1. It equals the Lx1 + 3 that
        ' Print_Signal_Name_and_Waveform uses, because both start from the same name width.
        Dim Lx1 As Integer = name_length + 2
        Dim points As String = StrDup(name_length, ".")

        If with_nos Then
            'sy put number at first of every Tic_interval
            sy_set_col_mgr(buff, Lx1 + 1)
            ' Tic_first_col is saved so other code can locate tick 1 on the printed page.
            spec.Tic_first_col = Lx1 + 1
            sy_put_mgr(buff, "1")
            ' Runs of 2 to 9 ticks also number the last tick. Longer runs number every tenth tick
            ' instead. For example, 25 ticks give "1" at tick 1, "10" at tick 10 and "20" at tick
            ' 20.
            If spec.Tic_in_process >= 2 And spec.Tic_in_process <= 9 Then
                sy_set_col_mgr(buff, Lx1 + spec.Tic_in_process)
                sy_put_mgr(buff, CStr(spec.Tic_in_process))
            Else
                'Tic_in_process>=10 prints number at interval of 10.
                For psn_inx = 1 To spec.Tic_in_process
                    If psn_inx Mod 10 = 0 Then
                        sy_set_col_mgr(buff, Lx1 + psn_inx)
                        sy_put_mgr(buff, CStr(psn_inx))
                    End If
                Next
            End If
        End If
        sy_set_col_mgr(buff, 1)
        sy_put_mgr(buff, points)
        sy_set_col_mgr(buff, Lx1 + 1)
        ' One ruler character per tick: a colon at every tenth tick and a dot elsewhere, so the
        ' colons fall under the printed numbers.
        For psn_inx = 1 To spec.Tic_in_process
            'Build up vector string.
            If psn_inx Mod 10 = 0 Then
                L_char = Asc(":")
            Else
                L_char = Asc(".")
            End If
            sy_put_mgr(buff, Chr(L_char))
        Next
        sy_put_line_mgr(buff, "")
        If with_nos Then
            spec.signal_first_line = buff.text_io_row
        Else
            spec.signal_last_line = buff.text_io_row - 2
        End If
    End Sub
    ''' <summary>
    ''' Maps a tick's level code to the third index of the Scan_line tables. With "g", edges and
    ''' steady levels become the glitch codes Sh, Sl or Su. With "o", every level becomes Oz.
    ''' Otherwise the code passes through unchanged. Any unknown code shows a message box and maps
    ''' to L0, so printing continues.
    ''' </summary>
    Friend Function Int_to_Level(ByRef spec As SpecRecord, ByRef int_in As Integer, ByVal Glitch_char As String) As Integer
        'This procedure replaces the "int_to_glitch" and "glitch_to_level" function since
        'the glitch info is no longer stored in the spec structure as glitches.
        '(See Glitch_to_CT_Level below.)
        'Input: spec.Src_glit(i, j).CT_level2, Glitch_char(is), spec.Source(i).vector(j)
        'Output: unit delay level String as a glitch or non-glitch char(on).
        'It is also used with "Expand_Hex=Yes" to convert bits to Sh or Sl. (13.01u16)
        'The level could be 1,0,x,r,f.
        'The glitch_char = g, Sh or Sl if layer=Yes.
        If Glitch_char = "g" Then
            ' Glitch mapping: L0 or Lr gives Sh, L1 or Lf gives Sl, and Lx gives Su. Codes that
            ' are already glitch or oscillation codes keep their value.
            Select Case int_in
                Case L0, Lr
                    Int_to_Level = Sh
                Case L1, Lf
                    Int_to_Level = Sl
                Case Lx
                    Int_to_Level = Su
                Case Sh
                    Int_to_Level = Sh
                Case Sl
                    Int_to_Level = Sl
                Case Su
                    Int_to_Level = Su
                Case Oz
                    Int_to_Level = Oz
                Case Else
                    MsgBox("Int_to_Level input """ & CStr(int_in) & """ is out of range")
                    Int_to_Level = L0
            End Select
        ElseIf Glitch_char = "o" Then
            'Oscillation Xz alternating dark Xz, light xz.
            'a dark "x" would lose the oscillation x-state info by saving "oscillates" in ByteArray.
            Int_to_Level = Oz
        Else
            Select Case int_in
                'Convert private to public text_file_level type.
                Case L0
                    Int_to_Level = L0
                Case Lr
                    Int_to_Level = Lr
                Case L1
                    Int_to_Level = L1
                Case Lf
                    Int_to_Level = Lf
                Case Lx
                    Int_to_Level = Lx
                Case Sh
                    Int_to_Level = Sh
                Case Sl
                    Int_to_Level = Sl
                Case Su
                    Int_to_Level = Su
                Case Oz
                    Int_to_Level = Oz
                Case L_R
                    Int_to_Level = L_R
                Case L_F
                    Int_to_Level = L_F
                Case Else
                    MsgBox("Int_to_Level input """ & CStr(int_in) & """ is out of range")
                    Int_to_Level = L0
            End Select
        End If
    End Function

    ''' <summary>
    ''' Prints one signal: its name, the trace and an optional "output bits" or "comparison bits"
    ''' label. Scan_line_start 1 prints a top row and then a named bottom row, while 2 prints only
    ''' the named row. A bus name with a ":" range prints as hex digits on one row. Psn_inx is the
    ''' running row counter shared across calls.
    ''' </summary>
    Private Sub Print_Signal_Name_and_Waveform(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef sig_name As String, ByVal name_num As Integer, ByVal src_num As Integer, ByRef vector() As Integer, ByVal Scan_line_start As Integer, ByRef psn_inx As Integer, Optional ByVal bit_description As String = "")
        '.Print_Waveform() = Signal name with (bit range)
        '.Print_Waveform_sub = Signal index, used with bit descriptions and record arrays
        '.Print_Waveform_src_num = Each source number to be printed contains 
        'signal name and a waveform.
        Dim pp As Integer
        Dim fix1 As Integer
        Dim fix2 As Integer
        Dim vec_char As String
        Dim W_count As Integer
        Dim Lx1 As Integer
        Dim vec_int As Integer
        Dim first_vec_col As Integer
        Dim vec_last_col As Integer
        Dim vec1 As Integer
        Dim vec2 As String
        ' Records the source number for each text row before printing, so the rows and the
        ' Print_Waveform_src_num entries stay in step.
        add_to_Print_Waveform_src_num(spec, sig_name, name_num, src_num, Scan_line_start, psn_inx)
        Lx1 = Calculate_Source_Name_length_max(spec)
        ' One_line marks a bus range with no signal type while Expand_Hex is off. Such a bus
        ' always prints on one row, whatever Scan_line_start is.
        Dim one_line As Boolean = Not spec.Expand_Hex And spec.Source(name_num).Signal_type = 0 And InStr(sig_name, ":") >= 1
        If one_line Then
            'A single signal name printed as one line of sort order per tic
            fix1 = 2
        Else
            fix1 = Scan_line_start
        End If
        ' Fix2 is 1 for the top scan row and 2 for the bottom, named row.
        For fix2 = fix1 To 2
            'First fix2= Start (2: last,) as: Ordering or 1: only 1st, or 2: only 2nd.
            '2nd fix2= End: Ordering or 2: This can print both 1st before 2nd lines of an Ordered signal. 
            If vector(1) = L1 Then
                W_count = 1
            Else
                W_count = 0
            End If
            If fix2 = 2 Then
                sy_set_col_mgr(buff, 1)
                Print_PL_name_and_inx(spec, buff, sig_name, name_num)
                ' In SYN, a typed signal gets its type in lower case after a colon, the width
                ' Calculate_Source_Name_length_max allowed for.
                If spec.app = apptool.SYN And spec.Source(name_num).Signal_type <> 0 Then
                    sy_put_mgr(buff, ":" & LCase(Signal_type_image(spec.Source(name_num).Signal_type)))
                End If
            End If
            ' The trace starts at name width + 3, the column of tick 1 on Print_grid's ruler.
            If Not spec.View_Input_Signals Then
                sy_set_col_mgr(buff, Lx1 + 3)
            Else
                sy_set_col_mgr(buff, Lx1 + 3)
            End If
            ' The bit-by-bit path is used for single bits and expanded buses. In SYN, comparison
            ' signals also take this path even when named as a range.
            If Not one_line Or (spec.app = apptool.SYN And bit_description = "comparison") Then
                'Either a bit or a vector
                For pp = 1 To spec.Tic_in_process
                    vec_int = vector(pp)
                    'Convert R and F to L_X.
                    If vec_int = L_R Then
                        'Convert R and F to L_X.
                        vec_int = Lr
                    ElseIf vec_int = L_F Then
                        vec_int = Lf
                    End If
                    '13.00u12+ For (9.8) Print ;o at every tic.
                    'For other Tic_interval prints ; between oscillations by not printing an "o" on alternating tics.
                    vec_char = " "
                    ' Change_count for this source and tick picks the mark. More than two changes
                    ' while the circuit oscillates gives "o", and two or more gives "g". For
                    ' example, a count of 3 gives "o" only if Circuit_Oscillates is set, otherwise
                    ' "g".
                    If spec.Src_glit(src_num, pp).Change_count > 2 And spec.Circuit_Oscillates Then
                        vec_char = "o"     'used in Int_to_Level to take abs
                    ElseIf spec.Src_glit(src_num, pp).Change_count >= 2 Then
                        vec_char = "g"     'used in Int_to_Level to take abs
                    End If
                    'Each bit is printed as 1 character wide as a single waveform with
                    'the same text_record.text_io_row as the signal_name.
                    If fix2 = 1 Then
                        ' The table row is Waveform_print_mode - 1, so modes 1, 2 and 3 select
                        ' rows 0, 1 and 2. The level from Int_to_Level picks the column.
                        sy_put_mgr(buff, ChrW(Scan_line_1_code(spec.Waveform_print_mode - 1, W_count, Int_to_Level(spec, vec_int, vec_char))))
                    Else
                        sy_put_mgr(buff, ChrW(Scan_line_2_code(spec.Waveform_print_mode - 1, W_count, Int_to_Level(spec, vec_int, vec_char))))
                    End If
                    'Cases of Register points which need to end at the bottom level of a vector.
                    If vec_int = L1 Or vec_int = Lr Then
                        ' High or rising ticks make the next character use the high-previous
                        ' entries, and low or falling ticks the low-previous ones. Levels such as
                        ' x or oscillation leave W_count as it was.
                        W_count = 1
                    ElseIf vec_int = L0 Or vec_int = Lf Then
                        W_count = 0
                    End If
                Next
            Else
                'Print an output vector at the "pin only" instance level.
                vec1 = InStr(sig_name, ":")
                vec2 = ""
                ' Splits the bus name into its header and its bounds. The bounds select which bits
                ' form each hex digit.
                Extract_signal_name_Header_and_Range(sig_name, vec1, vec2, first_vec_col, vec_last_col, False)
                ' For example, "Q(4:7)" gives first_vec_col 4, vec_last_col 7 and vec_length 3, so
                ' four bits form each digit per tick. Array slots above vec_length stay 0.
                Dim vec_length As Integer = vec_last_col - first_vec_col
                Dim vector_out_array(3) As Integer      '4 or less from each part
                If bit_description = "output" Then
                    For pp = 1 To spec.Tic_in_process
                        For vec1 = 0 To vec_length
                            ' Output bus bits come from the output connection table. For "Q(4:7)",
                            ' entries 4 to 7 supply bits 0 to 3 of each digit.
                            vector_out_array(vec1) = spec.Source(spec.Output_conn_input_numbers(vec1 + first_vec_col)).Vector(pp)
                        Next
                        Vector_array_to_hex_string(vector_out_array)
                        sy_put_mgr(buff, Vector_array_to_hex_string(vector_out_array))
                    Next
                ElseIf bit_description = "comparison" Then
                    For pp = 1 To spec.Tic_in_process
                        For vec1 = 0 To vec_length
                            If spec.Expand_Hex Then
                                ' Expanded comparison bits run upward from src_num. Otherwise
                                ' src_num is the last bit of its group, so the bits run from
                                ' src_num - vec_length up to src_num.
                                vector_out_array(vec1) = spec.Source(src_num + vec1).Vector(pp)
                            Else
                                vector_out_array(vec1) = spec.Source(src_num - vec_length + vec1).Vector(pp)
                            End If
                        Next
                        sy_put_mgr(buff, Vector_array_to_hex_string(vector_out_array))
                    Next
                Else
                    For pp = 1 To spec.Tic_in_process
                        For vec1 = 0 To vec_length
                            ' Other buses treat name_num as the last bit and read the vec_length
                            ' bits before it.
                            vector_out_array(vec1) = spec.Source(name_num - vec_length + vec1).Vector(pp)
                        Next
                        sy_put_mgr(buff, Vector_array_to_hex_string(vector_out_array))
                    Next
                End If
            End If
            ' Text modes 1 and 2 end each trace with a semicolon. Box mode 3 does not.
            If spec.Waveform_print_mode = 1 Or spec.Waveform_print_mode = 2 Then
                sy_put_mgr(buff, ";")             'sometimes a semicolon is needed between pin-waveform pairs
            End If
            If fix2 = 2 Then
                ' Labels go only on the named row. In SYN, the signal that drives the first output
                ' connection is labelled as output.
                If ((spec.app = apptool.LDD Or spec.app = apptool.SIM) And bit_description = "output") _
                Or (spec.app = apptool.SYN And src_num = spec.Output_conn_input_numbers(0)) Then
                    sy_put_mgr(buff, "  output bits")
                ElseIf bit_description = "comparison" Then
                    sy_put_mgr(buff, "  comparison bits")
                End If
            End If
            sy_put_line_mgr(buff, "")
        Next
    End Sub

    ''' <summary>
    ''' Appends src_num to spec.Print_Waveform_src_num once for each text row that
    ''' Print_Signal_Name_and_Waveform will write. Psn_inx is advanced in place, so successive calls
    ''' fill the array without gaps.
    ''' </summary>
    Private Sub add_to_Print_Waveform_src_num(ByRef spec As SpecRecord, ByVal sig_name As String, ByVal name_num As Integer, ByVal src_num As Integer, ByVal Scan_line_start As Integer, ByRef psn_inx As Integer)
        'Add each signal waveform data to the .Print_Waveform_src_num 002 array. This is needed because
        'the main src has from one to Tic_interval scan lines which are displayed as one line here.
        '.Print_Waveform() = Signal name with (bit range)
        '.Print_Waveform_sub = Signal index, used with bit descriptions and record arrays
        '.Print_Waveform_src_num = Each source number to be printed contains 
        'signal name and a waveform.
        Dim fix1 As Integer

        ' And binds tighter than OrElse here. A one-line bus, or a start at the bottom row, means
        ' one row; everything else means two.
        If Not spec.Expand_Hex And spec.Source(name_num).Signal_type = 0 And InStr(sig_name, ":") >= 1 OrElse Scan_line_start = 2 Then
            'A single signal name printed as one line of sort order per tic
            fix1 = 1
        Else
            fix1 = 2
        End If
        psn_inx = psn_inx + 1
        spec.Print_Waveform_src_num(psn_inx) = src_num
        If fix1 = 2 Then
            psn_inx = psn_inx + 1
            spec.Print_Waveform_src_num(psn_inx) = src_num
        End If
    End Sub
    ''' <summary>
    ''' Prints every trace in a fixed order. A constant source feeding the SYN output comes first.
    ''' Next come stimulus inputs and part outputs, from 4 up to xstimLast or partLast. The LDD or
    ''' SIM output bus follows, and the comparison signals come last. Each call advances psn_inx, so
    ''' Print_Waveform_src_num follows this same order.
    ''' </summary>
    Friend Sub Print_simulation_waveforms(ByRef spec As SpecRecord, ByRef buff As BufferRecord)
        'Print Xstims then Output (SYN) or Source inputs (Sim), 
        'Part loops(with Xstim group_name or Part MSI_name first)
        'then Source outputs (Sim) or Signals (SYN) 
        'then compare Inputs(then Outputs with 13.05)
        'Original_Group_Names (1 signal name per group) are shown.
        'Input:  spec.Source(i).vector(j).0 or 1 or Lx...Z (was binary)
        'spec.Hz, spec.xstimLast, spec.partLast, 
        'spec.Output_conn_name= "none" or "" or Output signal name(SIM)
        'buff.Target_Net_Name = "none" or "" or .Target_Net_Name(SIM) or Output signal name(LDD).
        'spec.Output_comp_signal_first, Output_Compare_name_count, .Total_Tics
        'Output:  Array vector ascii values.
        'FORMULAS: Use vector(j) to set scalar level for first Tic_interval.
        'WORDS: First I redefined RSCALAR to refer to spec.source(i).vector() values.
        'Next I have a for j1= 1 to last scan_line do these loops.
        'IF Scan_line =1 Then go dp a line which scalar at Tic_interval ending.
        '13.00u15+ Print multiple lines from each spec.source() scan line depending 
        'on Tic_interval.

        'This will print one scan line for each signal with the info at the end of 
        'a Tic_interval.
        'The direct signals come right off the xstimulus (which equals stimulus for these signals). 
        Dim States() As String = {"", "'0'", "'1'", "'x'"}
        Dim part_in As Boolean = False
        Dim pp As Integer
        Dim j As Integer
        Dim PLvec As String = ""
        Dim psn_inx As Integer = 0
        Dim part_count As Integer
        Dim adjust_index As Integer
        ' Only box mode 3 needs two scan rows per signal, so it starts at row 1. The text modes
        ' start at row 2.
        If spec.Waveform_print_mode = 3 Then
            adjust_index = 1
        Else
            adjust_index = 2
        End If
        ' In SYN, an output driven by source 1, 2 or 3 prints under the label '0', '1' or 'x'
        ' taken from States.
        If spec.app = apptool.SYN And spec.Output_conn_input_numbers(0) < 4 Then
            For pp = 1 To 3
                If pp = spec.Output_conn_input_numbers(0) Then
                    Print_Signal_Name_and_Waveform(spec, buff, States(pp), pp, pp, spec.Source(pp).Vector, adjust_index, psn_inx)
                End If
            Next pp
        End If

        'Logic_in_last goes negative for input only simulations.
        Dim temp_last As Integer
        ' When only inputs are viewed, part sources are not visited at all.
        If spec.View_Input_Signals Then
            temp_last = spec.xstimLast
        Else
            temp_last = spec.partLast
        End If
        For pp = 4 To temp_last
            ' The first branch serves an initial netlist and reads stimuli in Xstim_sort_order.
            ' The other branch serves reruns and filtered netlists and uses source order.
            If Not spec.NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist Then
                'Initial Netlist = Get_vector
                If pp <= spec.xstimLast AndAlso Xstim_Used(spec, Xstim_sort_order(pp)) Then   'i.e., xstim input
                    If spec.Expand_Hex Then
                        ' Expanded mode prints every stimulus bit under its own name. Collapsed
                        ' mode prints one trace per group, at the last member before the group
                        ' name changes.
                        Print_Signal_Name_and_Waveform(spec, buff, spec.Source(Xstim_sort_order(pp)).Name_, Xstim_sort_order(pp), Xstim_sort_order(pp), spec.Source(Xstim_sort_order(pp)).Vector, adjust_index, psn_inx)
                    ElseIf pp = spec.xstimLast OrElse spec.Source(Xstim_sort_order(pp)).Group_Name <> spec.Source(Xstim_sort_order(pp + 1)).Group_Name Then
                        'Print only one signal from a group of signals that start at bit 0.
                        Print_Signal_Name_and_Waveform(spec, buff, spec.Source(Xstim_sort_order(pp)).Group_Name, Xstim_sort_order(pp), Xstim_sort_order(pp), spec.Source(Xstim_sort_order(pp)).Vector, adjust_index, psn_inx)
                    End If
                ElseIf pp >= spec.partFirst And pp = spec.Output_conn_input_numbers(0) Then   'i.e., es input
                    ' A part output that drives the first output connection is printed even when
                    ' Logic_Circuit is off.
                    Print_Signal_Name_and_Waveform(spec, buff, spec.Source(pp).Name_, pp, pp, spec.Source(pp).Vector, adjust_index, psn_inx)
                ElseIf pp >= spec.partFirst And spec.Logic_Circuit Then
                    Print_Signal_Name_and_Waveform(spec, buff, spec.Source(pp).Name_, pp, pp, spec.Source(pp).Vector, adjust_index, psn_inx)
                End If
            Else
                ' Only SYN filters stimuli by use in the rerun branch. Other tools print all of
                ' them.
                If spec.app = apptool.SYN Then
                    part_in = Xstim_Used(spec, pp)
                Else
                    part_in = True
                End If
                ' Part traces in a multi-output model print under the model's MSI_Name rather than
                ' the source name.
                If spec.Part_count_totl > 0 And pp >= spec.partFirst AndAlso spec.Parts_list(pp - spec.xstimLast).MSI_Name <> "" Then
                    PLvec = spec.Parts_list(pp - spec.xstimLast).MSI_Name
                Else
                    PLvec = spec.Source(pp).Name_
                End If
                If pp <= spec.xstimLast And part_in Then   'i.e., xstim input
                    If spec.Expand_Hex Then
                        Print_Signal_Name_and_Waveform(spec, buff, spec.Source(pp).Name_, pp, pp, spec.Source(pp).Vector, adjust_index, psn_inx)
                    ElseIf pp = spec.xstimLast OrElse spec.Source(pp).Group_Name <> spec.Source(pp + 1).Group_Name Then
                        'Print only one signal from a group of signals that start at bit 0.
                        'or a rerun signal from a group with the same original_group_name.
                        Print_Signal_Name_and_Waveform(spec, buff, spec.Source(pp).Group_Name, pp, pp, spec.Source(pp).Vector, adjust_index, psn_inx)
                    End If
                ElseIf spec.app = apptool.SYN And pp = spec.Output_conn_input_numbers(0) Then
                    Print_Signal_Name_and_Waveform(spec, buff, PLvec, pp, pp, spec.Source(pp).Vector, adjust_index, psn_inx)
                ElseIf pp >= spec.partFirst And spec.Logic_Circuit Then
                    ' Applies the same output-pin match as Calculate_Source_Name_length_max. Model
                    ' parts whose SubPartID matches no output pin are skipped.
                    part_in = spec.Parts_list(pp - spec.xstimLast).MSI_Name <> ""
                    part_count = 0
                    If part_in Then
                        Dim MSI_name As String = Initialize_Constants.MSI_model_netlist(spec.Parts_list(pp - spec.xstimLast).MSI_Primitive)
                        MSI_name = Replace(MSI_name, ",", " ")
                        Dim input_output_pin_names() As String = Split_String_to_Array(MSI_name)
                        Dim primov As Integer = spec.Parts_list(pp - spec.xstimLast).MSI_Output_count
                        Dim Output_pin_string(primov - 1) As String
                        For j = 0 To primov - 1
                            Output_pin_string(j) = input_output_pin_names(j + UBound(input_output_pin_names) - primov + 1)
                        Next j
                        For j = 0 To primov - 1
                            If Output_pin_string(j) = CStr(spec.Parts_list(pp - spec.xstimLast).SubPartID) Then
                                part_count = j + 1
                                Exit For
                            End If
                        Next j
                    End If
                    If Not (part_in And part_count = 0) Then
                        Print_Signal_Name_and_Waveform(spec, buff, PLvec, pp, pp, spec.Source(pp).Vector, adjust_index, psn_inx)
                    End If
                End If

            End If
        Next pp
        '13.04u21+ Expand_Hex only applies to LDD and SIM. I will not change this
        'in order to expand hex for SYN.  Just bring back Output_expand= False 
        'line  after fixing Print Compare Fate output to simulate Print Waveform.
        '13.05u20 Bring back old code to print waveforms for both bits and vectors.
        '.Obs_dyn=Yes and Expand_Hex=Yes are the same in all simulations.
        '.Obs_dyn= No and Expand_Hex=No are different in SIM and LDD simulations.
        'Thus when I saved LDD .Obs_dyn and replaced it with Expand_Hex, I lost that info.
        '.Obs_dyn=Yes was not fully implemented at the time.

        Dim temp As String = ""
        ' The LDD and SIM output bus prints after the parts. Its bits come from
        ' Output_conn_input_numbers.
        If (spec.app = apptool.LDD Or spec.app = apptool.SIM) And Not spec.View_Input_Signals Then
            temp = spec.Output_conn_name
            Dim vec_start As Integer = 0
            Dim vec_end As Integer = 0
            Dim vec1 As Integer
            'Extract signal name and offset for vector bit range
            vec1 = InStr(spec.Output_conn_name, ":")
            If vec1 >= 1 Then Extract_signal_name_Header_and_Range(spec.Output_conn_name, vec1, temp, vec_start, vec_end, False)
            ' Expanded mode prints one trace per output bit, labelled header(0), header(1) and so
            ' on.
            If spec.Expand_Hex And spec.Output_conn_input_count > 1 Then
                'Print each waveform with it's signal name from each source for each bit of the range.
                For pp = 0 To spec.Output_conn_input_count - 1
                    Print_Signal_Name_and_Waveform(spec, buff, temp & "(" & pp & ")", 0, spec.Output_conn_input_numbers(pp), spec.Source(spec.Output_conn_input_numbers(pp)).Vector, adjust_index, psn_inx, "output")
                Next pp
            ElseIf spec.Output_conn_input_count > 1 Then
                Dim temp1 As String = ""
                Dim sv_vec_start As Integer = 0
                Dim vector_bit_width As Integer
                ' Collapsed buses print one hex trace per group of four bits. For example, 10
                ' inputs give "Q(0:3)" and "Q(4:7)", and then at pp = 8 the width is 10 - 1 - 8 =
                ' 1, giving "Q(8:9)". Labels count from 0, and each group's bits are read back
                ' from its label.
                For pp = 0 To spec.Output_conn_input_count - 1 Step 4
                    'Print waveform for up to 4 signals
                    If spec.Output_conn_input_count - 1 - pp < 4 Then
                        vector_bit_width = spec.Output_conn_input_count - 1 - pp
                    Else
                        vector_bit_width = 3
                    End If
                    temp1 = temp & "(" & sv_vec_start & ":" & sv_vec_start + vector_bit_width & ")"
                    Print_Signal_Name_and_Waveform(spec, buff, temp1, 0, spec.Output_conn_input_numbers(0), spec.Source(spec.Output_conn_input_numbers(0)).Vector, adjust_index, psn_inx, "output")
                    sv_vec_start = sv_vec_start + 4
                Next pp
            Else
                'Print only one signal with bit range with it's waveform.
                Print_Signal_Name_and_Waveform(spec, buff, temp, 0, spec.Output_conn_input_numbers(0), spec.Source(spec.Output_conn_input_numbers(0)).Vector, adjust_index, psn_inx, "output")
            End If
        End If
        'Output_Compare_name_count = 0 or 8 & 32
        For pp = 0 To spec.Output_Compare_name_count - 1
            ' Comparison signals occupy Output_Compare_name_count sources starting at OUT_sig.
            ' Like stimuli, they print one per bit when expanded and one per group otherwise.
            If spec.Expand_Hex Then
                Print_Signal_Name_and_Waveform(spec, buff, spec.Source(spec.OUT_sig + pp).Name_, 0, spec.OUT_sig + pp, spec.Source(spec.OUT_sig + pp).Vector, adjust_index, psn_inx, "comparison")
            ElseIf pp = spec.Output_Compare_name_count - 1 OrElse spec.Source(spec.OUT_sig + pp).Group_Name <> spec.Source(spec.OUT_sig + pp + 1).Group_Name Then
                'Print only one signal from a group of signals that start at bit 0.
                Print_Signal_Name_and_Waveform(spec, buff, spec.Source(spec.OUT_sig + pp).Group_Name, 0, spec.OUT_sig + pp, spec.Source(spec.OUT_sig + pp).Vector, adjust_index, psn_inx, "comparison")
            End If
        Next
    End Sub
End Module
