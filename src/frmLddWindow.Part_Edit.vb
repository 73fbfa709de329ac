Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Friend Class frmLddWindow
	Inherits System.Windows.Forms.Form

	'=================================================================================================
	'=================================================================================================

	'Edit the part
	'=================================================================================================
	Private Sub Edit_Part(ByVal part_number As String)

		Dim part_qty As Integer
		Dim part_name_full_added As String
		Dim part_inputs As Integer

		Dim q_char As String
		Dim part_number_net As String = ""


		Dim i As Integer
		Dim k As Integer
		Dim x As DialogResult

		' Double-quote character, used to quote the button names in the ROM help text.
		q_char = Chr(34)


		Dim part_number_base As Integer
		Dim part_number_index As Integer
		Dim netlist_index As Integer
		Dim ii As Integer

		Dim part_name As String
		Dim part_name_full As String
		Dim part_class As String

		Dim part_and_thru_xnor_flg As Boolean = False
		Dim part_dff_flg As Boolean = False

		part_number_base = 0
		part_number_index = 0
		netlist_index = 0
		' ii is the offset of the current entry's first part number above Xstim_count; part
		' numbers start just after the chip inputs.
		ii = 1


		' look for lead input-source/input-load part for input part "part_number"
		' start off the part/signal scan with inputs.


		' chip inputs are part 1 to xstim_count

		Dim part_inputs_total As Integer
		Dim template As String
		Dim template_text As String
		Dim template_title As String
		Dim template_bullets As String
		Dim template_words(0) As String

		part_name = ""
		part_name_full = ""
		part_class = ""

		Dim sourceAllowed As String
		Dim lastSource As String
		Dim sourceCount As Integer
		Dim sourceMax As Integer

		i = 0
		For i = 0 To UBound(spec_PARTS_array)
			part_qty = part_param(spec_PARTS_array(i), "part_qty")
			part_inputs = part_param(spec_PARTS_array(i), "part_inputs")
			part_inputs_total = part_param(spec_PARTS_array(i), "subpt_cnt_total")
			part_name = part_param(spec_PARTS_array(i), "part_name")
			part_name_full = part_param(spec_PARTS_array(i), "part_name_full")
			part_class = part_param(spec_PARTS_array(i), "part_class")
			' Each entry covers part_inputs_total * part_qty consecutive part numbers.
			' Example: Xstim_count 4, first entry qty 1 with total 3 covers 5-7 and ii becomes
			' 4; a second entry with qty 2 and total 2 covers 8-11, and part 10 fails k=0 (10
			' > 9) but matches k=1, so part_number_index is 1.
			If (CInt(part_number) >= CInt(spec.Xstim_count) + ii And CInt(part_number) <= CInt(spec.Xstim_count) + ii + part_inputs_total - 1 + part_inputs_total * (part_qty - 1)) Then
				part_number_base = i

				For k = 0 To (part_qty - 1)
					If (CInt(part_number) <= CInt(spec.Xstim_count) + ii + part_inputs_total - 1 + part_inputs_total * k) Then
						part_number_index = k
						' netlist_index already holds the inputs of all earlier entries; this
						' adds the inputs of the earlier copies within the matched entry,
						' giving the part's own first netlist slot.
						netlist_index = netlist_index + part_inputs * k
						Exit For
					End If
				Next k
				Exit For
			End If
			ii = ii + part_inputs_total * part_qty
			' Skipped entries add all their copies' inputs to the netlist offset.
			netlist_index = netlist_index + part_inputs * part_qty
		Next i

		LDD_Part_Name = part_name

		If Part_and_thru_xnor(part_name) Then
			part_and_thru_xnor_flg = True
		End If

		If part_class = "10" Then
			part_dff_flg = True
		End If



		lastSource = ""
		If part_class = "3" Then
			' For an oscillator the period is the fourth character of the part name, e.g.
			' "osc4" gives "4".
			lastSource = Mid(part_name, 4, 1)

			frmLddSignals.txtSignals.Text = lastSource
			frmLddSignals.Text = " Edit Oscillator period"

		Else

			For i = netlist_index To netlist_index + part_inputs - 1
				' The part's current inputs are shown one name per line; lastSource keeps this
				' exact text, trailing line feeds included, so an unchanged entry can be
				' detected later.
				lastSource = lastSource & Convert_Number_to_Name(spec_NETLIST_array(i), False) & vbLf
			Next i

			frmLddSignals.txtSignals.Text = lastSource
			frmLddSignals.Text = " Edit Part Inputs"

		End If


		template_title = ""
		If part_and_thru_xnor_flg Then
			template_title = "2-10  inputs"
		Else
			If part_dff_flg Then
				template_title = "2-4  inputs  (dff, dff_c, dff_cp)"
			Else
				If part_name = "rom" Or part_name = "rom4" Then
					template_title = "9  inputs   (-G A0..A7)"
				Else
					If part_name = "ram" Then
						template_title = "11  inputs  (-G A0..A7 D -WR)"
					Else
						If part_name = "ram4" Then
							template_title = "14  inputs  (-G A0..A7 D0..D3 -WR)"
						Else

							template_title = part_inputs & "  input" & s_null(part_inputs)
						End If
					End If
				End If
			End If
		End If

		template_bullets = "Part " & part_number & Space(7) & template_title & vbCrLf & vbCrLf


		template = ""

		template = "'0', '1', or 'x' to specify a Logic 0,1,X"

		template_text = vbCrLf & template_bullets & "Use " & template

		'Override with part_source name options
		sourceAllowed = ""
		sourceCount = 0

		' The last space-separated word of the allowed-sources text is read as the source
		' count; CInt raises an error if that word is not numeric.
		sourceAllowed = Trim(Fn_allwd_part_sources())

		If sourceAllowed <> "" Then

			template_words = Split(sourceAllowed, " ")

			sourceCount = CInt(template_words(UBound(template_words)))

		End If

		sourceMax = 0

		If sourceCount > 0 Then
			sourceMax = sourceCount
		Else
			' With no allowed-source count, the chip input count is the upper bound shown to
			' the user.
			sourceMax = spec.Xstim_count
		End If

		' When sourceMax is 0 the text keeps its leading blank line and offers only the
		' logic-level choices.
		If sourceMax > 0 Then
			template_text = template_bullets & "Use an Input Signal name, source number 1-" & CStr(sourceMax) & ", or " & template
		End If

		If part_class = "3" Then
			template_text = template_bullets & "Enter 2, 4, 6 or 8 to specify an Oscillator period of 2/4/6/8  tic times"
		End If

		frmLddSignals.Label1.Text = template_text


		If part_name = "rom" Or part_name = "rom4" Then

			frmRomInputData.txtHelp.Text = vbCrLf & " Select " & q_char & "Inputs" & _
				q_char & " to edit the part's Input names" & vbCrLf & vbCrLf & " Select " & _
				q_char & "Data" & q_char & " to edit the part's Read-Only Data"

			' Cancel leaves without change, Yes jumps to the input-name editor at Modified,
			' and any other result edits the ROM data below.
			x = frmRomInputData.ShowDialog

			Select Case x

				Case DialogResult.Cancel
					GoTo Done
				Case DialogResult.Yes
					GoTo Modified

			End Select

			Dim current_name As String
			current_name = ""

			' The ROM data is the text after the first underscore of the full name, e.g.
			' "rom_01x" gives "01x"; it stays empty when nothing follows the underscore.
			i = InStr(part_name_full, "_", CompareMethod.Binary)

			If i > 0 AndAlso Len(part_name_full) > i Then
				current_name = Mid(part_name_full, i + 1)
			End If

			frmLddSignals.txtSignals.Text = UCase(current_name)
			frmLddSignals.Text = " Edit Read-Only Data"

			If part_name = "rom" Then
				frmLddSignals.Label1.Text = "Enter 1-256 0/1/x characters to specify the 256x1 read-only data.  Unspecified locations will be a Logic 'x'."

			Else
				frmLddSignals.Label1.Text = "Enter 1-256 hexadecimal characters (0-F) to specify the 256x4 read-only data.  Unspecified locations will be a Logic 'x'."
			End If

			x = frmLddSignals.ShowDialog

			If x = DialogResult.Cancel Then
				GoTo Done
			End If

			part_name_full_added = LDD_Signal_Names

			' Line feeds and spaces are stripped so data typed over several lines compares
			' equal to the stored string.
			part_name_full_added = Replace(part_name_full_added, vbLf, "")
			part_name_full_added = Replace(part_name_full_added, Space(1), "")


			If part_name_full_added = current_name Then
				GoTo Done

			End If

			' A multi-quantity entry is split so only one copy changes. The array grows by
			' part_qty - 1 and the later entries move up, copied from the end backwards so
			' none is overwritten before it is moved. Example: qty 3 at base 2 moves old entry
			' 3 to 5, and slots 2-4 then hold three single parts.
			If part_qty >= 2 Then
				ReDim Preserve spec_PARTS_array(UBound(spec_PARTS_array) + part_qty - 1)
				For i = UBound(spec_PARTS_array) - part_qty + 1 To part_number_base + 1 Step (-1)
					spec_PARTS_array(i + part_qty - 1) = spec_PARTS_array(i)
				Next i

				For i = 0 To part_qty - 1 Step 1
					' Only the copy the user picked gets the new data; the others keep the old
					' data.
					If i = part_number_index Then
						spec_PARTS_array(part_number_base + i) = part_name & "_" & part_name_full_added
					Else
						spec_PARTS_array(part_number_base + i) = part_name & "_" & current_name
					End If
				Next i
			Else
				spec_PARTS_array(part_number_base) = part_name & "_" & part_name_full_added

			End If

			'Create new Specs
			spec_PARTS = ""
			For i = 0 To UBound(spec_PARTS_array)
				spec_PARTS = spec_PARTS & spec_PARTS_array(i) & Space(1)
			Next i

			Update_and_Draw()

			' InStr gives a 1-based position while SelectionStart is 0-based, so the selection
			' starts one character after the start of the match and spans Len(part_number)
			' characters; if no match is found, i is 0 and the selection starts at the
			' beginning.
			i = InStr(txtEquation.Text, ve & part_number, CompareMethod.Binary)
			txtEquation.SelectionStart = i
			txtEquation.SelectionLength = Len(part_number)

			Exit Sub

		End If

