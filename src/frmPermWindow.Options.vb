Option Explicit On
Partial Friend Class frmPermWindow
	Inherits System.Windows.Forms.Form

#Region "Generated Properties"

#End Region


#Region "Permutation Commands :::::::::::"

	''' <summary>
	''' Saving is skipped while the number-file option is on, because the text then holds the file's
	''' line count. Storing it would overwrite slot 16 and the saved base.
	''' </summary>
	Private Sub txtPermBase_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPermBase.TextChanged
		'Give Base Number Value
		If PERM_Option_NumberFile = False Then
			txtPermBase_saved = Trim(txtPermBase.Text)
			Str_Config(16) = txtPermBase_saved
		End If

	End Sub

	''' <summary>
	''' The width is stored as trimmed text with no check.
	''' </summary>
	Private Sub txtPermWidth_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPermWidth.TextChanged
		'Give Width Value
		Str_Config(17) = Trim(txtPermWidth.Text)

	End Sub

	''' <summary>
	''' A lone "+" returns without saving so a sign can be typed first, and an empty box saves
	''' empty. Setting Text on an error runs this handler again with the previously saved value.
	''' </summary>
	Private Sub txtGroups_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGroups.TextChanged
		Dim I_value As String

		I_value = Trim(txtGroups.Text)
		Select Case I_value
			Case "+" : Exit Sub ' typing a plus sign is ok
			Case "" : GoTo group_save 'erasing is ok
		End Select

		If IsNumeric(I_value) = False Then GoTo group_error
		If InStr(I_value, ".") >= 1 Then GoTo group_error
		' For example, "0" passes IsNumeric and has no decimal point, but CLng gives 0, so the
		' range error shows and slot 78 is restored.
		If CLng(I_value) < 1 Then GoTo group_range_error

		GoTo group_save

group_error:
		MsgBox(" ""Groups"" must be a positive Integer")
		txtGroups.Text = Str_Config(78)
		Exit Sub

group_range_error:
		MsgBox(" ""Groups"" must be greater than 0")
		txtGroups.Text = Str_Config(78)
		Exit Sub

group_save:
		Str_Config(78) = Trim(txtGroups.Text)

	End Sub

	''' <summary>
	''' Unlike groups, a lone "-" is allowed here, so negative limits can be typed.
	''' </summary>
	Private Sub txtSumLimit_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSumLimit.TextChanged
		Dim I_value As String

		I_value = Trim(txtSumLimit.Text)
		Select Case I_value
			Case "+" : Exit Sub ' typing a plus sign is ok
			Case "-" : Exit Sub '  plus minus sign is ok
			Case "" : GoTo Sum_save 'erasing is ok
		End Select

		If IsNumeric(I_value) = False Then GoTo sum_error
		If InStr(I_value, ".") >= 1 Then GoTo sum_error
		' The value is converted to Double so values past Int32 can be compared. For example,
		' "3000000000" gives 3000000000, which is above Int32.MaxValue, so slot 79 is restored.
		If CDbl(I_value) < Int32.MinValue Or CDbl(I_value) > Int32.MaxValue Then
			GoTo sum_range_error
		End If

		GoTo Sum_save

sum_error:
		MsgBox(" ""Sum"" must be an Integer")
		txtSumLimit.Text = Str_Config(79)
		Exit Sub

sum_range_error:
		MsgBox(" ""Sum"" must be in the range of " & Int32.MinValue & " thru " & Int32.MaxValue)
		txtSumLimit.Text = Str_Config(79)
		Exit Sub

Sum_save:
		Str_Config(79) = Trim(txtSumLimit.Text)

	End Sub

	''' <summary>
	''' Validation runs only after form_loaded is set, so text assigned before then does not change
	''' the byte limit.
	''' </summary>
	Private Sub txtCustomMB_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCustomMB.TextChanged
		Dim I_value As String

		If form_loaded Then
			I_value = Trim(txtCustomMB.Text)
			Select Case I_value
				Case "+", "-" : txtCustomMB.Text = "" : Exit Sub '  plus minus sign is ok
				Case "" : GoTo Custom_save 'erasing is ok
			End Select

			If IsNumeric(I_value) = False Then GoTo Custom_error
			If InStr(I_value, ".") >= 1 Then GoTo Custom_error
			' For example, "0" or "-5" reaches here and is below 1, so slot 77 is restored.
			If CDbl(I_value) > Int32.MaxValue Then GoTo Custom_error
			If CDbl(I_value) < 1 Then GoTo Custom_range_error

			GoTo Custom_save

Custom_error:
			MsgBox(" Custom Storage Limit must be an Integer")
			txtCustomMB.Text = Str_Config(77)
			Exit Sub

Custom_range_error:
			MsgBox(" Custom Storage Limit must be must be greater than 0")
			txtCustomMB.Text = Str_Config(77)
			Exit Sub

