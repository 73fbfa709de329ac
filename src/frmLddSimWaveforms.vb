Option Strict Off
Option Explicit On
''' <summary>
''' The waveform editor form: each signal's name sits on one line of txtName and its waveform on the
''' same line of txtWaveform, so both boxes must keep the same line order for highlighting,
''' scrolling and write-back to agree.
''' </summary>
Friend Class frmLddSimWaveforms
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set by txtWaveform_SelectionChanged for the caret's line and read by txtWaveform_KeyPress to
    ''' pick which character set is accepted.
    ''' </summary>
    Dim hexadecimal_line As Boolean = False
    ''' <summary>
    ''' Shared loop counter used by Load and ButtonOK_Click, so neither may call the other inside
    ''' its loop.
    ''' </summary>
    Dim i As Integer

    ''' <summary>
    ''' Snapshot of the waveform text taken in Load before the trailing line break is appended.
    ''' </summary>
    Dim initial_vectors As String = ""

    ''' <summary>
    ''' Focus flags set by Enter/Leave; the Edit menu, Copy/Select All and the toolbar timer use
    ''' them to decide which box a command targets.
    ''' </summary>
    Dim txtWaveform_InFocus As Boolean = False
	Dim txtName_InFocus As Boolean = False

	
    Private Sub mnuZoomDecrease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomDecrease.Click

        ' Each step subtracts 0.75 point; the guard stops once the size drops under 2, e.g. 2.0
        ' becomes 1.25 and no further decrease follows.
        If txtName.Font.SizeInPoints >= 2 Then
            fontSizeMem = fontSizeMem - 3 / 4
            Dim new_size As New Font("Courier New", fontSizeMem, FontStyle.Regular)

            txtName.Font = new_size
            txtWaveform.Font = new_size
        End If

    End Sub
    Private Sub mnuZoomIncrease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomIncrease.Click

        ' Same 0.75 point step as zoom out; both boxes always share one Font so their rows stay
        ' the same height.
        fontSizeMem = fontSizeMem + 3 / 4
        Dim new_size As New Font("Courier New", fontSizeMem, FontStyle.Regular)

        txtName.Font = new_size
        txtWaveform.Font = new_size

    End Sub
    Private Sub mnuZoomNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomNormal.Click

        ' Setting 2 before 1 makes the final assignment a real change, so both boxes end at zoom
        ' factor 1 whatever it was before.
        txtName.ZoomFactor = 2
        txtName.ZoomFactor = 1
        txtWaveform.ZoomFactor = 2
        txtWaveform.ZoomFactor = 1

        ' fontSizeMem restarts from half of Font_Size_SessionFixed; the zoom in/out steps are
        ' counted from this value.
        fontSizeMem = Font_Size_SessionFixed / 2
        Dim new_size As New Font("Courier New", fontSizeMem, FontStyle.Regular)
        txtName.Font = new_size
        txtWaveform.Font = new_size

    End Sub

    ''' <summary>
    ''' Remembers across Apply clicks that the text once differed from the snapshot, so a later
    ''' click with restored text still writes back.
    ''' </summary>
    Dim initial_vector_change As Boolean = False

    ''' <summary>
    ''' Stays False until Load finishes, so Resize and the menu close handler do nothing while the
    ''' form is being built.
    ''' </summary>
    Dim form_loaded As Boolean = False

    ''' <summary>
    ''' Characters of the longest name plus its leading space, capped at 16, used to size txtName.
    ''' </summary>
    Dim txtName_Len_Max As Integer = 0

    ''' <summary>
    ''' Current font size in points for both text boxes.
    ''' </summary>
    Dim fontSizeMem As Single
	Private Sub frmLddSimWaveforms_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Window bounds come from Str_Config slots 179-182, the same slots FormClosing writes
        ' back.
        Me.Left = Str_Config(179)
        Me.Top = Str_Config(180)
        Me.Width = Str_Config(181)
        Me.Height = Str_Config(182)

        ' Called directly to apply the starting font before the boxes are filled.
        mnuZoomNormal_Click(Me, Nothing)

        'initializing txtName and txtWaveform
        txtName.Text = ""

        ' Builds both boxes line by line: a leading space before each name, and a line feed
        ' between entries but not after the last one.
        For i = 0 To UBound(spec_IN_OUT_SIGNALS_names_array)

            txtName.Text = txtName.Text & " " & spec_IN_OUT_SIGNALS_names_array(i)
            ' The 1 added to the length accounts for the leading space put before each name.
            txtName_Len_Max = Maximize(1 + Len(spec_IN_OUT_SIGNALS_names_array(i)), txtName_Len_Max)

            txtWaveform.Text = txtWaveform.Text & spec_IN_OUT_SIGNALS_vector_array(i)

            If i < UBound(spec_IN_OUT_SIGNALS_names_array) Then
                txtName.Text = txtName.Text & vbLf
                txtWaveform.Text = txtWaveform.Text & vbLf
            End If
        Next i

        initial_vectors = txtWaveform.Text

        ' Example: longest name "CLK" gives 4, so width 4*8.4+10 = 43.6, stored as 44; any name
        ' longer than 15 characters is held at 16, giving 144.
        txtName_Len_Max = Minimize(16, txtName_Len_Max)
        txtName.Width = (txtName_Len_Max * (8.4) + 10)

        ' The waveform box starts 2 px left of the name box's right edge and takes the rest of the
        ' form width less 72 px.
        txtWaveform.Left = txtName.Left + txtName.Width - 2
        txtWaveform.Width = Me.Width - txtName.Width - 72

        ' The extra empty last line is appended after the snapshot; ButtonOK_Click trims it away
        ' again before comparing or splitting.
        txtName.Text = txtName.Text & vbLf
        txtWaveform.Text = txtWaveform.Text & vbLf

        txtName.SelectionStart = 0
        txtWaveform.SelectionStart = 0

        lblNote.Text = "* The last name(s) in this list is the comparison word or comparison word groups" & vbLf & _
            "  The signals on the left-hand side of the Output pin '>>' are compared to the comparison word(s)"

        StatusLabel6.Text = "tic 1"

        ' Sets unseen_lines for the current height; the scroll bar handler recalculates it on each
        ' scroll.
        Calculate_UnSeen_Lines()

        ' The timer only starts now that both boxes hold text, since every tick reads their state.
        Timer1.Enabled = True
        form_loaded = True
    End Sub
    Private Sub frmLddSimWaveforms_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Bounds of a maximized window are not saved, so the next opening restores the last normal
        ' size and position.
        If Me.WindowState <> FormWindowState.Maximized Then

            Str_Config(179) = Me.Left
            Str_Config(180) = Me.Top
            Str_Config(181) = Me.Width
            Str_Config(182) = Me.Height

        End If

        ' The form disposes itself on closing, so it must be created anew before it is shown
        ' again.
        Me.Dispose()
    End Sub

	Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click, UnDoToolStripButton.Click
		txtWaveform.Undo()
	End Sub
	Private Sub mnuRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRedo.Click, ReDoToolStripButton.Click
        txtWaveform.Redo()
	End Sub

	Private Sub mnuEdit_DropDownOpened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.DropDownOpened
        ' Undo and Redo always act on txtWaveform, whichever box has focus.
        mnuUndo.Enabled = txtWaveform.CanUndo
        mnuRedo.Enabled = txtWaveform.CanRedo
		
        If txtWaveform_InFocus Then

            mnuCut.Enabled = txtWaveform.SelectionLength > 0
            mnuCopy.Enabled = txtWaveform.SelectionLength > 0
            mnuPaste.Enabled = True
            mnuSelectAll.Enabled = True

        ElseIf txtName_InFocus Then

            ' Cut and Paste are left untouched here because txtName_Enter has already hidden them.
            mnuCopy.Enabled = txtName.SelectionLength > 0
            mnuSelectAll.Enabled = True

        Else

            mnuCut.Enabled = False
            mnuCopy.Enabled = False
            mnuPaste.Enabled = False
            mnuSelectAll.Enabled = False


        End If
    End Sub
	Private Sub mnuEdit_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.DropDownClosed
        ' Skipped until Load has run.
        If form_loaded Then

            txtWaveform.Select(txtWaveform.SelectionStart, Len(txtWaveform.SelectedText))

        End If
    End Sub
    ''' <summary>
    ''' Cut acts only on txtWaveform; txtName_Enter hides it while the read-only name box has focus.
    ''' </summary>
    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click, CutToolStripButton.Click
		'This sub is only called from txtWaveform (Cut is disabled with the rest of the signal names)
		Dim CutString As String = ""
        If txtWaveform.SelectionLength > 0 Then

            CutString = txtWaveform.SelectedText
            Call Set_Clipboard(CutString)
            txtWaveform.SelectedText = ""

        End If
    End Sub
	''' <summary>
	''' When neither box has focus, CopyString stays empty and that empty text is still passed to
	''' Set_Clipboard.
	''' </summary>
	Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click, CopyToolStripButton.Click

		Dim CopyString As String = ""

        If txtWaveform_InFocus Then

            If txtWaveform.SelectionLength > 0 Then
                CopyString = txtWaveform.SelectedText
            End If

        ElseIf txtName_InFocus Then

            If txtName.SelectionLength > 0 Then
                CopyString = txtName.SelectedText
            End If

        End If
        Call Set_Clipboard(CopyString)
    End Sub
	Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click, PasteToolStripButton.Click
		' Pasted text does not pass through the KeyPress filter; only the checks in ButtonOK_Click
		' look at it.
		txtWaveform.SelectedText = Clipboard.GetText
	End Sub
	Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        If txtWaveform_InFocus Then

            txtWaveform.SelectionStart = 0
            txtWaveform.SelectionLength = Len(txtWaveform.Text)

        ElseIf txtName_InFocus Then

            txtName.SelectionStart = 0
            txtName.SelectionLength = Len(txtName.Text)

        End If
    End Sub
	''' <summary>
	''' Opens the simulator help page through SS_Open_Help with LDD_SIM_Help_PathName.
	''' </summary>
	Private Sub mnuSimHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HelpToolStripButton.Click
		Call SS_Open_Help("doc_LDD_SIM.html", LDD_SIM_Help_PathName)
	End Sub

	Private Sub txtWaveform_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWaveform.Enter
		
		txtWaveform_InFocus = True

		' Restores the Cut and Paste items that txtName_Enter hid.
		mnuCut.Visible = True
        mnuPaste.Visible = True

        CutToolStripButton.Visible = True
        PasteToolStripButton.Visible = True

    End Sub
	Private Sub txtWaveform_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWaveform.Leave
		txtWaveform_InFocus = False
	End Sub
	Private Sub txtName_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtName.Enter
		
		txtName_InFocus = True

		' txtName is read-only, so Cut and Paste are hidden from both the menu and the toolbar
		' while it has focus.
		mnuCut.Visible = False
        mnuPaste.Visible = False

        CutToolStripButton.Visible = False
        PasteToolStripButton.Visible = False

    End Sub
	Private Sub txtName_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtName.Leave
		
		txtName_InFocus = False

    End Sub

    ''' <summary>
    ''' Serves both OK and Apply: it validates, pads the waveforms to one length, copies them into
    ''' spec_IN_OUT_SIGNALS_vector_array and redraws; only OK sets the dialog result.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click, ButtonApply.Click

        Dim errors_added_here As Boolean = False
        Dim num_of_spaces As Integer
        Dim act_length As Integer
        Dim pos As Integer
        Dim old_pos As Integer
        Dim max_length As Integer
        Dim first_char As String
        Dim last_char As String
        Dim wave_lines() As String

        Dim DataWaveform_without_spaces As String = txtWaveform.Text

        Dim DataWaveform As String = txtWaveform.Text

        ' One entry per line: spaces are removed and line feeds become separators, e.g. "0 1" LF
        ' "1r" LF gives "01" and "1r"; Trim drops the trailing line from Load so the count matches
        ' the signals.
        Dim wavlist() As String = Split(Trim(Replace(Replace(DataWaveform, " ", ""), vbLf, " ")), " ")

        'Checking of txtName.Text and txtWaveform.Text is done here
        '-------------------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------------------

        If InStr(txtName.Text, ":") < 1 Then

            ' The aliases "/" "\" "_" "=" are mapped to r, f, 0 and 1 so every rf_error_sequence
            ' entry matches both spellings.
            DataWaveform_without_spaces = Replace(DataWaveform_without_spaces, "/", "r")
            DataWaveform_without_spaces = Replace(DataWaveform_without_spaces, "\", "f")
            DataWaveform_without_spaces = Replace(DataWaveform_without_spaces, "_", "0")
            DataWaveform_without_spaces = Replace(DataWaveform_without_spaces, "=", "1")
            DataWaveform_without_spaces = Replace(DataWaveform_without_spaces, " ", "")

            For i = 0 To UBound(rf_error_sequence)

                ' The search ignores case; on a hit two characters are highlighted and the error
                ' is reported, and checking goes on.
                pos = InStr(DataWaveform_without_spaces, rf_error_sequence(i), CompareMethod.Text)

                If pos >= 1 Then
                    LDD_Signal_error_Highlight(Unstripped_Index(pos), 2)
                    MsgBox("""" & rf_error_sequence(i) & """ sequence is not allowed")
                    errors_added_here = True
                End If

            Next i

            ' Each waveform's first character is tested, ignoring case, so "R" is rejected just as
            ' "r" is.
            For i = 0 To UBound(wavlist)

                first_char = LCase(Strings.Left(wavlist(i), 1))

                If first_char = "r" Or first_char = "f" Or first_char = "/" Or first_char = "\" Then
                    pos = InStr(txtWaveform.GetFirstCharIndexFromLine(i) + 1, txtWaveform.Text, first_char, CompareMethod.Text)
                    LDD_Signal_error_Highlight(pos - 1, 1)
                    MsgBox("Waveform cannot begin with ""r"" or ""f""")
                    errors_added_here = True
                End If

            Next i

            ' old_pos is the offset of each line's start in txtWaveform.Text; adding 1 skips the
            ' line feed.
            old_pos = 0
            last_char = ""
            wave_lines = Split(txtWaveform.Text, vbLf)

            For i = 0 To UBound(wave_lines)

                act_length = Len(RTrim(wave_lines(i)))
                last_char = Strings.Right(LCase(RTrim(wave_lines(i))), 1)

                ' RTrim means trailing spaces do not hide a final edge. Example: lines "01r" and
                ' "10": the first has length 3, so position 2 is highlighted, and old_pos becomes
                ' 4 for the second line.
                If last_char = "r" Or last_char = "/" Or last_char = "f" Or last_char = "\" Then
                    LDD_Signal_error_Highlight(old_pos + act_length - 1, 1)
                    MsgBox("Waveform cannot end with ""r"" or ""f""")
                    errors_added_here = True
                End If

                old_pos = old_pos + Len(wave_lines(i)) + 1

            Next i

        End If

        ' This count check runs even for hexadecimal groups, and comparing upper bounds catches
        ' any added or removed line.
        If UBound(spec_IN_OUT_SIGNALS_vector_array) <> UBound(wavlist) Then
            MsgBox("Edit Waveform error - waveforms were added or deleted")
            errors_added_here = True
        End If
        '-------------------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------------------

        If errors_added_here = True Then
            txtWaveform.Focus()
            Exit Sub
        End If


        '-----------------------------------------------------------------------------------
        DataWaveform = txtWaveform.Text
        ' Line feeds become dots, "..", passed to Replace_Multiple, covers empty lines, and a
        ' final dot is dropped, e.g. "01" LF "10" LF becomes "01.10".
        DataWaveform = Replace(DataWaveform, vbLf, ".")
        DataWaveform = Replace_Multiple(DataWaveform, "..", ".")
        If Strings.Right(DataWaveform, 1) = "." Then
            DataWaveform = Strings.Left(DataWaveform, Len(DataWaveform) - 1)
        End If
        'this lines is check whether points was added or deleted in the LddWindow waveforms during EDIT WAVEFORM Popup form visivility

        If Replace(initial_vectors, vbLf, ".") = DataWaveform Then

            ' Button.ToString ends with the button's Text, so its last two characters are "OK"
            ' only for the OK button; Apply ends in "ly".
            If Strings.Right(sender.ToString, 2) = "OK" Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            End If

            ' With the text unchanged and no earlier change flagged, nothing is written back;
            ' after an earlier change the flag is cleared and the write goes ahead.
            If initial_vector_change = False Then

                txtWaveform.Focus()
                Exit Sub

            Else
                initial_vector_change = False
            End If
        Else
            initial_vector_change = True
        End If

        '-----------------------------------------------------------------------------------

        DataWaveform = txtWaveform.Text
        DataWaveform = Replace(DataWaveform, vbLf, ".")
        DataWaveform = DataWaveform.TrimEnd("."c)

        ' Rebuilt from the dotted form because the earlier wavlist had its inner spaces removed,
        ' while the write-back keeps them.
        wavlist = Split(DataWaveform, ".")

        max_length = 0
        For i = 0 To UBound(wavlist)
            wavlist(i) = Trim(wavlist(i))
            DataWaveform_without_spaces = wavlist(i)
            DataWaveform_without_spaces = Replace(DataWaveform_without_spaces, " ", "")
            ' Only non-space characters count toward a waveform's length.
            If Len(DataWaveform_without_spaces) > max_length Then
                max_length = Len(DataWaveform_without_spaces)
            End If
        Next i
        For i = 0 To UBound(wavlist)
            DataWaveform_without_spaces = wavlist(i)
            DataWaveform_without_spaces = Replace(DataWaveform_without_spaces, " ", "")
            num_of_spaces = max_length - Len(DataWaveform_without_spaces)
            If num_of_spaces > 0 Then
                ' Shorter waveforms are padded with "x" at the end. Example: "0101" and "01 " give
                ' a length of 4, so the second becomes "01xx".
                wavlist(i) = wavlist(i) & New String("x", num_of_spaces)
            End If
        Next i

        'UPDATE spec_IN_OUT_SIGNALS_vector_array CONTENT (BACK) WITH txtWaveform.Text STRING MODIFIED content
        Array.Copy(wavlist, spec_IN_OUT_SIGNALS_vector_array, UBound(wavlist) + 1)


        'REDRAWING AFTER WAVEFORMS MODIFICATION
        Call frmLddWindow.Update_and_Draw()

        If Strings.Right(sender.ToString, 2) = "OK" Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
        txtWaveform.Focus()

        '------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' sel_start is a zero-based character index into txtWaveform.Text.
    ''' </summary>
    Private Sub LDD_Signal_error_Highlight(ByVal sel_start As Integer, ByVal num_chars As Integer)

        txtWaveform.SelectionStart = sel_start
        txtWaveform.SelectionLength = num_chars

    End Sub

    ''' <summary>
    ''' Zero-based index in txtWaveform.Text of the character at one-based position stripped_pos of
    ''' the same text with its spaces removed.
    ''' </summary>
    Private Function Unstripped_Index(ByVal stripped_pos As Integer) As Integer
        Dim k As Integer = 0
        Dim wave_text As String = txtWaveform.Text
        Do While k < Len(wave_text)
            k = k + 1
            If Mid(wave_text, k, 1) <> " " Then
                stripped_pos = stripped_pos - 1
                If stripped_pos = 0 Then Exit Do
            End If
        Loop
        Return k - 1
    End Function

    ''' <summary>
    ''' Records which box was last right-clicked; the context menu handlers use it instead of the
    ''' focus flags.
    ''' </summary>
    Dim Mouse_over_txtWaveform As Boolean = False

    Private Sub txtWaveform_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtWaveform.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then

            Mouse_over_txtWaveform = True

            CutToolStripMenuItem.Visible = True
            CutToolStripMenuItem.Enabled = txtWaveform.SelectionLength > 0

            CopyToolStripMenuItem.Enabled = txtWaveform.SelectionLength > 0

            PasteToolStripMenuItem.Visible = True
            ' Paste in the context menu only becomes enabled when the waveform box also has
            ' keyboard focus.
            PasteToolStripMenuItem.Enabled = txtWaveform_InFocus

        End If
    End Sub

    Private Sub txtName_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtName.MouseUp

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then

            Mouse_over_txtWaveform = False

            ' Cut and Paste are hidden for the read-only name box, leaving Copy and Select All.
            CutToolStripMenuItem.Visible = False

            CopyToolStripMenuItem.Enabled = txtName.SelectionLength > 0

            PasteToolStripMenuItem.Visible = False

        End If

    End Sub
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click

        'This sub is only called from txtWaveform (Cut is disabled with the rest of the signal names)
        Dim CutString As String = ""
        If txtWaveform.SelectionLength > 0 Then

            CutString = txtWaveform.SelectedText
            Call Set_Clipboard(CutString)
            txtWaveform.SelectedText = ""

        End If

    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click

        Dim CopyString As String = ""

        If Mouse_over_txtWaveform Then

            If txtWaveform.SelectionLength > 0 Then
                CopyString = txtWaveform.SelectedText
            End If

        Else

            If txtName.SelectionLength > 0 Then
                CopyString = txtName.SelectedText
            End If

        End If

        Call Set_Clipboard(CopyString)


    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click

        txtWaveform.SelectedText = Clipboard.GetText

    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        'works both for txtWaveform and txtName

        If Mouse_over_txtWaveform Then

            txtWaveform.SelectionStart = 0
            ' The length is far larger than any text, and the control limits the selection to the
            ' end of the text.
            txtWaveform.SelectionLength = 10000000

        Else

            txtName.SelectionStart = 0
            txtName.SelectionLength = 10000000

        End If

    End Sub

    Private Sub txtWaveform_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWaveform.KeyPress


        Dim c As String = CType(e.KeyChar, String)

        ' Space, backspace and the listed control codes pass without a check so that editing keys
        ' keep working.
        If c = " " Or c = vbBack Or Asc(c) = 1 Or Asc(c) = 3 Or Asc(c) = 22 Or Asc(c) = 24 Or Asc(c) = 25 Or Asc(c) = 26 Or Asc(c) = 13 Then
            Exit Sub
        End If

        If hexadecimal_line = False Then
            ' The letter check ignores case, and "x" is accepted in both modes.
            If InStr("01xrfhluo~_=/\", LCase(c)) >= 1 Then
                Exit Sub
            End If
        Else
            If InStr("0123456789ABCDEFX", UCase(c)) >= 1 Then
                Exit Sub
            End If
        End If

        ' Marking the key handled throws the character away before the message is shown.
        e.Handled = True

        If hexadecimal_line = False Then
            MsgBox("character """ & c & """ is not allowed")
        Else
            MsgBox("""" & c & """ is not a Hexadecimal Waveform character")
        End If

    End Sub

    Private Sub txtWaveform_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWaveform.SelectionChanged
        Dim line, line_start, num_char, num_space, line_act As Integer


        line_start = txtWaveform.GetFirstCharIndexOfCurrentLine()
        num_char = txtWaveform.SelectionStart

        ' Col is one-based. "tic" counts only the non-space characters before the caret, plus one;
        ' e.g. caret after "01 1" gives Col 5, one space, tic 4.
        num_space = num_char - line_start + 1

        line_act = txtWaveform.GetLineFromCharIndex(num_char)

        line = line_act
        StatusLabel3.Text = "Ln " & CStr(line_act) & "   Col " & CStr(num_space)

        Dim substr0 As String
        Dim substr As String
        substr0 = Mid(txtWaveform.Text, line_start + 1, num_char - line_start)
        substr = Replace(substr0, " ", "")
        Dim space_cnt As Integer = Len(substr0) - Len(substr)

        StatusLabel6.Text = "tic " & num_space - space_cnt

        If line >= 0 And line <= UBound(spec_IN_OUT_SIGNALS_names_array) Then
            ' A line is hexadecimal when ":" sits at position 4 or later of its signal name, so
            ' "DATA:0" qualifies (5) and "A:0" does not (2).
            hexadecimal_line = ((InStr(spec_IN_OUT_SIGNALS_names_array(line), ":") >= 4))
        End If

        '------------------------------------------------------------------------------------------------------------

        txtName.SelectionStart = 0
        ' All name backgrounds are reset first, so only the current line stays marked.
        txtName.SelectionLength = Len(txtName.Text)
        txtName.SelectionBackColor = Color.FromArgb(240, 240, 245)

        If line <= UBound(spec_IN_OUT_SIGNALS_names_array) Then
            line_start = txtName.GetFirstCharIndexFromLine(line)
            ' Adding 1 skips the leading space Load put before each name.
            txtName.SelectionStart = line_start + 1
            txtName.SelectionLength = Len(spec_IN_OUT_SIGNALS_names_array(line))
            txtName.SelectionBackColor = Color.LightGreen
        End If

        ' Collapsing the selection leaves the green mark without a visible selection in txtName.
        txtName.SelectionLength = 0

        '------------------------------------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Polled on each tick because toolbar buttons have no opening event like the Edit menu, which
    ''' refreshes only when it drops down.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'Used to enable/disable Standart toolbar edit buttons:
        'Cut, Copy, Paste, Undo, Redo, Help,...  


        UnDoToolStripButton.Enabled = txtWaveform.CanUndo
        ReDoToolStripButton.Enabled = txtWaveform.CanRedo

        If txtWaveform_InFocus Then

            CutToolStripButton.Enabled = txtWaveform.SelectionLength > 0
            CopyToolStripButton.Enabled = txtWaveform.SelectionLength > 0
            PasteToolStripButton.Enabled = True


        ElseIf txtName_InFocus Then

            ' Cut and Paste keep their previous state here; txtName_Enter has hidden them.
            CopyToolStripButton.Enabled = txtName.SelectionLength > 0


        Else

            CutToolStripButton.Enabled = False
            CopyToolStripButton.Enabled = False
            PasteToolStripButton.Enabled = False

        End If

    End Sub

    Private Sub frmLddSimWaveforms_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

        If form_loaded Then

            Call Calculate_UnSeen_Lines()

            ' The scroll bar is shown only while some lines do not fit.
            If unseen_lines = 0 Then
                VScrollBar1.Visible = False
            Else
                VScrollBar1.Visible = True
            End If

            ' Both boxes and caret_line are sent back to the top so the scroll position, names and
            ' waveforms agree after the size changes.
            caret_line = 0
            VScrollBar1.Value = 0

            txtName.SelectionStart = 0
            txtName.ScrollToCaret()

            txtWaveform.SelectionStart = 0
            txtWaveform.ScrollToCaret()

            '----------------------------------------------------------------------------------------------------------------------------

            txtName.Width = (txtName_Len_Max * (8.4) + 10)
            txtWaveform.Left = txtName.Left + txtName.Width - 2
            txtWaveform.Width = Me.Width - txtName.Width - 72

        End If

    End Sub


    ''' <summary>
    ''' Lines that do not fit at the current form height, never negative.
    ''' </summary>
    Dim unseen_lines As Integer

    ''' <summary>
    ''' The top line both boxes are scrolled to by the scroll bar.
    ''' </summary>
    Dim caret_line As Integer

    Private Sub Calculate_UnSeen_Lines()
        ' Example: 10 signals (upper bound 9) at height 400 gives (400-272)/16 = 8 rows, so
        ' 9+2-8+1 = 4 unseen lines.
        unseen_lines = UBound(spec_IN_OUT_SIGNALS_names_array) + 2 - CInt((Me.Height - 272) / 16) + 1
        If unseen_lines < 0 Then
            unseen_lines = 0
        End If
    End Sub


    Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll

        ' Skipped when there are no event arguments, since the step below needs NewValue and
        ' OldValue.
        If IsNothing(e) = False Then

            Dim total_lines As Integer = UBound(spec_IN_OUT_SIGNALS_names_array) + 3

            Call Calculate_UnSeen_Lines()

            VScrollBar1.SmallChange = 1

            If unseen_lines > 0 Then
                ' Example: upper bound 9 gives 12 total lines; with 4 unseen, LargeChange is 3 and
                ' Maximum is 16.
                VScrollBar1.LargeChange = CInt(total_lines / unseen_lines)
            Else
                VScrollBar1.LargeChange = total_lines
            End If

            VScrollBar1.Maximum = total_lines + 4

            If unseen_lines > 0 Then

                ' This local takes the field's name but holds the scroll step; the field keeps the
                ' count set by Calculate_UnSeen_Lines.
                Dim unseen_lines As Integer = 0

                unseen_lines = e.NewValue - e.OldValue

                caret_line = caret_line + unseen_lines

                ' caret_line is kept from going below zero, and a value above the last signal's
                ' line plus one is pulled back.
                If caret_line < 0 Then
                    caret_line = 0
                ElseIf caret_line > UBound(spec_IN_OUT_SIGNALS_names_array) + 1 Then
                    caret_line = UBound(spec_IN_OUT_SIGNALS_names_array)
                End If

                Dim caret_position As Integer

                ' Both boxes scroll to the same line index, so each name stays beside its
                ' waveform.
                caret_position = txtName.GetFirstCharIndexFromLine(caret_line)
                txtName.SelectionStart = caret_position
                txtName.ScrollToCaret()


                caret_position = txtWaveform.GetFirstCharIndexFromLine(caret_line)
                txtWaveform.SelectionStart = caret_position
                txtWaveform.ScrollToCaret()

            End If

        End If

    End Sub
End Class
