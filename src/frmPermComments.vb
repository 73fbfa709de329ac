Option Strict Off
Option Explicit On
Friend Class frmPermComments
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Loads the current shared Example_Description into the box, so the dialog always starts from
	''' the saved comments. Link clicks inside the text go to the shared SubCommon.Link_Clicked
	''' handler.
	''' </summary>
	Private Sub frmPermComments_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' this procedure displays the form where the user can enter/edit comments
        ' for the current permutation

        txtComments.Text = Example_Description

        AddHandler txtComments.LinkClicked, AddressOf SubCommon.Link_Clicked

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' the user is done entering comments
        ' assemble the comments and exit the form

        Dim i, lines As Integer
        Dim temp As String
        Dim text_Lines() As String

        ' Lines are split on line feed alone. Lines are kept untrimmed, and Trim is used only to
        ' test whether a line is blank.
        text_Lines = Split(txtComments.Text, vbLf)

        ' lines ends as the index of the last non-blank line, or -1 if every line is blank.
        ' Example: "a", "", "b", " ", "" gives 2, so the trailing blanks are dropped but the inner
        ' blank line is kept.
        lines = -1
        For i = 0 To UBound(text_Lines)
            temp = Trim(text_Lines(i))
            If temp <> "" Then lines = i
        Next

        ' lines is zero-based, so with a maximum of 20 the index 19 passes and 20 is rejected. On
        ' rejection the form stays open and Example_Description is left unchanged.
        If lines > Example_Descript_lines_Max - 1 Then
            MsgBox("Comments are limited to " & CStr(Example_Descript_lines_Max) & " lines")
            Exit Sub
        End If

        ' Rebuilt so that each kept line ends with vbLf. When lines is -1 the loop adds nothing
        ' and the description becomes empty.
        Example_Description = ""

        For i = 0 To lines
            Example_Description = Example_Description & text_Lines(i) & vbLf
        Next

        ' update the window if the DoIt command was not performed
        If Not (frmPermWindow.DoIt_Clicked) Then
            frmPermWindow.txtResult.Text = Example_Description
        End If

        ' DialogResult is set to OK before disposing, so the caller sees that the edit was
        ' accepted.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Dispose()

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Closes without touching Example_Description, so any edits are discarded.
        Me.Dispose()
    End Sub

    Private Sub txtComments_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtComments.MouseUp
        ' checks if the user just clicked the right mouse button on the text box
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Cut and Copy are enabled only when text is selected. Paste stays available
            ' regardless.
            CutToolStripMenuItem.Enabled = txtComments.SelectionLength > 0
            CopyToolStripMenuItem.Enabled = txtComments.SelectionLength > 0
            PasteToolStripMenuItem.Enabled = True
        End If
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        ' this sub handles the cut from the cut/copy/paste menu
        Dim l_Temp_String As String = ""
        ' Copies the selection to the clipboard, then removes it. Nothing happens without a
        ' selection.
        If txtComments.SelectionLength > 0 Then
            l_Temp_String = txtComments.SelectedText
            SubCommon.Set_Clipboard(l_Temp_String)
            txtComments.SelectedText = ""
        End If
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        ' this sub handles the copy from the cut/copy/paste menu
        Dim l_Temp_String As String = ""
        ' With no selection, an empty string is still sent to the clipboard.
        If txtComments.SelectionLength > 0 Then l_Temp_String = txtComments.SelectedText
        SubCommon.Set_Clipboard(l_Temp_String)
    End Sub

    ''' <summary>
    ''' The line limit is not checked here. It is enforced only when OK is clicked.
    ''' </summary>
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        ' this sub handles the paste from the cut/copy/paste menu
        txtComments.SelectedText = Clipboard.GetText
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        txtComments.SelectionStart = 0
        ' The large length reaches past the end of any normal text, which selects everything.
        txtComments.SelectionLength = 10000000
    End Sub
End Class
