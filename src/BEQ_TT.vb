Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic


Module BEQ_TT
	
	'=== if TT_euations are used =============================================================
	'=== This routine makes a Symbol_table and assigns Source Names

	Friend Sub BUILD_SYMBOL_TABLE_TT(ByRef bq_NEXT_Eqn_spec As SpecRecord, ByRef buff As BufferRecord, ByRef bq_BOOLEAN_OPERATOR_INTERNAL As String, ByRef bq_FUNCTION_NAME As String, ByRef bq_FUNCTION_NAME_1_ACTIVE As Boolean, ByRef bq_FUNCTION_NAME_ASSIGN As String, ByRef bq_SORT_SYMBOL_Order() As Integer, ByRef bq_Source() As SrcRecord, ByRef bq_SYMBOL_ARRAY() As String, ByRef bq_SYMBOL_CTR As Integer, ByRef bq_TT_colon_index As Integer, ByRef bq_TT_output_count As Integer, ByVal bq_TT_output_number As Integer, ByRef bq_TRUTH_TABLE() As SByte, ByRef bq_TRUTH_TABLE_END As Integer, ByRef bq_TRUTH_TABLE_Status() As Integer)
		' Reads the header line of names, validates it and fills the symbol table; it also sizes
		' the truth table. BUILD_TRUTH_TABLE_FROM_TT depends on its table size, sort order and
		' colon index.
		Dim i_pass As Integer
		Dim bq_ARRAY_STR As String
		Dim buff_pass As Integer
		Dim bq_TT_Names_i() As String
		Dim bq_SYMBOL_CTR_temp As Integer
		Dim buff_pass_2 As Integer

		' Clears every source so that names from an earlier table cannot survive.
		For i_pass = 0 To UBound(bq_Source)
			bq_Source(i_pass).Initialize()
		Next i_pass

		' Starts empty; the table sizing below treats SYMBOL_CTR + 1 as the number of input
		' symbols.
		bq_SYMBOL_CTR = -1

		Call SKIP_LEADING_SPACES_and_TABS(bq_NEXT_Eqn_spec, False, True, False, False)
		bq_ARRAY_STR = GET_NEXT_LINE(bq_NEXT_Eqn_spec, True, False, True)

		' The row reader treats a trailing ";" as the end of the table, so it is not allowed in
		' the header.
		If InStr(bq_ARRAY_STR, ";") >= 1 Then
			Call bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "a "";"" character cannot be used in a Truth Table name")
			Exit Sub
		End If

		bq_ARRAY_STR = Trim(bq_ARRAY_STR)

		bq_ARRAY_STR = Single_Space(bq_ARRAY_STR)

		' After single-spacing, each name becomes one token, so ":" must stand alone between
		' spaces to be found.
		bq_TT_Names_i = Split(bq_ARRAY_STR, " ")

		' The last ":" wins; if there is none, the index keeps the value the caller passed in, and
		' the -1 branches below handle the single-output form.
		For i_pass = 0 To UBound(bq_TT_Names_i)
			If bq_TT_Names_i(i_pass) = ":" Then
				bq_TT_colon_index = i_pass
			End If
		Next i_pass

		' For example, ": a y" or "a y :" is rejected, while "a b : y" gives index 2.
		If bq_TT_colon_index = 0 Or bq_TT_colon_index = UBound(bq_TT_Names_i) Then
			Call bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, """:"" is an input/output delimiter; it cannot be the first or last truth-table name")
			bq_TT_colon_index = -1
			Exit Sub
		End If


		' Each pair of tokens is compared once (i < j), and ":" takes part, so a second ":" is
		' reported as a duplicate name. Only OPERATOR_FORMAT 3 compares case-sensitively.
		For buff_pass = 0 To UBound(bq_TT_Names_i) - 1
			If Len(bq_TT_Names_i(buff_pass)) > 32 Then
				Call bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "Name is > " & 32 & " characters")
				Exit Sub
			End If
			For buff_pass_2 = buff_pass + 1 To UBound(bq_TT_Names_i)
				If bq_NEXT_Eqn_spec.OPERATOR_FORMAT = 3 Then
					If bq_TT_Names_i(buff_pass) = bq_TT_Names_i(buff_pass_2) Then
						Call bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "Duplicate Variable Name """ & bq_TT_Names_i(buff_pass) & """")
						Exit Sub
					End If

				Else

					If UCase(bq_TT_Names_i(buff_pass)) = UCase(bq_TT_Names_i(buff_pass_2)) Then
						Call bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "Duplicate Variable Name """ & bq_TT_Names_i(buff_pass) & """")
						Exit Sub
					End If
				End If
			Next buff_pass_2
		Next buff_pass

		If bq_TT_colon_index = -1 Then
			bq_FUNCTION_NAME = bq_TT_Names_i(UBound(bq_TT_Names_i))
			bq_TT_output_count = 1
		Else
			' The output number counts from 1 past the colon; for example, "a b : y z" with output
			' 2 picks "z" and gives an output count of 4 - 2 = 2.
			bq_FUNCTION_NAME = bq_TT_Names_i(bq_TT_colon_index + bq_TT_output_number)
			bq_TT_output_count = UBound(bq_TT_Names_i) - bq_TT_colon_index
		End If

		If Len(bq_FUNCTION_NAME) > 32 Then
			Call bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "Name is > " & 32 & " characters")
			Exit Sub
		End If

		' Reported, but processing continues.
		If IsNumeric(bq_FUNCTION_NAME) Then
			Call bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "Variable Name is a number")
		End If

		' A leading "/" or "!" marks the output as active-low; the prefix is stripped.
		If Left(bq_FUNCTION_NAME, 1) = "/" Or Left(bq_FUNCTION_NAME, 1) = "!" Then
			bq_FUNCTION_NAME = Mid(bq_FUNCTION_NAME, 2)
			bq_FUNCTION_NAME_1_ACTIVE = False
		Else
			bq_FUNCTION_NAME_1_ACTIVE = True
		End If

		bq_FUNCTION_NAME_ASSIGN = " "

		' Inputs are the tokens before the colon, or all but the last token; with the colon at
		' index 2, tokens 0..1 are used.
		If bq_TT_colon_index = -1 Then
				bq_SYMBOL_CTR_temp = UBound(bq_TT_Names_i) - 1
		Else
			bq_SYMBOL_CTR_temp = bq_TT_colon_index - 1
		End If
		For buff_pass = 0 To bq_SYMBOL_CTR_temp
			ADD_TO_SYMBOL_TABLE(bq_NEXT_Eqn_spec, buff, bq_TT_Names_i(buff_pass), bq_BOOLEAN_OPERATOR_INTERNAL, bq_FUNCTION_NAME, bq_SYMBOL_ARRAY, bq_SYMBOL_CTR)

		Next buff_pass

		' All names are tried first, then any error aborts with error 2000.
		If bq_NEXT_Eqn_spec.ERROR_COUNT > 0 Then Err.Raise(2000, "TT ADD_TO_SYMBOL_TABLE", "Close_and_Quit")

		'=== verify that defining states =========================
		'=== = unique states is sufficient ========================

		bq_TRUTH_TABLE_END = 2 ^ (bq_SYMBOL_CTR + 1) - 1

		' With 3 inputs, SYMBOL_CTR is 2 and the end is 2^3 - 1 = 7, so there are 8 rows.
		ReDim bq_TRUTH_TABLE(bq_TRUTH_TABLE_END)
		' The per-row line record only exists under this condition; every later access to Status
		' checks the same test.
		If bq_SYMBOL_CTR_F + 1 <= 20 Then ReDim bq_TRUTH_TABLE_Status(bq_TRUTH_TABLE_END)

		' Sorting comes before naming, so the sources follow the sorted order.
		Call SORT_or_TRANSPOSE_SYMBOL_TABLE(bq_NEXT_Eqn_spec, bq_SORT_SYMBOL_Order, bq_SYMBOL_ARRAY, bq_SYMBOL_CTR)

		'=== ASSIGN NAMES TO STATES =========================================

		For buff_pass = 0 To bq_SYMBOL_CTR_temp
			If bq_TT_Names_i(buff_pass) <> ":" Then
				' Names are assigned in reverse: with two symbols, Source(4) gets SYMBOL_ARRAY(1)
				' and Source(5) gets SYMBOL_ARRAY(0). Source(45) holds the output.
				bq_Source(4 + buff_pass).Name_ = bq_SYMBOL_ARRAY(bq_SYMBOL_CTR - buff_pass)
			End If
		Next buff_pass

		bq_Source(45).Name_ = bq_FUNCTION_NAME
			
	End Sub

	''' <summary>
	''' The match ignores case; only "0" and "1" give defined levels, and every other character,
	''' including "x" and "-", maps to Lx.
	''' </summary>
	Private Function Char_To_Level(ByVal char_in As String) As Integer
		Dim char_loc As String

		char_loc = LCase(char_in)

		If char_loc = "0" Then
			Char_To_Level = L0
		ElseIf char_loc = "1" Then
			Char_To_Level = L1
		ElseIf char_loc = "x" Then
			Char_To_Level = Lx
		ElseIf char_loc = "-" Then
			Char_To_Level = Lx
		Else
			Char_To_Level = Lx
		End If

	End Function

	'== build_truth_table ===============================================================
	Friend Sub BUILD_TRUTH_TABLE_FROM_TT(ByRef bq_NEXT_Eqn_spec As SpecRecord, ByRef buff As BufferRecord, ByRef bq_FUNCTION_NAME As String, ByRef bq_FUNCTION_NAME_1_ACTIVE As Boolean, ByRef bq_SORT_SYMBOL_Order() As Integer, ByRef bq_Source() As SrcRecord, ByRef bq_SYMBOL_ARRAY() As String, ByRef bq_SYMBOL_CTR As Integer, ByVal bq_TT_colon_index As Integer, ByVal bq_TT_output_number As Integer, ByRef bq_TRUTH_TABLE() As SByte, ByRef bq_TRUTH_TABLE_END As Integer, ByRef bq_TRUTH_TABLE_Status() As Integer)
		' Reads rows until a blank line or a trailing ";", writing each row's output into every
		' table index it covers. It reports conflicts and redundant rows, then fills unset rows
		' with 0.
		Dim buff_pass As Integer
		Dim bq_input_syms As String

		Dim ARRAY_X_POS As Integer
		Dim ARRAY_Y_POS As Integer
		Dim bq_VECTOR_X_MASK As Integer
		Dim bq_input_char_loc As Integer
		Dim bq_output_syms As String
		Dim bq_BINARY_SYMBOL_CTR_plus_one As Integer
		Dim bq_TRUTH_TABLE_Y_status As Boolean
		Dim return_on_next_pass As Boolean
		Dim bq_Char_To_Level_return_loc As String
		Dim bq_redun_pass As Integer
		Dim bq_input_syms_temp As String
		Dim bq_SORT_or_TRANSPOSE_SYMBOL_TABLE_ARRAY_STR As String
		Dim bq_ARRAY_STR_or_STR As String
		Dim bq_BINARY_SYMBOL_CTR_minus_one As Integer
		Dim bq_ARRAY_X_POS_minus_one As Integer
		Dim ARRAY_Y_POS_pass As Integer
		Dim ARRAY_X_POS_pass_2 As Integer

		' This is the number of input columns; a valid row has this many characters plus one for
		' the output.
		bq_BINARY_SYMBOL_CTR_plus_one = bq_SYMBOL_CTR + 1

		For buff_pass = 0 To bq_TRUTH_TABLE_END
			' -2 marks an entry that no row has set yet.
			bq_TRUTH_TABLE(buff_pass) = -2
			If bq_SYMBOL_CTR_F + 1 <= 20 Then bq_TRUTH_TABLE_Status(buff_pass) = -2
		Next buff_pass


		ARRAY_X_POS = 0
		bq_ARRAY_STR_or_STR = ""
		return_on_next_pass = False

		bq_Char_To_Level_return_loc = "0"

		' Any runtime error shows a message and is raised again as error 2000.
		On Error GoTo L1

		Do While Not return_on_next_pass
			Call SKIP_LEADING_SPACES_and_TABS(bq_NEXT_Eqn_spec, False, True, False, True)
			bq_input_syms = GET_NEXT_LINE(bq_NEXT_Eqn_spec, True, False, True)

			'=== Write_wav() writes over spaces in variable names thus failing the ReLoad test
			ARRAY_X_POS = ARRAY_X_POS + 1
			' Spaces are removed, so "0 1 1" becomes "011"; ARRAY_X_POS above counts rows from 1.
			If bq_input_syms <> "" Then
				bq_input_syms = Replace(bq_input_syms, " ", "")
			End If

			' A blank line ends the table, and a row ending in ";" is the last row; a lone ";"
			' ends it with no row.
			If Len(bq_input_syms) <= 0 Then
				Exit Do
			ElseIf Right(bq_input_syms, 1) = ";" Then
				return_on_next_pass = True
				If Len(bq_input_syms) <= 1 Then
					Exit Do
				Else
					bq_ARRAY_STR_or_STR = Left(bq_input_syms, Len(bq_input_syms) - 1)
				End If
			Else
				bq_ARRAY_STR_or_STR = bq_input_syms
			End If

			If bq_TT_colon_index <> -1 Then
				' Keeps the input characters plus the single selected output column. For example,
				' with the colon at 2, output 2 and row "0110", the result is "01" & "0" = "010".
				bq_ARRAY_STR_or_STR = Left(bq_ARRAY_STR_or_STR, bq_TT_colon_index) & Mid(bq_ARRAY_STR_or_STR, bq_TT_colon_index + bq_TT_output_number, 1)
			End If

			' Note that the message reports SYMBOL_CTR + 2, which counts the inputs plus the
			' output.
			If Len(bq_ARRAY_STR_or_STR) <> bq_BINARY_SYMBOL_CTR_plus_one + 1 Then
					Call bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "The number of truth-table variable names (" & CStr(bq_SYMBOL_CTR + 2) & ") is not equal to the number of states")
				Exit Do
			End If

			If bq_NEXT_Eqn_spec.SORT_NAMES Then
				bq_SORT_or_TRANSPOSE_SYMBOL_TABLE_ARRAY_STR = bq_ARRAY_STR_or_STR
				' Column k takes the input at SORT_SYMBOL_Order(k), matching the sorted symbol
				' table; the output character is not moved.
				For bq_BINARY_SYMBOL_CTR_minus_one = 0 To bq_SYMBOL_CTR
					Mid(bq_ARRAY_STR_or_STR, bq_BINARY_SYMBOL_CTR_minus_one + 1, 1) = Mid(bq_SORT_or_TRANSPOSE_SYMBOL_TABLE_ARRAY_STR, bq_SORT_SYMBOL_Order(bq_BINARY_SYMBOL_CTR_minus_one) + 1, 1)
				Next bq_BINARY_SYMBOL_CTR_minus_one
			End If

			bq_ARRAY_STR_or_STR = LCase(bq_ARRAY_STR_or_STR)
			If (bq_ARRAY_STR_or_STR <> "") Then
				bq_ARRAY_STR_or_STR = Replace(bq_ARRAY_STR_or_STR, "x", "-")
			End If

			' Together with the previous replace, every "x" and "-" ends up as "x".
			If (bq_ARRAY_STR_or_STR <> "") Then
				bq_ARRAY_STR_or_STR = Replace(bq_ARRAY_STR_or_STR, "-", "x")
			End If


			' For up to 10 inputs, each row is also recorded as one waveform step at position
			' ARRAY_X_POS. Inputs go to Source(4...) and the output to Source(45), followed by a
			' -1 terminator and a length equal to the row count.
			If bq_NEXT_Eqn_spec.SYN_SPEC And (bq_BINARY_SYMBOL_CTR_plus_one <= 10) Then
				For bq_ARRAY_X_POS_minus_one = 1 To Len(bq_ARRAY_STR_or_STR) - 1
					bq_Source(3 + bq_ARRAY_X_POS_minus_one).Vector(ARRAY_X_POS) = Char_To_Level(Mid(bq_ARRAY_STR_or_STR, bq_ARRAY_X_POS_minus_one, 1))
				Next bq_ARRAY_X_POS_minus_one
				bq_Source(45).Vector(ARRAY_X_POS) = Char_To_Level(Mid(bq_ARRAY_STR_or_STR, (Len(bq_ARRAY_STR_or_STR)), 1))

				For bq_ARRAY_X_POS_minus_one = 1 To Len(bq_ARRAY_STR_or_STR) - 1
					bq_Source(3 + bq_ARRAY_X_POS_minus_one).Vector(ARRAY_X_POS + 1) = -1
					bq_Source(3 + bq_ARRAY_X_POS_minus_one).Vector_length = ARRAY_X_POS
				Next bq_ARRAY_X_POS_minus_one
				bq_Source(45).Vector(ARRAY_X_POS + 1) = -1
				bq_Source(45).Vector_length = ARRAY_X_POS
			End If
			' Sets one bit for each input given as 0 or 1, where the rightmost input is bit 0. For
			' example, "1x0" + output has length 4, so positions 1 and 3 set bits 2 and 0, giving
			' a mask of 5.
			bq_VECTOR_X_MASK = 0
			For bq_ARRAY_X_POS_minus_one = 1 To Len(bq_ARRAY_STR_or_STR)
				bq_input_char_loc = (Char_To_Level(Mid(bq_ARRAY_STR_or_STR, bq_ARRAY_X_POS_minus_one, 1)))
				If (bq_input_char_loc = L0) Or (bq_input_char_loc = L1) Then
					If bq_ARRAY_X_POS_minus_one < Len(bq_ARRAY_STR_or_STR) Then
						bq_redun_pass = Len(bq_ARRAY_STR_or_STR) - 1 - bq_ARRAY_X_POS_minus_one
						Call SET_BIT(bq_redun_pass, bq_VECTOR_X_MASK)
					End If
				End If
			Next bq_ARRAY_X_POS_minus_one

			bq_output_syms = Mid(bq_ARRAY_STR_or_STR, Len(bq_ARRAY_STR_or_STR), 1)
			bq_input_syms_temp = (Left(bq_ARRAY_STR_or_STR, Len(bq_ARRAY_STR_or_STR) - 1))
			ARRAY_Y_POS = Binary_to_Decimal(bq_input_syms_temp)
			bq_TRUTH_TABLE_Y_status = False

			' A row without "x" covers one index. A matching earlier value leaves the status
			' False, so the row is flagged as redundant. A different value reports the earlier
			' line when Status exists and stops.
			If InStr(bq_input_syms_temp, "x") = 0 Then
				If bq_TRUTH_TABLE(ARRAY_Y_POS) = -2 Then
					bq_TRUTH_TABLE(ARRAY_Y_POS) = Char_To_Level(bq_output_syms)
					If bq_SYMBOL_CTR_F + 1 <= 20 Then bq_TRUTH_TABLE_Status(ARRAY_Y_POS) = bq_NEXT_Eqn_spec.curr_line + bq_NEXT_Eqn_spec.line_number_offset

					bq_TRUTH_TABLE_Y_status = True
				ElseIf bq_TRUTH_TABLE(ARRAY_Y_POS) = Char_To_Level(bq_output_syms) Then
				Else
					If bq_SYMBOL_CTR_F + 1 <= 20 Then
						Call bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "Line " & CStr(bq_TRUTH_TABLE_Status(ARRAY_Y_POS)) & " in the Input truth table conflicts with """ & bq_input_syms_temp & " " & bq_output_syms & """")
						Exit Sub
					Else
						Call bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "A previous line in the Input truth table conflicts with """ & bq_input_syms_temp & " " & bq_output_syms & """")
						Exit Sub
					End If
				End If

			Else

				For ARRAY_Y_POS_pass = 0 To bq_TRUTH_TABLE_END
					' Every index that agrees with ARRAY_Y_POS on the masked bits is covered. With
					' mask 5, and bit 2 set and bit 0 clear in ARRAY_Y_POS, indexes 4 and 6 match.
					If (((ARRAY_Y_POS_pass Xor ARRAY_Y_POS) And bq_VECTOR_X_MASK) = 0) Then
						If bq_TRUTH_TABLE(ARRAY_Y_POS_pass) = -2 Then
							bq_TRUTH_TABLE(ARRAY_Y_POS_pass) = Char_To_Level(bq_output_syms)
							If bq_SYMBOL_CTR_F + 1 <= 20 Then bq_TRUTH_TABLE_Status(ARRAY_Y_POS_pass) = bq_NEXT_Eqn_spec.curr_line + bq_NEXT_Eqn_spec.line_number_offset
							bq_TRUTH_TABLE_Y_status = True
						ElseIf bq_TRUTH_TABLE(ARRAY_Y_POS_pass) <> Char_To_Level(bq_output_syms) Then
							If bq_SYMBOL_CTR_F + 1 <= 20 Then
								Call bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "- Line " & CStr(bq_TRUTH_TABLE_Status(ARRAY_Y_POS_pass)) & " in the Input Truth Table conflicts with """ & bq_input_syms_temp & " " & bq_output_syms & """")
								Exit Sub
							Else
								Call bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "- A previous line in the Input truth table conflicts with """ & bq_input_syms_temp & " " & bq_output_syms & """")
								Exit Sub
							End If

						End If
					End If
				Next ARRAY_Y_POS_pass
			End If

			' A row that set no new entry only gets a note, and reading continues.
			If Not bq_TRUTH_TABLE_Y_status Then
				Call bq_PUT_AT_LINE(bq_NEXT_Eqn_spec, buff, "* Input truth table row is redundant with one or more previous rows")
			End If
		Loop

		' Unset rows become 0 and are counted.
		bq_unspecified_tt_row_count = 0
		For ARRAY_Y_POS_pass = 0 To bq_TRUTH_TABLE_END
			If bq_TRUTH_TABLE(ARRAY_Y_POS_pass) = -2 Then
				bq_TRUTH_TABLE(ARRAY_Y_POS_pass) = 0
				bq_unspecified_tt_row_count = bq_unspecified_tt_row_count + 1
				If bq_NEXT_Eqn_spec.SYN_SPEC And (bq_BINARY_SYMBOL_CTR_plus_one <= 10) Then
					' Each unset row is appended after the last waveform step as an extra step
					' with output "0". Source(45).Vector_length advances on each pass, so
					' successive rows append in order.
					bq_ARRAY_STR_or_STR = Decimal_to_Binary_bq(ARRAY_Y_POS_pass, bq_BINARY_SYMBOL_CTR_plus_one) & "0"

					For ARRAY_X_POS_pass_2 = 1 To Len(bq_ARRAY_STR_or_STR) - 1
						bq_Source(3 + ARRAY_X_POS_pass_2).Vector(bq_Source(45).Vector_length + 1) = Char_To_Level(Mid(bq_ARRAY_STR_or_STR, ARRAY_X_POS_pass_2, 1))
					Next ARRAY_X_POS_pass_2
					bq_Source(45).Vector(bq_Source(45).Vector_length + 1) = Char_To_Level(Mid(bq_ARRAY_STR_or_STR, Len(bq_ARRAY_STR_or_STR), 1))

					For ARRAY_X_POS_pass_2 = 1 To Len(bq_ARRAY_STR_or_STR) - 1
						bq_Source(3 + ARRAY_X_POS_pass_2).Vector(bq_Source(45).Vector_length + 2) = -1
						bq_Source(3 + ARRAY_X_POS_pass_2).Vector_length = bq_Source(45).Vector_length + 1
					Next ARRAY_X_POS_pass_2
					bq_Source(45).Vector(bq_Source(45).Vector_length + 2) = -1
					bq_Source(45).Vector_length = bq_Source(45).Vector_length + 1

				End If

			End If
		Next ARRAY_Y_POS_pass

		Exit Sub

' The step marker is never changed from "0" in this routine.
L1:

		MsgBox("BUILD_TRUTH_TABLE_FROM_TT() Do-Loop Error Step " & bq_Char_To_Level_return_loc & " - " & Err.Description)
		Err.Raise(2000)
	End Sub
	
	Friend Function Check_01X(ByRef in_str As String) As String
		'=== Returns the first character that is not a 0, 1 or x ==========
		Dim input_pass As Integer
		Dim input_pass_char As String

		' Scans only the text before a comment; spaces, tabs, 0, 1, x, X and "-" are accepted. For
		' example, "01a" returns "a" and "01 'c" returns "".
		For input_pass = 1 To String_wo_Comments_Last(in_str)
			input_pass_char = Mid(in_str, input_pass, 1)
			If InStr(" 01xX-", input_pass_char) >= 1 Or input_pass_char = vbTab Then
			Else
				Check_01X = input_pass_char
				Exit Function
			End If
		Next input_pass

		Check_01X = ""

	End Function
	
	Friend Function SemiColon_before_Comment(ByRef in_str As String) As Boolean
		'=== Returns true if semicolon in input line before a comment is encountered ===        
		Dim input_pass As Integer
		' A ";" inside a comment does not count.
		For input_pass = 1 To String_wo_Comments_Last(in_str)
			If Mid(in_str, input_pass, 1) = ";" Then
				SemiColon_before_Comment = True
				Exit Function
			End If
		Next input_pass

		SemiColon_before_Comment = False

	End Function
	
	''' <summary>
	''' Returns how many characters come before the earliest "'", "#" or "//", the full length if
	''' there are none, and 0 for an empty string. For example, "01x # n" returns 4.
	''' </summary>
	Private Function String_wo_Comments_Last(ByRef in_str As String) As Integer

		Dim return_value As Integer
        If (in_str = "") Then
            Return 0
        End If

        return_value = 1 + Len(in_str)
        Dim Ptr1 As Integer = InStr(in_str, "'")
        If Ptr1 >= 1 And return_value > Ptr1 Then return_value = Ptr1
        Dim Ptr2 As Integer = InStr(in_str, "#")
        If Ptr2 >= 1 And return_value > Ptr2 Then return_value = Ptr2
        Dim Ptr3 As Integer = InStr(in_str, "//")
        If Ptr3 >= 1 And return_value > Ptr3 Then return_value = Ptr3

        Return return_value - 1


	End Function
	
End Module
