Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
''' <summary>
''' Every check in this form branches on the caption (Text), so a caption must match one of the
''' compared strings exactly, including its leading space, or the input is accepted without the
''' checks for that mode.
''' </summary>
Friend Class frmLddSignals
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Characters refused in a block name, both as they are typed and again on OK; the doubled
    ''' quote inside the literal stands for one double-quote character.
    ''' </summary>
    Dim Illegal_File_chars As String = "\/:*?""<>|#;',="
    ''' <summary>
    ''' Message tail added after the offending text; it starts with the closing quote that matches
    ''' the opening quote the caller writes.
    ''' </summary>
    Dim is_not_allwd As String = """ is not allowed in a signal name"

    Private Sub frmLddSignals_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        ' Restores the position saved in FormClosing; StartPosition is Manual, so these
        ' coordinates decide where the form appears.
        Left = Ldd_Main.LDD_Signals_Left
        Top = Ldd_Main.LDD_Signals_Top

        ' Selecting all the text lets the first keystroke replace the old value.
        If Text = " Edit Output-pin Input" Or Text = " Edit Oscillator period" Or Text = " Edit Block Name" Then
            txtSignals.SelectionStart = 0
            txtSignals.SelectionLength = VB.Len(txtSignals.Text) 'select all
        ElseIf Text = " Edit Part Inputs" Then 'to be able to immediately overwrite part inputs that are all comments
            'if all lines of part inputs are not comments then select all input lines
            Dim ll() As String
            Dim Ii As Integer
            ' The text is split on line feeds. The loop stops at UBound - 1, so the last piece is
            ' never tested: "'a" & vbLf & "'b" & vbLf gives three pieces, and pieces 0 and 1 both
            ' start with an apostrophe, so all is selected.
            ll = Split(txtSignals.Text, vbLf)
            Dim all_are_comments_a As Boolean = True
            For Ii = 0 To UBound(ll) - 1
                If VB.Left(ll(Ii), 1) <> "'" Then all_are_comments_a = False : Exit For
            Next Ii
            ' Empty text gives UBound 0, the loop never runs and the flag stays True, so
            ' everything is selected. Two pieces (one line feed) are selected whatever they
            ' contain.
            If all_are_comments_a Or UBound(ll) = 1 Then
                txtSignals.SelectionStart = 0
                txtSignals.SelectionLength = VB.Len(txtSignals.Text) 'select all
            End If
        End If

    End Sub
    Private Sub frmLddSignals_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Saves the position so the next opening of this dialog reappears in the same place.
        Ldd_Main.LDD_Signals_Left = Left
        Ldd_Main.LDD_Signals_Top = Top

        Dispose()

    End Sub

    ''' <summary>
    ''' Each failed check shows a message and exits before DialogResult is set, so the dialog stays
    ''' open with the user's text intact for correction.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        Dim Lines_Array() As String = Split_String_to_Array((txtSignals.Text))

        If Text = " Edit Oscillator period" Then
            If Lines_Array(0) = "" Then
                MsgBox("  no Oscillator period was specified")
                Exit Sub
            End If
            Dim osc_ok As Boolean = False
            ' IsNumeric guards the CInt calls. A fractional value such as "4.4" fails, and "3"
            ' fails.
            If IsNumeric(Lines_Array(0)) Then If CDbl(Lines_Array(0)) = Int(CDbl(Lines_Array(0))) And (CInt(Lines_Array(0)) = 2 Or _
           CInt(Lines_Array(0)) = 4 Or CInt(Lines_Array(0)) = 6 Or CInt(Lines_Array(0)) = 8) Then osc_ok = True
            If osc_ok = False Then
                MsgBox("  Period number must be 2, 4, 6 or 8")
                Exit Sub
            End If

        ElseIf Text = " Edit Part Inputs" Then

            ' The part's primitive number indexes the part library for its logic class and its
            ' fixed input count.
            Dim part_number As Integer = Ldd_Main.Part_param(Ldd_Main.LDD_Part_Name, "part_primitive")
            Dim Logic_Class As Integer = SubMain.Part_Info_Array(part_number).Logic_class
            Dim no_of_inpts_from_part_lib As Integer = SubMain.Part_Info_Array(part_number).Input_count

            ' This branch is tested first, so parts for which Part_and_thru_xnor holds accept 2 to
            ' 10 inputs whatever count the library gives.
            If Ldd_Main.Part_and_thru_xnor(Ldd_Main.LDD_Part_Name) Then
                If UBound(Lines_Array) + 1 < 2 Or UBound(Lines_Array) + 1 > 10 Then
                    MsgBox("  2-10 inputs should be specified")
                    Exit Sub
                End If
            ElseIf Logic_Class = 10 Then
                ' Logic class 10 accepts a variable count of 2 to 4 inputs.
                If UBound(Lines_Array) + 1 < 2 Or UBound(Lines_Array) + 1 > 4 Then
                    MsgBox("  2-4 inputs should be specified")
                    Exit Sub
                End If
            ElseIf no_of_inpts_from_part_lib = 0 Then
                ' A part with no library inputs passes only when there is a single, empty line.
                If UBound(Lines_Array) <> 0 Or _
                    Lines_Array(0) <> "" Then
                    MsgBox("  no inputs should be specified")
                    Exit Sub
                End If
            ElseIf UBound(Lines_Array) + 1 <> no_of_inpts_from_part_lib Then
                MsgBox("  " & no_of_inpts_from_part_lib & "  inputs should be specified")
                Exit Sub
            End If
            If no_of_inpts_from_part_lib <> 0 AndAlso Logic_Class <> 3 Then 'labels comments and ramdom are just text to be output
                If Not frmLddWindow.name_number_OK(Lines_Array) Then
                    Exit Sub
                End If
            End If

        ElseIf Text = " Edit Output-pin Input" Then

            If Lines_Array(0) = "" Then
                MsgBox("At  least one Output signal is required")
                Exit Sub
            End If
            ' At most 50 signals may feed one output pin.
            If UBound(Lines_Array) + 1 > 50 Then
                MsgBox("Edit Output-pin error - Output pin cannot have more than " & 50 & " inputs")
                Exit Sub
            End If
            If Not frmLddWindow.name_number_OK(Lines_Array) Then
                Exit Sub
            End If
        ElseIf Text = " Edit Block Name" Then

            Dim ii As Integer
            Dim illegal_char As String = ""
            ' Mid is 1-based, so ii runs over every character of the list. The check stops at the
            ' first forbidden character found and also catches pasted text, which never passes
            ' through KeyPress.
            For ii = 1 To Len(Illegal_File_chars)
                illegal_char = Mid(Illegal_File_chars, ii, 1)
                If InStr(txtSignals.Text, illegal_char) >= 1 Then
                    MsgBox("""" & illegal_char & """" & " is not allowed in the Block name")
                    Exit Sub
                End If
            Next ii
        End If

        ' Setting DialogResult closes the form when it is shown as a dialog; only input that has
        ' passed the checks for its mode reaches this point.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        ' The raw text, not the split lines, is handed back through a shared field for the caller
        ' to read.
        Ldd_Main.LDD_Signal_Names = txtSignals.Text

    End Sub

    ''' <summary>
    ''' Setting Handled drops the typed character before it reaches the box. Pasted text bypasses
    ''' this handler.
    ''' </summary>
    Private Sub txtSignals_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSignals.KeyPress

        Dim Key_LCase As String
        Key_LCase = LCase(e.KeyChar)

        If Text = " Edit Block Name" Then
            If InStr(Illegal_File_chars, Key_LCase) >= 1 Then
                e.Handled = True
                MsgBox(""""  & Key_LCase  & """" & " is not allowed in the Block name")
            End If
        ElseIf Key_LCase = ";" Or Key_LCase = """" Or Key_LCase = "#" Or _
               ((Text = " Add Signals" Or Text = " Rename Signals") And Key_LCase = "'") Then
            ' Outside block-name mode, ";", a double quote and "#" are always refused. An
            ' apostrophe is refused only in Add and Rename Signals, because in part inputs it
            ' starts a comment line.
            e.Handled = True
            MsgBox("character " & """" & Key_LCase & is_not_allwd)
        End If

    End Sub

    Private Sub txtSignals_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSignals.TextChanged
        If Text <> " Edit Block Name" Then
            ' The pair is located in the text and removed wherever it sits, whether it was typed
            ' or pasted.
            If InStr(txtSignals.Text, "//") >= 1 Then
                MsgBox("""//" & is_not_allwd)
                Dim pos_slash As Integer = InStr(txtSignals.Text, "//")
                txtSignals.Select(pos_slash - 1, 2) : txtSignals.SelectedText = ""
            End If
            If InStr(txtSignals.Text, "--") >= 1 Then
                MsgBox("""--" & is_not_allwd)
                Dim pos_dash As Integer = InStr(txtSignals.Text, "--")
                txtSignals.Select(pos_dash - 1, 2) : txtSignals.SelectedText = ""
            End If
        End If
        If Text = " Rename Signals" Then
            Dim Lines_Array() As String = Split_String_to_Array((txtSignals.Text))
            ' Only the last line, the output signal name, is checked for "=", and the last "=" in
            ' the text, which lies in that line, is removed.
            If InStr(Lines_Array(UBound(Lines_Array)), "=") >= 1 Then
                MsgBox("""=" & """" & " is not allowed in the Output Signal name")
                Dim pos_equal As Integer = InStrRev(txtSignals.Text, "=")
                txtSignals.Select(pos_equal - 1, 1) : txtSignals.SelectedText = ""
            End If
        End If

        ' this subroutine is called for every keypress.
        ' commands that don't depend on every keypress are in the KeyPress subroutine
    End Sub
    Private Sub txtSignals_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtSignals.MouseUp

        ' The menu items are enabled on right-click, just before the context menu shows, so they
        ' reflect the current selection and undo history.
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then

            CutToolStripMenuItem.Enabled = (txtSignals.SelectionLength > 0)
            CopyToolStripMenuItem.Enabled = (txtSignals.SelectionLength > 0)
            PasteToolStripMenuItem.Enabled = True 'no way of checking clipboard for something useful
            UnDoToolStripMenuItem.Enabled = txtSignals.CanUndo
            ReDoToolStripMenuItem.Enabled = txtSignals.CanRedo

        End If
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CutToolStripMenuItem.Click

        ' Cut acts only when there is a selection; the text is placed on the clipboard before it
        ' is removed from the box.
        Dim clipboard_text = "" : If txtSignals.SelectionLength > 0 Then clipboard_text = txtSignals.SelectedText : Set_Clipboard(clipboard_text) : txtSignals.SelectedText = ""

    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyToolStripMenuItem.Click

        ' With no selection an empty string is passed to Set_Clipboard.
        Dim clipboard_text = "" : If txtSignals.SelectionLength > 0 Then clipboard_text = txtSignals.SelectedText
        Set_Clipboard(clipboard_text)

    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PasteToolStripMenuItem.Click

        ' Pasted text replaces the selection. TextChanged still runs on it, but the KeyPress
        ' character filter does not.
        txtSignals.SelectedText = Clipboard.GetText

    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectAllToolStripMenuItem.Click

        ' The length is larger than any expected text, so the whole content ends up selected.
        txtSignals.SelectionStart = 0 : txtSignals.SelectionLength = 10000000

    End Sub

    Private Sub UnDoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UnDoToolStripMenuItem.Click

        ' Undo and redo use the RichTextBox's own history, the same history MouseUp checks with
        ' CanUndo and CanRedo.
        txtSignals.Undo()

    End Sub

    Private Sub RedoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReDoToolStripMenuItem.Click

        txtSignals.Redo()

    End Sub
End Class