' Reached by falling through for every non-ROM part, or from the ROM chooser's Yes result.
Modified:

		x = frmLddSignals.ShowDialog

		If x = DialogResult.Cancel Then
			GoTo Done


		End If

		part_name_full_added = LDD_Signal_Names

		Dim good_name_full_added As String
		Dim words_returned() As String

		Dim ncount, jcount As Integer

		'Create new Specs (std to pt-list)
		good_name_full_added = part_name_full_added

		words_returned = Split_String_to_Array(good_name_full_added)

		' Oscillators compare only the first word with the old period; other parts compare the
		' raw dialog text with the listed inputs.
		If part_class = "3" Then
			'OSC parts follow a different pattern.
			If lastSource = words_returned(0) Then
				GoTo Done
			End If
		Else
			If lastSource = LDD_Signal_Names Then
				GoTo Done
			End If
		End If


		'Create new Specs (std to pt-list)
		If part_class = "3" Then
			' Same split as the ROM case, but each part entry is rebuilt as "osc" followed by
			' the period.
			If part_qty >= 2 Then
				ReDim Preserve spec_PARTS_array(UBound(spec_PARTS_array) + part_qty - 1)
				For i = UBound(spec_PARTS_array) - part_qty + 1 To part_number_base + 1 Step (-1)
					spec_PARTS_array(i + part_qty - 1) = spec_PARTS_array(i)
				Next i

				For i = 0 To part_qty - 1 Step 1
					If i = part_number_index Then
						spec_PARTS_array(part_number_base + i) = "osc" & words_returned(0)
					Else
						spec_PARTS_array(part_number_base + i) = "osc" & lastSource
					End If
				Next i
			Else

				spec_PARTS_array(part_number_base) = "osc" & words_returned(0)
			End If

			'Create new Specs
			spec_PARTS = ""
			For i = 0 To UBound(spec_PARTS_array)
				spec_PARTS = spec_PARTS & spec_PARTS_array(i) & Space(1)
			Next i

			Update_and_Draw()

			i = InStr(txtEquation.Text, ve & part_number, CompareMethod.Binary)
			txtEquation.SelectionStart = i
			txtEquation.SelectionLength = Len(part_number)

			Exit Sub
		End If

		ncount = UBound(words_returned) + 1
		' jcount is how many inputs were added or removed, e.g. a 3-input part given 5 names
		' gives jcount 2.
		jcount = ncount - part_inputs

		Dim xpart() As String

		' Indexed by input count: 2 gives dff, 3 dff_c, 4 dff_cp.
		xpart = New String() {"", "", "dff", "dff_c", "dff_cp"}


		' The part name changes only when the input count changes. Gates flagged by
		' Part_and_thru_xnor use the plain name for 2 inputs and append the count otherwise,
		' e.g. "and" with 3 inputs becomes "and3"; parts of other classes keep their entries.
		If jcount <> 0 Then
			'Add additional part(s) to the list

			If part_qty >= 2 And (part_and_thru_xnor_flg Or part_dff_flg) Then
				ReDim Preserve spec_PARTS_array(UBound(spec_PARTS_array) + part_qty - 1)
				For i = UBound(spec_PARTS_array) - part_qty + 1 To part_number_base + 1 Step (-1)
					spec_PARTS_array(i + part_qty - 1) = spec_PARTS_array(i)
				Next i

				If part_and_thru_xnor_flg Then
					For i = 0 To part_qty - 1 Step 1
						If i = part_number_index Then
							If ncount = 2 Then
								spec_PARTS_array(part_number_base + i) = part_name
							Else
								spec_PARTS_array(part_number_base + i) = part_name & ncount

							End If
						Else
							' The untouched copies are renamed from their old input count, so
							' they keep their type.
							If part_inputs = 2 Then
								spec_PARTS_array(part_number_base + i) = part_name
							Else
								spec_PARTS_array(part_number_base + i) = part_name & part_inputs
							End If

						End If
					Next i
				ElseIf part_dff_flg Then

					For i = 0 To part_qty - 1 Step 1
						If i = part_number_index Then
							spec_PARTS_array(part_number_base + i) = xpart(ncount)
						Else
							spec_PARTS_array(part_number_base + i) = xpart(part_inputs)
						End If
					Next i
				End If

			Else
				If part_and_thru_xnor_flg Then
					If ncount = 2 Then
						spec_PARTS_array(part_number_base) = part_name
					Else
						spec_PARTS_array(part_number_base) = part_name & ncount
					End If
				ElseIf part_dff_flg Then
					spec_PARTS_array(part_number_base) = xpart(ncount)

				End If
			End If

			'Create new Specs
			spec_PARTS = ""
			For i = 0 To UBound(spec_PARTS_array)
				spec_PARTS = spec_PARTS & spec_PARTS_array(i) & Space(1)
			Next i

		End If

		If jcount > 0 Then

			' The netlist grows by jcount and the tail moves up, copied from the end
			' backwards. Example: netlist_index 6, part_inputs 2, jcount 1 copies slot 8 and
			' every later slot up by one, leaving slots 6-8 free for three inputs.
			ReDim Preserve spec_NETLIST_array(UBound(spec_NETLIST_array) + jcount)
			For i = UBound(spec_NETLIST_array) To netlist_index + part_inputs + jcount Step (-1)
				spec_NETLIST_array(i) = spec_NETLIST_array(i - jcount)
			Next i

		ElseIf jcount < 0 Then

			' For fewer inputs, the tail after the old inputs moves down by -jcount before the
			' array is trimmed, so no needed value is lost.
			For i = netlist_index + part_inputs To UBound(spec_NETLIST_array)
				spec_NETLIST_array(i + jcount) = spec_NETLIST_array(i)
			Next i

			ReDim Preserve spec_NETLIST_array(UBound(spec_NETLIST_array) + jcount)

		End If

		'Create new Specs
		For i = netlist_index To netlist_index + part_inputs + jcount - 1
			'Lookup the part in the signal array and place the numeric value in the spec
			spec_NETLIST_array(i) = Convert_Name_to_Number(words_returned(i - netlist_index), part_number_net)
		Next i

		' By this point the edited part's slots hold the numbers converted from the typed
		' names, and the whole netlist string is rebuilt from the array.
		spec_NETLIST = ""

		For i = 0 To UBound(spec_NETLIST_array)
			spec_NETLIST = spec_NETLIST & spec_NETLIST_array(i) & Space(1)
		Next i

		Update_and_Draw()

		i = InStr(txtEquation.Text, ve & part_number, CompareMethod.Binary)
		txtEquation.SelectionStart = i
		txtEquation.SelectionLength = Len(part_number)

		Exit Sub

