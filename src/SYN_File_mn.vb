Imports SSolver.BEQ_QM
Imports SSolver.e_h
Imports SSolver.SubSim
Imports SSolver.SubCommon

Module SYN_File_mn
	''' <summary>
	''' OL_inx rises by one for each IN_OUT_SIGNALS line that loads, whether it is a single signal
	''' or a group. Initialize_File_mn sets it back to 1.
	''' </summary>
	Friend OL_inx As Integer
	''' <summary>
	''' IL_inx is the next free input slot in spec.Source. Load_Input_Output_data raises it by one
	''' for each input signal it stores, including each member of a signal group. Initialize_File_mn
	''' sets it back to 4.
	''' </summary>
	Private IL_inx As Integer  'DATA Load into spec.Source starts at [4] for xstim and comparison word signals
	''' <summary>
	''' This flag makes View_IN_OUT_Check apply its default print mode only on the first call after
	''' Initialize_File_mn.
	''' </summary>
	Private print_signals_initialized As Boolean
	''' <summary>
	''' This is True only while Load_Input_Output_data reads waveform characters. It is Friend so
	''' that code outside this module can test it.
	''' </summary>
	Friend IO_VECTOR_LOOP_in_process As Boolean
	''' <summary>
	''' Load_mode holds the section now being loaded: "", "IN_OUT", "PARTS" or "OPTION".
	''' Open_files_and_load_data uses it to choose the word delimiters and the handler for each
	''' word.
	''' </summary>
	Friend Load_mode As String
	''' <summary>
	''' Call this before a new load. It resets both slot indexes and both flags, so a second load
	''' does not append after the first load's signals.
	''' </summary>
	Friend Sub Initialize_File_mn()
		IL_inx = 4
		OL_inx = 1
		print_signals_initialized = False
		IO_VECTOR_LOOP_in_process = False
	End Sub
	''' <summary>
	''' Finds the first Option_Name entry whose leading uppercase part matches spec.next_word,
	''' without regard to case, and sets its Option_ON flag. Only that prefix is compared. For
	''' example, an entry "ABCdef" gives ns = 3, so the words "abc", "ABCxyz" and "Abcdef" all match
	''' it. A word that matches no entry is reported as undefined.
	''' </summary>
	Private Sub Load_Option(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord)
		Dim i As Integer 'option index
		Dim j, ns As Integer
		Dim s As String
		For i = 0 To UBound(Option_Name)
			ns = Len(Option_Name(i))
			' The prefix ends before the first lowercase letter, space or "*". An entry with none
			' of these is compared over its full length.
			For j = 1 To ns
				s = Mid(Option_Name(i), j, 1)
				If (s >= "a" And s <= "z") Or (s = " ") Or (s = "*") Then
					ns = j - 1
					Exit For
				End If
			Next j
			' Empty entries are skipped so they cannot match every word with a zero-length prefix.
			If Option_Name(i) = "" Then Continue For
			If UCase(Mid(spec.next_word, 1, ns)) = Mid(Option_Name(i), 1, ns) Then
				'screen out SOLUTION options if WAVEFORM option is present
				If Mid(Option_Name(i), 1, 8) = "SOLUTION" Then
					spec.Option_ON(4) = False
					spec.Option_ON(5) = False
					spec.Option_ON(6) = False
					spec.Option_ON(7) = False
				ElseIf Mid(Option_Name(i), 1, 8) = "WAVEFORM" Then
					' The WAVEFORM option is ignored, and 8 to 11 stay as they were, in three
					' cases: the command-line switch is set; Timing_Format is 0 to 3 while input
					' signals are not being viewed; or Timing_Format is 1 to 3 while they are.
					If spec.Waveform_CmdLine_SW _
					  Or (Not spec.View_Input_Signals And spec.Timing_Format <= 3 And spec.Timing_Format >= 0) _
					  Or (spec.View_Input_Signals And spec.Timing_Format <= 3 And spec.Timing_Format >= 1) Then
						Exit Sub
					End If
					spec.Option_ON(8) = False
					spec.Option_ON(9) = False
					spec.Option_ON(10) = False
					spec.Option_ON(11) = False
				End If
				' In SYN every matched option may be set. Other apps accept only options 1, 2, 8
				' to 11 and 16. Other matches are dropped quietly, with no error.
				If spec.app = apptool.SYN Or (i = 1 Or i = 2 Or i = 8 Or i = 9 Or i = 10 Or i = 11 Or i = 16) Then
					If Mid(Option_Name(i), 1, 8) = "SOLUTION" Then
						' 4 to 7 were cleared above before this return. So in the filter or
						' netlist-SIM case, a SOLUTION word leaves every solution option off.
						If spec.Filter_netlisted_ckts_SW Or spec.NETLIST_Section_SIM Then
							Exit Sub
						End If
					End If
					spec.Option_ON(i) = True
				End If
				Exit Sub
			End If
		Next i
		' This is reached only when no entry matched. Duplicate words match again and are not
		' caught here.
		put_error(spec, buff, "undefined or redundant Option """ & spec.next_word & """")
	End Sub
	''' <summary>
	''' Turns Option_ON indexes into named switches. It reads Parts_list_Initial_Primitive_flag, so
	''' the initial parts list must be built before this runs.
	''' </summary>
	Private Sub Set_Option_SWitches(ByRef spec As SpecRecord_h.SpecRecord)
		' These two switches are inverted: option 1 or 2 ON means glitches are not allowed.
		spec.Glitches_allowed_SW = Not spec.Option_ON(1)
		spec.OUT_Glitch_allowed_SW = Not spec.Option_ON(2)
		' The glitch switches were set above, so they keep their values even though the options
		' themselves read False outside HW mode.
		If Not spec.HW_Mode Then
			spec.Option_ON(1) = False
			spec.Option_ON(2) = False
		End If
		spec.Solution_FIRST_SW = spec.Option_ON(4)
		spec.Solution_SIMPLE_SW = spec.Option_ON(5)
		spec.Solution_EQUIV_SW = spec.Option_ON(6)
		spec.Solution_ALL_SW = spec.Option_ON(7)
		' The highest of options 11, 10, 9 and 8 wins. With none of them set, Waveform_print_mode
		' is left unchanged.
		If spec.Option_ON(11) Then
			spec.Waveform_print_mode = 3
		ElseIf spec.Option_ON(10) Then
			spec.Waveform_print_mode = 2
		ElseIf spec.Option_ON(9) Then
			spec.Waveform_print_mode = 1
		ElseIf spec.Option_ON(8) Then
			spec.Waveform_print_mode = 0
		End If

		If spec.Sequential_Circuit Or spec.NETLIST_SECTION_found Then
			' FF_Initialize_SW is the inverse of option 16.
			spec.FF_Initialize_SW = Not spec.Option_ON(16)
		End If
		Dim k As Integer
		If spec.Sequential_Circuit Then
			' Option 15 turns on all three flip-flop sync switches, whatever options 12 to 14 say.
			spec.FF_sync_SW(2) = spec.Option_ON(12)
			spec.FF_sync_SW(3) = spec.Option_ON(13)
			spec.FF_sync_SW(4) = spec.Option_ON(14)
			If spec.Option_ON(15) Then
				spec.FF_sync_SW(2) = True
				spec.FF_sync_SW(3) = True
				spec.FF_sync_SW(4) = True
			End If
			' FF_sync_SW(0) becomes True if some k from 2 to 4 has its sync switch on and flag row
			' 8+k, column k, equal to 1; these are cells (10,2), (11,3) and (12,4).
			spec.FF_sync_SW(0) = False
			For k = 2 To 4
				If spec.Parts_list_Initial_Primitive_flag(8 + k, k) = 1 And spec.FF_sync_SW(k) Then
					spec.FF_sync_SW(0) = True
				End If
			Next k
			spec.OUT_Dedicated_SW = spec.Option_ON(18)
			spec.OUT_Synchronous_SW = spec.Option_ON(19)
			spec.Gate_Latches_allowed_SW = spec.Option_ON(17)
			If spec.app = apptool.SYN Then
				' In SYN, if flag rows 10, 11 and 12 all have column 0 below 1, gate latches are
				' forced on in both the switch and option 17.
				If _
				  spec.Parts_list_Initial_Primitive_flag(10, 0) < 1 And _
				  spec.Parts_list_Initial_Primitive_flag(11, 0) < 1 And _
				  spec.Parts_list_Initial_Primitive_flag(12, 0) < 1 Then
					spec.Gate_Latches_allowed_SW = True
					spec.Option_ON(17) = True
				End If
			End If
		Else
			'for combinational circuit turn OUT_DEDICATED, OUT_SYNCHRONOUS, and FF_INITIALIZE off (18, 19, 16)
			For k = 12 To 19
				' Options 12 to 15 and 17 are cleared as well. Option 16 is kept when a netlist
				' section was found.
				If spec.NETLIST_SECTION_found And k = 16 Then
				Else
					spec.Option_ON(k) = False
				End If
			Next k
		End If
	End Sub
	''' <summary>
	''' Reads one IN_OUT_SIGNALS entry whose name is in spec.next_word. An optional ":type" or group
	''' range follows, then waveform characters up to ";". Up to four local records are built and
	''' then copied into spec.Source, either after OUT_sig as comparison signals or at IL_inx as
	''' inputs.
	''' </summary>
	Private Sub Load_Input_Output_data(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord)
		Dim [char] As String
		Dim timing_char As String
		Dim S As String
		Dim i As Integer
		Dim k As Integer
		Dim leng As Integer = 1
		Dim sig_name_first_pass As Boolean = True
		Dim type_valid As Boolean = False
		Dim sig_name_last As String = " "
		Dim start_pos, end_pos As Integer
		Dim temp As String
		Dim expr As String
		Dim array As Boolean
		Dim expr_temp As String
		Dim startinx As Integer = 0
		Dim endinx As Integer = 0
		Dim next_wrd_upper As String = spec.next_word
		Dim next_wrd As String = next_wrd_upper
		' Four name slots match the limit of four signals per group. Only Source entries 0 to 3
		' are initialized and used.
		Dim in_out_sig_name() As String
		ReDim in_out_sig_name(3)
		Dim vector_count As Integer = 1
		Dim Source() As SYN_SrcRecord_h.SrcRecord
		ReDim Source(4)
		For k = 0 To 3
			in_out_sig_name(k) = ""
			Source(k).Initialize()
		Next k
		in_out_sig_name(0) = next_wrd_upper
		array = False

		' After the spaces are skipped, a ":" means a type or a group range follows. Any other
		' character is pushed back so the waveform loop reads it.
		SKIP_LEADING_SPACES_and_TABS(spec, False, True, False, False)
		[char] = GET_NEXT_CHAR(spec, True, False, False, True, False)
		If [char] = ":" Then
			temp = GET_NEXT_WORD(spec, buff, " ,;:")
			type_valid = False
			' The type is matched without regard to case against Signal_type_image(0 to 2), and
			' its index is stored. Type 1 is the one treated as :clk further down.
			For i = 0 To 2
				If UCase(Signal_type_image(i)) = UCase(temp) Then 'locate IN_OUT_SIGNAL type
					Source(0).Signal_type = i
					type_valid = True
					Exit For
				End If
			Next
			If Not type_valid Then
				'locate both parentheses for arrays
				start_pos = InStrRev(next_wrd, "(")
				end_pos = InStrRev(temp, ")")
				If start_pos >= 1 And end_pos >= 1 Then
					spec.Input_or_CompareWd_has_name_group = True
					next_wrd_upper = next_wrd & ":" & temp
					array = True
					expr_temp = Mid(next_wrd, start_pos + 1) 'expression inside parens
					expr = Left(temp, end_pos - 1)
					If IsNumeric(expr_temp) And IsNumeric(expr) Then
						If CInt(expr_temp) <= CInt(expr) Then 'determine which number should be start or end
							startinx = CInt(expr_temp)
							endinx = CInt(expr)
						Else
							startinx = CInt(expr)
							endinx = CInt(expr_temp)
						End If
						vector_count = endinx - startinx + 1 'determine bit width
						If vector_count > 4 Then
							put_error_at_line_and_quit(spec, buff, "signal groups can have no more than 4 signals")
						End If
						For i = 0 To vector_count - 1 'set the name of each signal within the array
							in_out_sig_name(i) = Left(next_wrd, start_pos) & CStr(startinx + i) & ")"
						Next i
					Else
						put_error_at_line_and_quit(spec, buff, "Signal Group format should be:  signal(number:number) -  missing number(s)")
					End If
				End If
			End If
			' Text after ":" that is neither a known type nor a closing group range, such as
			' "A:foo", is an error.
			If Not type_valid And Not array Then
				put_error_at_line_and_quit(spec, buff, "undefined signal-type "":" & temp & """")
			End If
		Else 'backup if there is not a ":" after the signal name
			BACKUP_CHAR(spec, 1, True)
		End If
		Dim temp2 As Integer = vector_count - 1
		For i = 0 To temp2
			' Each name must be 32 characters or fewer and not numeric. It must also differ,
			' without regard to case, from inputs already stored in slots 4 to xstimLast.
			' Comparison signals are not checked here.
			If Len(in_out_sig_name(i)) > 32 Then
				put_error_at_line_and_quit(spec, buff, "signal " & in_out_sig_name(i) & " is longer than " & 32 & " characters")
			End If
			If IsNumeric(in_out_sig_name(i)) Then
				put_error_at_line_and_quit(spec, buff, "signal name """ & in_out_sig_name(i) & """ is a number")
			End If
			For k = 4 To spec.xstimLast
				If UCase(spec.Source(k).Name_) = UCase(in_out_sig_name(i)) Then
					put_error_at_line_and_quit(spec, buff, "IN_OUT_SIGNALS name """ & in_out_sig_name(i) & """ is repeated")
					Exit For
				End If
			Next k
			Source(i).Name_ = in_out_sig_name(i)
			Source(i).Group_Name = next_wrd_upper
		Next i
		IO_VECTOR_LOOP_in_process = True
		Dim signal_done As Boolean = False
		Dim clk_state_error_found As Boolean = False
		' A group waveform uses one hexadecimal character per time step, and that character sets
		' one sample for every member.
		If array Then
			Do
				[char] = GET_NEXT_CHAR(spec, True, False, False, True, False)
				If [char] = ChrW(3) Then
					put_error_at_line_and_quit(spec, buff, "signal """ & Source(0).Name_ & """ must end with "";""")
				End If
				' leng is the next index to fill and starts at 1. With 1024 samples stored, leng
				' is 1025 and the ";" is still accepted. Any 1025th character, even ";", trips the
				' limit, and the rest of the line up to ";" is skipped.
				If leng > 1025 Then
					put_error_at_line_and_quit(spec, buff, "signal """ & Source(0).Name_ & """ waveform length is > " & 1024)
					Do Until ([char] = ";")
						[char] = GET_NEXT_CHAR(spec, True, False, False, True, False)
					Loop
					signal_done = True
				End If
				If signal_done Then Exit Do 'skip loop if waveform is too long
				' Edge, strength and "~" characters have no meaning in a group, so they become "x"
				' and make every member Lx.
				If InStr("rR/\xXhHlLuUoO~", [char]) >= 1 Then [char] = "x"
				If InStr("0123456789ABCDEFX_=", UCase([char])) >= 1 Then
					If [char] = "x" Then
						For i = 0 To vector_count - 1
							Source(i).Vector(leng) = Lx
						Next i
					Else
						timing_char = Hex_char_to_Binary(UCase([char]))
						For i = 0 To vector_count - 1
							' Member i takes character 4-i of the four-character result, so member
							' 0 gets the last character. If the result were "0011", members 0 and
							' 1 would get L1 and members 2 and 3 would get L0.
							S = Mid(timing_char, 4 - i, 1)
							If S = "0" Or S = "_" Then
								Source(i).Vector(leng) = L0
							ElseIf S = "1" Or S = "=" Then
								Source(i).Vector(leng) = L1
							End If
						Next
					End If
					leng = leng + 1
				ElseIf [char] = " " Then
				Else
					Exit Do
				End If
			Loop
			If signal_done Then
			ElseIf [char] = ";" Then
				' The value -1 after the last sample marks where the vector ends.
				For i = 0 To vector_count - 1
					Source(i).Vector(leng) = -1
				Next i
			Else
				put_error_at_line_and_quit(spec, buff, """" & [char] & """ is not a Hexadecimal Waveform character")
			End If
			For i = 0 To vector_count - 1
				Source(i).Vector_length = leng - 1
			Next i
		Else
			' A single-signal waveform uses one state character per time step.
			Do
				[char] = GET_NEXT_CHAR(spec, True, False, False, True, False)
				If [char] = ChrW(3) Then
					put_error_at_line_and_quit(spec, buff, "signal """ & Source(0).Name_ & """ must end with "";""")
				End If
				If leng > 1025 Then
					put_error_at_line_and_quit(spec, buff, "signal """ & Source(0).Name_ & """ waveform length is > " & 1024)
					Do Until ([char] = ";")
						[char] = GET_NEXT_CHAR(spec, True, False, False, True, False)
					Loop
					signal_done = True
				End If
				If signal_done Then Exit Do 'skip loop if waveform is too long
				' Aliases are folded to one lowercase letter: "_" to 0, "=" to 1, "R" and "/" to
				' r, "F" and "\" to f, "O" and "~" to o, and the capital forms of x, h, l and u to
				' their lowercase letters.
				If InStr("0_", [char]) >= 1 Then [char] = "0"
				If InStr("1=", [char]) >= 1 Then [char] = "1"
				If InStr("rR/", [char]) >= 1 Then [char] = "r"
				If InStr("fF\", [char]) >= 1 Then [char] = "f"
				If InStr("xX", [char]) >= 1 Then [char] = "x"
				If InStr("hH", [char]) >= 1 Then [char] = "h"
				If InStr("lL", [char]) >= 1 Then [char] = "l"
				If InStr("uU", [char]) >= 1 Then [char] = "u"
				If InStr("oO~", [char]) >= 1 Then [char] = "o"
				' Only the first state character is checked here. An edge cannot open a waveform
				' because there is no earlier level.
				If sig_name_first_pass Then
					If InStr("01rfxhluo", [char]) >= 1 Then
						sig_name_first_pass = False
						If InStr("rf", [char]) >= 1 Then
							put_error_at_line(spec, buff, "SIGNAL cannot begin with ""r"" or ""f""")
							Signal_error_Highlight(spec, 1)
						End If
					End If
				End If
				' Each rf_error_sequence entry is a forbidden pair: the previous character, then
				' the current one. sig_name_last also records spaces, so "r f" written with a
				' space is not caught as "rf". The check is skipped while input signals are only
				' being viewed.
				For k = 0 To UBound(rf_error_sequence)
					If sig_name_last = Mid(rf_error_sequence(k), 1, 1) And [char] = Mid(rf_error_sequence(k), 2, 1) Then
						If Not spec.View_Input_Signals Then
							put_error_at_line(spec, buff, "illegal SIGNAL """ & sig_name_last & [char] & """ sequence")
							Signal_error_Highlight(spec, 2)
						End If
					End If
				Next
				sig_name_last = [char]
				If InStr("01rfxhluo", [char]) >= 1 Then
					Select Case [char]
						Case "0"
							Source(0).Vector(leng) = L0
						Case "1"
							Source(0).Vector(leng) = L1
						Case "r"
							Source(0).Vector(leng) = Lr
						Case "f"
							Source(0).Vector(leng) = Lf
						Case "x"
							Source(0).Vector(leng) = Lx
						Case "h"
							Source(0).Vector(leng) = Sh
						Case "l"
							Source(0).Vector(leng) = Sl
						Case "u"
							Source(0).Vector(leng) = Su
						Case "o"
							Source(0).Vector(leng) = Oz
					End Select
					leng = leng + 1
				End If
				' "0" and "1" never reach this test. Other states on a :clk signal are reported
				' once per signal, and only in SYN.
				If [char] <> "0" Then
					If [char] <> "1" Then
						If [char] = "r" Or [char] = "f" Or [char] = "x" Or [char] = "h" Or [char] = "l" Or [char] = "u" Or [char] = "o" Then
							If Source(0).Signal_type = 1 Then
								If Not clk_state_error_found And spec.app = apptool.SYN Then
									put_error_at_line(spec, buff, ":clk signal """ & [char] & """ states are not allowed - error")
									clk_state_error_found = True
								End If
							End If
						ElseIf [char] = " " Then
						Else
							Exit Do
						End If
					End If
				End If
			Loop
			' These errors are only recorded. Reading continues, and QUIT_if_Errors below stops
			' the load if any were found.
			If signal_done Then
			ElseIf [char] = ";" Then
				Source(0).Vector(leng) = -1
			ElseIf InStr("0123456789ABCDEFX", UCase([char])) >= 1 Then
				put_error_at_line(spec, buff, "IN_OUT_SIGNAL Waveform ERROR - Hexadecimal character """ & [char] & """ (Hexadecimal is only allowed for signal groups) ")
			Else
				put_error_at_line(spec, buff, "IN_OUT_SIGNAL Waveform ERROR - illegal character """ & [char] & """")
			End If
			' The last stored sample must be a level, not an edge.
			If (Source(0).Vector(leng - 1) = Lr) Or (Source(0).Vector(leng - 1) = Lf) Then
				put_error_at_line(spec, buff, "SIGNAL cannot end with ""r"" or ""f""")
				Signal_error_Highlight(spec, 1)
			End If
			Source(0).Vector_length = leng - 1
		End If
		IO_VECTOR_LOOP_in_process = False
		' Out_vector_length is overwritten by every entry, so it ends up holding the length of the
		' last entry loaded. In_Out_Signal_Checks treats 0 as no output.
		spec.Out_vector_length = leng - 1
		QUIT_if_Errors(spec, buff)
		OL_inx = OL_inx + 1
		' Output_Compare_name_last_header was set by Open_files_and_load_data_PREVIEW, so that
		' pass must run first. Entries whose header matches it are stored one after another from
		' OUT_sig. All other entries become inputs.
		If Name_header_thru_parens(next_wrd_upper) = spec.Output_Compare_name_last_header Then
			'Load the Source array from the spec.Output_Compare_name_last down
			For i = 0 To vector_count - 1
				CopySrcRecord(Source(i), spec.Source(spec.OUT_sig + spec.Output_Compare_name_count))
				spec.Output_Compare_name_count += 1
			Next i
		Else
			'Load the Source array forward from xstim_begin
			For i = 0 To vector_count - 1
				CopySrcRecord(Source(i), spec.Source(IL_inx))
				' Inputs are marked Logic_class 1 and Primitive 0, and :clk inputs are counted.
				' With three inputs, Xstim_count is 3 and xstimLast is 6, so they fill slots 4 to
				' 6.
				spec.Source(IL_inx).Logic_class = 1
				spec.Source(IL_inx).Primitive = 0
				If spec.Source(IL_inx).Signal_type = 1 Then spec.IN_SIGNAL_clk_type_count = spec.IN_SIGNAL_clk_type_count + 1
				spec.Xstim_count = spec.Xstim_count + 1
				spec.xstimLast = 4 + spec.Xstim_count - 1
				' Inputs are limited to 50 for SIM and LDD and to 10 for SYN. Each group member
				' counts as one input.
				If (spec.app = apptool.SIM Or spec.app = apptool.LDD) And spec.Xstim_count > 50 Then
					put_error_and_quit(spec, buff, "number of input signals is > " & CStr(50))
				ElseIf spec.app = apptool.SYN And spec.Xstim_count > 10 Then
					put_error_and_quit(spec, buff, "number of input signals is > " & CStr(10))
				End If
				IL_inx = IL_inx + 1
			Next i
		End If
	End Sub
	''' <summary>
	''' Selects the num_chars characters that end at read position spec.inx in the active app's
	''' equation box, after subtracting one for each earlier line. For example, inx = 120, curr_line
	''' = 5 and num_chars = 2 give a start of 114. Other apps get no highlight.
	''' </summary>
	Private Sub Signal_error_Highlight(ByRef spec As SpecRecord_h.SpecRecord, ByVal num_chars As Integer)
		If spec.app = apptool.SIM Then
			Dim error_pos As Integer = spec.inx - num_chars - (spec.curr_line - 1)
			frmSimWindow.txtEquation.SelectionStart = error_pos
			frmSimWindow.txtEquation.SelectionLength = num_chars
		ElseIf spec.app = apptool.SYN Then
			Dim error_pos As Integer = spec.inx - num_chars - (spec.curr_line - 1)
			frmSynWindow.txtEquation.SelectionStart = error_pos
			frmSynWindow.txtEquation.SelectionLength = num_chars
		End If
	End Sub

	''' <summary>
	''' Appends input_text and a space to the current section's netlist text. Column 0 holds the
	''' newest number, and each call first saves the previous newest into slot Netlist_number_inx.
	''' For example, starting from index 0 and loading 5 then 7: the first call copies slot 0 onto
	''' itself and stores 5 in slot 0. The second stores 5 in slot 1 and 7 in slot 0.
	''' </summary>
	Friend Sub load_netlist_array(ByRef spec As SpecRecord_h.SpecRecord, ByRef Number As Integer, ByVal input_text As String)
		spec.NETLIST_initial(spec.Netlist_Section_count) &= input_text & " "
		spec.Netlist_number(spec.Netlist_number_inx, spec.Netlist_Section_count) = spec.Netlist_number(0, spec.Netlist_Section_count)
		If spec.app = apptool.SYN Then
			' The index is capped at 311 for SYN and 50001 otherwise. Once it reaches the cap,
			' further saves overwrite that same slot.
			spec.Netlist_number_inx = Smaller_of(spec.Netlist_number_inx + 1, 311)
		Else
			spec.Netlist_number_inx = Smaller_of(spec.Netlist_number_inx + 1, 50001)
		End If
		spec.Netlist_number_inx_Array(spec.Netlist_Section_count) = spec.Netlist_number_inx
		spec.Netlist_number(0, spec.Netlist_Section_count) = Number
	End Sub
	''' <summary>
	''' Reads the NETLIST body one character at a time. L, H and X become codes 1, 2 and 3. Digit
	''' runs become numbers, and all other characters are skipped. Another letter or "." is pushed
	''' back and ends the section so the caller can read the next keyword.
	''' </summary>
	Private Sub Load_NetList_numbers(ByRef spec As SpecRecord_h.SpecRecord)
		Dim c1, next_x, [char] As String
		Dim k As Integer
		c1 = ""
		Do
			next_x = GET_NEXT_CHAR(spec, True, False, False, True, False)
			[char] = UCase(next_x)
			If [char] = ChrW(3) Then Exit Do
			If [char] >= "A" And [char] <= "Z" Then
				If [char] = "L" Then
					load_netlist_array(spec, 1, [char])
				ElseIf [char] = "H" Then
					load_netlist_array(spec, 2, [char])
				ElseIf [char] = "X" Then
					load_netlist_array(spec, 3, [char])
				Else
					BACKUP_CHAR(spec, 1, True)
					Exit Do
				End If
			Else
				If next_x = "." Then
					BACKUP_CHAR(spec, 1, True)
					Exit Do
				End If
				' A number has at most three digits. A following L, H or X is pushed back for the
				' next pass. Any other character after the digits is used up.
				If next_x >= "0" And next_x <= "9" Then
					c1 = next_x
					For k = 1 To 2
						next_x = GET_NEXT_CHAR(spec, True, False, False, True, False)
						[char] = UCase(next_x)
						If next_x >= "0" And next_x <= "9" Then
							c1 &= [char]
						ElseIf InStr("lLhHxX", next_x) >= 1 Then
							BACKUP_CHAR(spec, 1, True)
							Exit For
						Else
							Exit For
						End If
					Next k
					' Numbers above 0 are stored as n+3, which keeps codes 1 to 3 for L, H and X.
					' For example, "12L" stores 15 with the text "12" and then stores 1. A zero is
					' stored as 0.
					If CInt(c1) > 0 Then
						load_netlist_array(spec, CInt(c1) + 3, c1)
					Else
						load_netlist_array(spec, CInt(c1), c1)
					End If
				Else 'numbers in NETLIST refer to IN_OUT_SIGNALS and CkTs (and ignore all other syntax)
				End If
			End If
		Loop
	End Sub
	''' <summary>
	''' The first pass splits the text only on spaces. It checks that each section keyword appears
	''' once and stops at END or ChrW(3). It records the first word of the last IN_OUT_SIGNALS
	''' entry, since a word containing ";" marks the next word as the start of a new entry.
	''' </summary>
	Friend Sub Open_files_and_load_data_PREVIEW(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord)
		Dim section_next_word_upper As String
		On Error GoTo err_Open_files_and_load_data_PREVIEW
		Dim next_word_in_IN_OUT_SIGNALS_Section As Boolean = False
		spec.IN_OUT_SIGNALS_SECTION_found = False
		spec.NETLIST_SECTION_found = False
		spec.OPTIONS_SECTION_found = False
		spec.PARTS_SECTION_found = False
		spec.Output_Compare_name_last = ""

		Dim sect_name_first_line As Boolean = True
		Do
			Dim section_next_word As String = GET_NEXT_WORD(spec, buff, " ")
			section_next_word_upper = UCase(section_next_word)
			If section_next_word_upper = Section_Name(0) Then 'IN_OUT_SIGNALS
				If spec.IN_OUT_SIGNALS_SECTION_found Then
					put_error_and_quit(spec, buff, " Multiple IN_OUT_SIGNALS sections found")
				End If
				spec.IN_OUT_SIGNALS_SECTION_found = True
				next_word_in_IN_OUT_SIGNALS_Section = True
			ElseIf section_next_word_upper = Section_Name(2) Then 'NETLIST
				If spec.NETLIST_SECTION_found Then
					put_error_and_quit(spec, buff, " Multiple NETLIST sections found")
				End If
				spec.NETLIST_SECTION_found = True
				next_word_in_IN_OUT_SIGNALS_Section = False
			ElseIf section_next_word_upper = Section_Name(3) Then 'OPTIONS
				If spec.OPTIONS_SECTION_found Then
					put_error_and_quit(spec, buff, " Multiple OPTIONS sections found")
				End If
				spec.OPTIONS_SECTION_found = True
				next_word_in_IN_OUT_SIGNALS_Section = False
			ElseIf section_next_word_upper = Section_Name(4) Then 'PARTS
				If spec.PARTS_SECTION_found Then
					put_error_and_quit(spec, buff, " Multiple PARTS sections found")
				End If
				spec.PARTS_SECTION_found = True
				next_word_in_IN_OUT_SIGNALS_Section = False
			ElseIf section_next_word_upper = Section_Name(6) Then 'END - on last section
				next_word_in_IN_OUT_SIGNALS_Section = False
				Exit Do
			ElseIf section_next_word_upper = ChrW(3) Then
				Exit Do
			Else
				If next_word_in_IN_OUT_SIGNALS_Section Then
					If sect_name_first_line Then
						spec.Output_Compare_name_last = section_next_word
						sect_name_first_line = False
					ElseIf InStr(section_next_word, ";") >= 1 Then
						sect_name_first_line = True
					End If
				End If
			End If
		Loop

		' The header found here decides, in Load_Input_Output_data, which entries are stored as
		' comparison signals rather than inputs.
		spec.Output_Compare_name_last_header = Name_header_thru_parens(spec.Output_Compare_name_last)
		Exit Sub
' Error 2100 passes through unchanged. Any other error is shown in a message box and raised again
' as 2100, so callers only ever see 2100.
err_Open_files_and_load_data_PREVIEW:
		If Err.Number = 2100 Then
			Err.Raise(Err.Number)
		Else
			MsgBox("Open_files_and_load_data_PREVIEW() - " & Err.Description)
			Err.Raise(2100)
		End If
	End Sub
	''' <summary>
	''' The second pass loads the data. Each section keyword switches Load_mode, and every other
	''' word goes to the handler for the current mode. Delimiters change with the mode, so in IN_OUT
	''' mode a ":" ends the signal name.
	''' </summary>
	Friend Sub Open_files_and_load_data(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord)
		Dim section_next_word As String
		Dim section_next_word_upper As String
		On Error GoTo err_Open_files_and_load_data

		spec.Input_or_CompareWd_has_name_group = False
		Load_mode = ""
		'Read Input File into Data structure  scans 2nd time and loads data (after scang entire input file)
		Do
			If Load_mode = "PARTS" Then
				If spec.app = apptool.SYN Then
					'searches forward for comma or semi colon in parts section to find end of part
					section_next_word = GET_NEXT_WORD(spec, buff, " ,;-=""<")
				Else
					' Spec_Preview_scan is True only while this one word is read outside SYN.
					spec.Spec_Preview_scan = True
					'searches forward for comma or semi colon in parts section to find end of part
					section_next_word = GET_NEXT_WORD(spec, buff, " ,;=""")
					spec.Spec_Preview_scan = False
				End If
			ElseIf Load_mode = "IN_OUT" Then
				'searches forward for separator (space or : xstim timing_format char) until :, ; or blank in IN_OUT_SIGNALS Section
				section_next_word = GET_NEXT_WORD(spec, buff, " ;:""")
			Else
				'searches forward for comma or semi colon in NetList Section and OPTION section
				section_next_word = GET_NEXT_WORD(spec, buff, " ,;=""")
			End If
			section_next_word_upper = UCase(Trim(section_next_word))
			' A lone ",", ";" or "-" is skipped, since the next search may begin on a separator.
			If Len(section_next_word) = 1 And (section_next_word = "," Or section_next_word = ";" Or section_next_word = "-") Then
			Else 'screen out comma, ";" and -  00 search may have started search at comma, ";" or -
				If section_next_word_upper = Section_Name(6) Or section_next_word_upper = ChrW(3) Then Exit Do
				If section_next_word_upper = Section_Name(0) Then
					Load_mode = "IN_OUT"
				ElseIf section_next_word_upper = Section_Name(4) Then
					' In SYN only the first PARTS section adds to the count and resets the
					' part-name total. Later PARTS sections continue the same list.
					If Not (spec.app = apptool.SYN And spec.Parts_Section_count > 0) Then
						spec.Parts_Section_count = spec.Parts_Section_count + 1
						spec.Initial_part_name_count_totl = 0
					End If
					Load_mode = "PARTS"
				ElseIf section_next_word_upper = Section_Name(2) Then
					' The netlist numbers are read at once. Load_mode is then cleared, so any
					' stray word after them that is not a keyword is reported as an undefined
					' section.
					spec.Netlist_Section_count += 1
					Load_mode = ""
					spec.Netlist_number_inx = 0
					Load_NetList_numbers(spec)
				ElseIf section_next_word_upper = Section_Name(3) Then
					Load_mode = "OPTION"
				ElseIf Load_mode = "IN_OUT" Then
					Load_Input_Output_data(spec, buff)
				ElseIf Load_mode = "PARTS" Then
					Load_Part_data(spec, buff)
				ElseIf Load_mode = "OPTION" Then
					Load_Option(spec, buff)
					' While input signals are only being viewed, the print mode follows each
					' option as it loads, using the same 11 > 10 > 9 > 8 priority as
					' Set_Option_SWitches.
					If spec.View_Input_Signals Then
						If spec.Option_ON(11) Then
							spec.Waveform_print_mode = 3
						ElseIf spec.Option_ON(10) Then
							spec.Waveform_print_mode = 2
						ElseIf spec.Option_ON(9) Then
							spec.Waveform_print_mode = 1
						ElseIf spec.Option_ON(8) Then
							spec.Waveform_print_mode = 0
						End If
					End If
				Else
					put_error_at_line(spec, buff, " syntax error - undefined Section """ & Trim(section_next_word) & """")
				End If

			End If
		Loop
		Exit Sub
err_Open_files_and_load_data:
		If Err.Number = 2100 Then
			Err.Raise(Err.Number)
		Else
			MsgBox("Open_files_and_load_data() - " & Err.Description)
			Err.Raise(2100)
		End If
	End Sub
	Friend Sub In_Out_Signal_Checks(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord)
		' An Out_vector_length of 0 means the last entry loaded had no samples, or none was
		' loaded.
		If spec.Out_vector_length = 0 Then
			If spec.app = apptool.SYN Then
				put_error_and_quit(spec, buff, "no Output Signal is specified")
			Else
				put_error_and_quit(spec, buff, "no Comparison Word is specified")
			End If
		End If
		Check_if_OUT_SIGNAL_missing_or_all_01(spec, buff)
		Check_IN_OUT_SIGNAL_Length_and_Redundancy(spec, buff)
	End Sub
	Friend Sub View_IN_OUT_Check(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord)
		If spec.View_Input_Signals Then
			' View-only mode classifies the circuit, prints the grid and waveforms, and sets
			' View_IN_OUT_Quit.
			spec.Combinational_Circuit = Compute_Combinational_or_Sequential(spec, spec.Source, spec.xstimLast)
			spec.Sequential_Circuit = Not spec.Combinational_Circuit
			If spec.Combinational_Circuit Then
				sy_put_line_mgr(buff, " COMBINATIONAL logic")
			Else
				sy_put_line_mgr(buff, " SEQUENTIAL logic")
			End If
			sy_put_line_mgr(buff, "")
			If spec.app = apptool.SYN Then
				Dim i As Integer
				' In SYN, Xstim_sort_order is reset to the identity order, so entry i holds i.
				For i = 0 To UBound(Xstim_sort_order)
					Xstim_sort_order(i) = i
				Next i
			End If
			spec.Tic_in_process = spec.Out_vector_length
			If Not print_signals_initialized Then
				' On the first view, a print mode of 0 is raised to 3. Later views keep whatever
				' mode is set.
				If spec.Waveform_print_mode = 0 Then spec.Waveform_print_mode = 3
				print_signals_initialized = True
			End If
			Print_grid(spec, buff, True)
			Print_simulation_waveforms(spec, buff)
			Print_grid(spec, buff, False)
			sy_put_line_mgr(buff, "")
			' A result that is already set is not replaced.
			If spec.Current_Result = 0 Then
				spec.Current_Result = Logic_result.result_input_signals
			End If
			spec.View_IN_OUT_Quit = True
		End If
	End Sub
	''' <summary>
	''' The steps here run in a fixed order: unused inputs are removed, the circuit is classified,
	''' clocks and sequential parts are dropped for combinational logic, parts are added and options
	''' turned into switches, the inputs are sorted, and the flip-flop rules are checked. LDD stops
	''' right after classification, with only its counts and partFirst set.
	''' </summary>
	Friend Sub Analyze_In_Out_Waveforms(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord)
		'Perform individual checks on case where signals were NOT previously generated by a netlist
		If Not spec.NETLIST_SECTION_found Then Delete_Useless_Xstims(spec, buff)
		spec.Combinational_Circuit = Compute_Combinational_or_Sequential(spec, spec.Source, spec.xstimLast)
		spec.Sequential_Circuit = Not spec.Combinational_Circuit

		If spec.app = apptool.LDD Then
			spec.Xstim_count_wo_clks = spec.Xstim_count - spec.IN_SIGNAL_clk_type_count
			spec.partFirst = spec.xstimLast + 1
			Exit Sub
		End If

		' These counts are zeroed first, so they stay 0 unless the minimization below runs.
		spec.inv_input_count = 0
		spec.and_input_count = 0
		spec.or_input_count = 0
		If spec.Combinational_Circuit Then Delete_Clk_Signals(spec, buff, " * This is a Combinational circuit - :clk")
		If Not spec.NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist Then
			If spec.Combinational_Circuit Then Delete_Sequential_parts(spec)
		End If
		' Combinational circuits with 10 or fewer inputs, option 0 off and not a netlist rerun get
		' a separate SYN record. It is built from a generated truth table with all formatting
		' switches off, minimized, and only its three gate-input counts are copied back.
		If spec.Combinational_Circuit And Not spec.Option_ON(0) And spec.Xstim_count <= 10 And Not spec.NETLIST_Section_SIM_or_SYN_rerun Then
			Dim spec_impl As SpecRecord_h.SpecRecord
			spec_impl.ReDim_Arrays(apptool.SYN)
			spec_impl.Initialize(apptool.SYN)
			spec_impl.in_str = Generate_Boolean_TT(spec)
			spec_impl.COMMENT_LINES = False
			spec_impl.EQUATION_or_TT = False
			spec_impl.TRUTH_TABLE_full = False
			spec_impl.MINIMIZE = False
			spec_impl.INVERT_MINIMIZE = False
			spec_impl.ALIGN = False
			spec_impl.TRUTH_TABLE_PLA = False
			spec_impl.SYN_SPEC = False
			spec_impl.SORT_NAMES = False
			spec_impl.OPERATOR_FORMAT = 0
			SYN_QM_MINIMIZE(spec_impl)
			spec.inv_input_count = spec_impl.inv_input_count
			spec.and_input_count = spec_impl.and_input_count
			spec.or_input_count = spec_impl.or_input_count
		End If
		If Not spec.NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist Then Add_Parts_to_Parts_list_Initial(spec, buff)
		'Delete CLK Signals if there are no parts defined in the initial Parts list
		If _
		  spec.Parts_list_Initial_Primitive_flag(10, 0) < 1 And _
		  spec.Parts_list_Initial_Primitive_flag(11, 0) < 1 And _
		  spec.Parts_list_Initial_Primitive_flag(12, 0) < 1 _
		  Then
			Delete_Clk_Signals(spec, buff, " * There are no dff parts - :clk")
		End If
		' Set_Option_SWitches reads the parts flags, so it has to run after
		' Add_Parts_to_Parts_list_Initial.
		Set_Option_SWitches(spec)
		If spec.Combinational_Circuit Then spec.OUT_Dedicated_SW = True
		' Out_ded_OUT_sync_correction is only ever set to 1 here and is never cleared.
		If spec.OUT_Dedicated_SW And spec.OUT_Synchronous_SW Then Out_ded_OUT_sync_correction = 1
		If Not spec.NETLIST_SECTION_found Then
			Check_Input_vs_Output_State_Changes(spec, buff)
		End If
		QUIT_if_Errors(spec, buff) 'quit if there are bad input signal sequences

		Dim Print_Logic_Misses_in_Ref_Waveform_Error As Boolean = False
		' The flag becomes True if any output sample is a plain 0 or 1. The logic type is then
		' printed, but only without a netlist, for the first netlist section, or when filtering.
		For i As Integer = 1 To spec.Out_vector_length
			If spec.Source(spec.OUT_sig).Vector(i) = L0 Or spec.Source(spec.OUT_sig).Vector(i) = L1 Then
				Print_Logic_Misses_in_Ref_Waveform_Error = True
			End If
		Next i
		If Print_Logic_Misses_in_Ref_Waveform_Error And (Not spec.NETLIST_SECTION_found Or spec.Netlist_Section_count = 1 Or spec.Filter_netlisted_ckts_SW) Then
			If spec.Combinational_Circuit Then
				spec.Combinational_Sequential = "COMBINATIONAL logic"
			Else
				spec.Combinational_Sequential = "SEQUENTIAL logic"
			End If
			sy_put_line_mgr(buff, " " & spec.Combinational_Sequential)
		End If
		If spec.OUT_Synchronous_SW Then 'some DFF part must exist; OUT_Synchronous_SW ON => OUT_Dedicated_SW ON
			' dff_ic_min becomes 2, 3 or 4 from the first of cells (10,2), (11,3) and (12,4) that
			' equals 1.
			If spec.Parts_list_Initial_Primitive_flag(10, 2) = 1 Then
				dff_ic_min = 2
			ElseIf spec.Parts_list_Initial_Primitive_flag(11, 3) = 1 Then
				dff_ic_min = 3
			ElseIf spec.Parts_list_Initial_Primitive_flag(12, 4) = 1 Then
				dff_ic_min = 4
			Else
				put_error(spec, buff, "At least (1) flip-flop is needed for an OUT_SYNCHRONOUS circuit")
			End If
		End If
		spec.Xstim_count_wo_clks = spec.Xstim_count - spec.IN_SIGNAL_clk_type_count
		' Parts start in the slot after the last input. For example, xstimLast = 6 gives partFirst
		' = 7.
		spec.partFirst = spec.xstimLast + 1
		'Add inverter part if circuit has an inverting output
		If Not spec.NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist Then Add_Inverters_to_Parts_list_Initial(spec, buff)

		'reorder x-stims from most to least needed (half-full -> min_wav similar -> min_wav large);
		If spec.app = apptool.SYN Then
			'Force No AND/OR order when it is determined that there is no OR gate at the output
			spec.Option_ON(0) = spec.Option_ON(0) Or spec.Combinational_Circuit And Force_No_And_Or_order(spec)
			Set_Xstim_qualifies_as_dff_Output_clk(spec)
			Check_Edges_for_OUT_Synchronous_mode(spec, buff)
		End If
		Classify_Xstims_and_Compute_Xstims_needed_min_wav(spec)
		If Not spec.NETLIST_Section_SIM_or_SYN_rerun_or_Filter_netlist Then Sort_Xstim_sources_Most_needed_first(spec)

		If spec.Sequential_Circuit Then
			Check_FF_Initialize_Conditions(spec, buff)
			' An active flip-flop sync switch with its matching part, or OUT_SYNCHRONOUS, needs at
			' least one :clk input.
			If _
			  (spec.FF_sync_SW(2) And spec.Parts_list_Initial_Primitive_flag(10, 2) = 1 _
			  Or spec.FF_sync_SW(3) And spec.Parts_list_Initial_Primitive_flag(11, 3) = 1 _
			  Or spec.FF_sync_SW(4) And spec.Parts_list_Initial_Primitive_flag(12, 4) = 1 _
			  Or spec.OUT_Synchronous_SW) _
			  And spec.IN_SIGNAL_clk_type_count = 0 _
			  Then
				put_error(spec, buff, "At least (1) IN_SIGNAL "":clk"" is needed for a FF/OUT_SYNCHRONOUS circuit")
			End If
		End If
		Convert_rf_to_RF_for_OUT_sig_Vector_RF_pulses(spec)
		QUIT_if_Errors(spec, buff) 'quit if errors at end of Analyze_In_Out_Waveforms

		' And binds tighter than Or here, so this is True if any of the three output flags is set
		' or the print mode is between 1 and 3.
		spec.Print_Boolean_Logic_or_Timing_selected = (spec.Boolean_Equation Or spec.Netlist Or spec.Logic_Circuit Or spec.Waveform_print_mode >= 1 And spec.Waveform_print_mode <= 3)

	End Sub
End Module