Custom_save:
			' The limit changes only while the custom radio button is selected, and an empty box
			' counts as 1 MB. Megabytes here are decimal: "25" gives 25 * 1000000 = 25,000,000
			' bytes.
			txtCustomMB.Text = Trim(txtCustomMB.Text)
			Str_Config(77) = Trim(txtCustomMB.Text)
			If rbCustomMB.Checked Then
				If txtCustomMB.Text = "" Then
					Perm_Byte_Limit = 1000000
				Else
					'   user sets in Megabytes, so convert to bytes
					Perm_Byte_Limit = CLng(txtCustomMB.Text) * 1000000
				End If
			End If
		End If

	End Sub

	''' <summary>
	''' The calculate-only box is the inverse of PERM_Option_Show, but slot 15 stores the box's own
	''' checked state.
	''' </summary>
	Private Sub cbCalculateOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCalculateOnly.CheckedChanged
		PERM_Option_Show = Not cbCalculateOnly.Checked

		Str_Config(15) = cbCalculateOnly.Checked
	End Sub
	Private Sub cbMapNames_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMapNames.CheckedChanged
		PERM_Option_MapNames = cbMapNames.Checked
		Str_Config(19) = PERM_Option_MapNames
	End Sub

	''' <summary>
	''' Start at 0, start at 1 and number file exclude each other. Checking one clears the other
	''' two; their handlers then see one box still checked and change nothing. Clearing the only
	''' checked box re-checks start at 0, so one of the three stays on.
	''' </summary>
	Private Sub cbStart_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbStart_0.CheckedChanged
		PERM_Option_Start_at_0 = cbStart_0.Checked
		Str_Config(18) = PERM_Option_Start_at_0

		If cbStart_0.Checked Then
			cbStart_1.Checked = False
			cbNumberFile.Checked = False
		Else
			'permanetly prevent all 3 from being unchecked
			If cbStart_0.Checked = False And cbStart_1.Checked = False And cbNumberFile.Checked = False Then cbStart_0.Checked = True
		End If
	End Sub

	''' <summary>
	''' Same exclusion as start at 0, saved in slot 73 instead.
	''' </summary>
	Private Sub cbStart_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbStart_1.CheckedChanged
		PERM_Option_Start_at_1 = cbStart_1.Checked
		Str_Config(73) = PERM_Option_Start_at_1

		If cbStart_1.Checked Then
			cbStart_0.Checked = False
			cbNumberFile.Checked = False
		Else
			'permanetly prevent all 3 from being unchecked
			If cbStart_0.Checked = False And cbStart_1.Checked = False And cbNumberFile.Checked = False Then cbStart_0.Checked = True

		End If
	End Sub

	''' <summary>
	''' PERM_Option_NumberFile is set before txtPermBase.Text changes, so txtPermBase_TextChanged
	''' skips saving the count. The count is "0" when the file is missing.
	''' </summary>
	Private Sub cbNumberFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNumberFile.CheckedChanged
		PERM_Option_NumberFile = cbNumberFile.Checked
		Str_Config(74) = PERM_Option_NumberFile

		'   number file is checked, and start-at0 and start-at1 are both disabled - reset them
		If cbNumberFile.Checked = True Then
			cbStart_0.Checked = False
			cbStart_1.Checked = False

			txtPermBase.ReadOnly = True
			lblBaseNumber.Text = "Number Count"
			txtPermBase.BackColor = System.Drawing.Color.White
			If File_Exists(NumberFile_Path, False) = True Then
				txtPermBase.Text = NumberFile_Line_count
			Else
				txtPermBase.Text = "0"
			End If

		Else
			txtPermBase.ReadOnly = False
			lblBaseNumber.Text = "Base Number"
			txtPermBase.BackColor = System.Drawing.Color.FromArgb(165, 205, 255)
			txtPermBase.Text = txtPermBase_saved

			'   user has unchecked number file
			If cbStart_0.Checked = False And cbStart_1.Checked = False And cbNumberFile.Checked = False Then cbStart_0.Checked = True

		End If
	End Sub

	''' <summary>
	''' The four sort boxes share slot 12 as mode 0 to 4, where 0 is unsorted. Peers are cleared
	''' before the mode is set because each cleared peer's handler writes 0. Setting mode 1 last
	''' keeps it as the final value.
	''' </summary>
	Private Sub cbSort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSort.CheckedChanged
		If cbSort.Checked Then
			cbSortGroups.Checked = False
			cbRevSort.Checked = False
			cbRevSortGroups.Checked = False
			PERM_Option_Sort_Mode = 1
		Else
			PERM_Option_Sort_Mode = 0
		End If
		PERM_Option_Sort = cbSort.Checked
		Str_Config(12) = PERM_Option_Sort_Mode
	End Sub

	''' <summary>
	''' Group sort is mode 2, following the same clear-then-set order as cbSort.
	''' </summary>
	Private Sub cbSortGroups_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSortGroups.CheckedChanged
		If cbSortGroups.Checked Then
			cbSort.Checked = False
			cbRevSort.Checked = False
			cbRevSortGroups.Checked = False
			PERM_Option_Sort_Mode = 2
		Else
			PERM_Option_Sort_Mode = 0
		End If
		PERM_Option_SortGroups = cbSortGroups.Checked
		Str_Config(12) = PERM_Option_Sort_Mode
	End Sub

	''' <summary>
	''' Reverse sort is mode 3, following the same clear-then-set order as cbSort.
	''' </summary>
	Private Sub cbRevSort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRevSort.CheckedChanged
		If cbRevSort.Checked Then
			cbSort.Checked = False
			cbSortGroups.Checked = False
			cbRevSortGroups.Checked = False
			PERM_Option_Sort_Mode = 3
		Else
			PERM_Option_Sort_Mode = 0
		End If
		PERM_Option_RevSort = cbRevSort.Checked
		Str_Config(12) = PERM_Option_Sort_Mode
	End Sub

	''' <summary>
	''' Reverse group sort is mode 4, following the same clear-then-set order as cbSort.
	''' </summary>
	Private Sub cbRevSortGroups_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRevSortGroups.CheckedChanged
		If cbRevSortGroups.Checked Then
			cbSort.Checked = False
			cbSortGroups.Checked = False
			cbRevSort.Checked = False
			PERM_Option_Sort_Mode = 4
		Else
			PERM_Option_Sort_Mode = 0
		End If
		PERM_Option_RevSortGroups = cbRevSortGroups.Checked
		Str_Config(12) = PERM_Option_Sort_Mode
	End Sub

	Private Sub cbUnique_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbUnique.CheckedChanged
		PERM_Option_Unique = cbUnique.Checked
		Str_Config(14) = PERM_Option_Unique

	End Sub

	Private Sub cbSum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSum.CheckedChanged
		PERM_Option_Sum = cbSum.Checked
		Str_Config(75) = PERM_Option_Sum

	End Sub

	''' <summary>
	''' Space and align exclude each other, but both may be off.
	''' </summary>
	Private Sub cbSpace_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSpace.CheckedChanged
		PERM_Option_Space = cbSpace.Checked
		Str_Config(21) = PERM_Option_Space

		If cbSpace.Checked Then cbAlign.Checked = False

	End Sub

	Private Sub cbAlign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAlign.CheckedChanged
		PERM_Option_Align = cbAlign.Checked
		Str_Config(20) = PERM_Option_Align

		If cbAlign.Checked Then cbSpace.Checked = False

	End Sub

	''' <summary>
	''' Slot 80 saves which storage choice is selected: 0, 1 and 2 for the fixed sizes and 3 for
	''' custom. Here 10 MB is 10,000,000 bytes.
	''' </summary>
	Private Sub rb10MB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb10MB.CheckedChanged
		If rb10MB.Checked Then
			'   user sets in Megabytes, so convert to bytes
			Perm_Byte_Limit = 10000000
			Str_Config(80) = "0"
		End If
	End Sub

	Private Sub rb50MB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb50MB.CheckedChanged
		If rb50MB.Checked Then
			'   user sets in Megabytes, so convert to Bytes
			Perm_Byte_Limit = 50000000
			Str_Config(80) = "1"
		End If
	End Sub

	Private Sub rb250MB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb250MB.CheckedChanged
		If rb250MB.Checked Then
			'   user sets in Megabytes, so convert to bytes
			Perm_Byte_Limit = 250000000
			Str_Config(80) = "2"
		End If
	End Sub

	''' <summary>
	''' An empty custom box is filled with "1", which also runs txtCustomMB_TextChanged. The limit
	''' is then computed here from the box, for example "1" gives 1,000,000 bytes.
	''' </summary>
	Private Sub rbCustomMB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCustomMB.CheckedChanged
		If rbCustomMB.Checked Then
			If txtCustomMB.Text = "" Then
				txtCustomMB.Text = "1"
			End If
			'   user sets in Megabytes, so convert to bytes
			Perm_Byte_Limit = CLng(txtCustomMB.Text) * 1000000
			Str_Config(80) = "3"
		End If
	End Sub

	''' <summary>
	''' Enter and Leave together keep txtResult_InFocus in step with focus on txtResult.
	''' </summary>
	Private Sub txtResult_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResult.Enter
		txtResult_InFocus = True
	End Sub


	Private Sub txtResult_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResult.Leave
		txtResult_InFocus = False
	End Sub

#End Region
End Class