Done:

	End Sub


	'=================================================================================================

	'Delete the part
	'=================================================================================================
	Private Sub Delete_Part(ByVal part_number As String)


		Dim i, k As Integer
		Dim part_qty, part_number_base, part_number_index As Integer
		Dim netlist_index As Integer
		Dim part_counter As Integer
		Dim part_name_full As String
		Dim part_inputs As Integer

		part_number_base = 0
		part_number_index = 0
		netlist_index = 0
		' Like ii in Edit_Part, this counts part numbers from 1 above Xstim_count, but it
		' steps one part at a time, not one entry at a time.
		part_counter = 1
		Dim found As Boolean

		Dim part_inputs_total As Integer
		found = False

		part_name_full = ""


		' look for part number "part_number"
		For i = 0 To UBound(spec_PARTS_array)
			part_qty = part_param(spec_PARTS_array(i), "part_qty")
			part_name_full = part_param(spec_PARTS_array(i), "part_name_full")
			part_inputs = part_param(spec_PARTS_array(i), "part_inputs")
			part_inputs_total = part_param(spec_PARTS_array(i), "subpt_cnt_total")

			' Each copy covers part_inputs_total numbers and part_inputs netlist slots. When
			' the loop exits, part_counter and netlist_index point at the deleted part itself,
			' and the reconnect loop below relies on that.
			For k = 0 To part_qty - 1
				If (CInt(part_number) >= CInt(spec.Xstim_count) + part_counter And CInt(part_number) <= CInt(spec.Xstim_count) + part_counter + part_inputs_total - 1) Then
					part_number_base = i
					found = True
					Exit For
				End If
				part_counter = part_counter + part_inputs_total
				netlist_index = netlist_index + part_inputs
			Next k
			If found Then
				Exit For
			End If
		Next i


		' turn it into a part-type label

		If InStr(spec_PARTS_array(part_number_base), "=", CompareMethod.Binary) >= 1 And part_qty >= 2 Then
			' An entry with "=" and a count is reduced by one copy: a count of 3 or more keeps
			' "name=count-1", and a count of 2 becomes the plain full name. Any other entry is
			' removed by shifting later entries down and trimming the array.
			If part_qty >= 3 Then
				spec_PARTS_array(part_number_base) = part_name_full & "=" & CInt(part_qty - 1)
			ElseIf part_qty >= 2 Then
				spec_PARTS_array(part_number_base) = part_name_full
			End If
		Else
			For i = part_number_base To UBound(spec_PARTS_array) - 1
				spec_PARTS_array(i) = spec_PARTS_array(i + 1)
			Next i
			ReDim Preserve spec_PARTS_array(UBound(spec_PARTS_array) - 1)
		End If

		'Create new Specs
		spec_PARTS = ""
		For i = 0 To UBound(spec_PARTS_array)
			spec_PARTS = spec_PARTS & spec_PARTS_array(i) & Space(1)
		Next i

		'If re-do of signals is required:


		For i = 0 To UBound(spec_NETLIST_array)
			If IsNumeric(spec_NETLIST_array(i)) Then
				' Any netlist slot that refers to one of the deleted part's numbers is
				' disconnected. The last Output_conn_input_count slots get "L", and the rest
				' get the "logic_level" of the part that owns that slot. This runs before the
				' part's inputs are removed, so slot positions still match the old layout.
				If CInt(spec_NETLIST_array(i)) >= CInt(spec.Xstim_count) + part_counter And CInt(spec_NETLIST_array(i)) <= CInt(spec.Xstim_count) + part_counter + part_inputs_total - 1 Then
					If i >= UBound(spec_NETLIST_array) - spec.Output_conn_input_count + 1 Then    ' one added to get the loop counter even (since 0-18 is 19)
						spec_NETLIST_array(i) = "L"
					Else
						spec_NETLIST_array(i) = Part_param(Netlist_Part_Name(i), "logic_level")
					End If
				End If
			End If
		Next i



		'Create new Specs (std to pt-list)
		For i = netlist_index To UBound(spec_NETLIST_array) - part_inputs
			' Removes the deleted part's own input slots by moving the tail down by
			' part_inputs, then trims the array.
			spec_NETLIST_array(i) = spec_NETLIST_array(i + part_inputs)
		Next i

		ReDim Preserve spec_NETLIST_array(UBound(spec_NETLIST_array) - part_inputs)


		'A bit more for this command:  change part numbers
		For i = 0 To UBound(spec_NETLIST_array)
			If IsNumeric(spec_NETLIST_array(i)) Then
				' Part numbers above the deleted part drop by part_inputs_total, so numbering
				' stays contiguous. Example: deleting part 8 with a total of 2 turns a
				' reference to 12 into 10.
				If CInt(spec_NETLIST_array(i)) > CInt(part_number) Then
					spec_NETLIST_array(i) = CStr(CInt(spec_NETLIST_array(i)) - part_inputs_total)
				End If
			End If
		Next i

		spec_NETLIST = ""
		For i = 0 To UBound(spec_NETLIST_array)
			spec_NETLIST = spec_NETLIST & spec_NETLIST_array(i) & Space(1)
		Next i

		' Both spec strings are rebuilt before redrawing; unlike Edit_Part, no text is
		' selected afterwards.
		Update_and_Draw()


	End Sub


	'=================================================================================================


End Class
