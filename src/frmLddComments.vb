Option Strict Off
Option Explicit On
''' <summary>
''' Lets the user edit the comments kept with the design file, then sends the edited text to
''' frmLddWindow with each line marked as a comment.
''' </summary>
Friend Class frmLddComments
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the box from spec_COMMENTS and sends clicked links in the text to
    ''' SubCommon.Link_Clicked.
    ''' </summary>
    Private Sub frmLddComments_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        'this version uses a multi-line text box
        txtComments.Text = spec_COMMENTS
        AddHandler txtComments.LinkClicked, AddressOf SubCommon.Link_Clicked

    End Sub

    ''' <summary>
    ''' Rebuilds the text line by line. Each LF is written as CRLF, and a line that doesn't start
    ''' with ' or # or -- or // gets a "' " prefix. For example, "abc" LF "#x" becomes "' abc" CRLF
    ''' "#x". Empty lines get no prefix.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim I As Integer
        Dim FirstChar As Boolean = True
        Dim TempLine As String = txtComments.Text
        Dim TempLine2 As String = ""
        Dim temp1 As String = ""
        Dim temp2 As String = ""
        Dim temp3 As String = ""

        For I = 1 To Len(TempLine)
            temp1 = Mid(TempLine, I, 1)

            temp2 = ""
            ' temp2 is the next character, or empty at the last character, so temp3 holds the
            ' two-character lookahead used for -- and //.
            If I < Len(TempLine) Then temp2 = Mid(TempLine, I + 1, 1)
            temp3 = temp1 & temp2

            ' FirstChar is true only at the start of a line, so the marker test runs once per
            ' line.
            If FirstChar Then
                FirstChar = False
                If temp1 = vbLf Then
                    TempLine2 = TempLine2 & vbCrLf
                    FirstChar = True
                ElseIf temp1 <> "'" And temp1 <> "#" And temp3 <> "--" And temp3 <> "//" Then
                    TempLine2 = TempLine2 & "' " & temp1
                Else
                    TempLine2 = TempLine2 & temp1
                End If
            Else
                If temp1 = vbLf Then
                    TempLine2 = TempLine2 & vbCrLf
                    FirstChar = True
                Else
                    TempLine2 = TempLine2 & temp1
                End If
            End If

        Next I

        'save the comment string and place it into the command dialog box

        frmLddWindow.CommentSpec_Update(TempLine2)
        ' Only this path passes edits on; Cancel disposes the form without calling
        ' CommentSpec_Update.
        Me.Dispose()

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Cut and Copy are enabled only when text is selected, and this is refreshed each time the
    ''' right button is released.
    ''' </summary>
    Private Sub txtComments_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtComments.MouseUp
        If eventArgs.Button = MouseButtons.Right Then
            CutToolStripMenuItem.Enabled = (txtComments.SelectionLength > 0)
            CopyToolStripMenuItem.Enabled = (txtComments.SelectionLength > 0)
            PasteToolStripMenuItem.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Cut copies the selection through Set_Clipboard, then removes it from the box.
    ''' </summary>
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        Dim TempHold As String = ""

        If txtComments.SelectionLength > 0 Then
            TempHold = txtComments.SelectedText
            Set_Clipboard(TempHold)
            txtComments.SelectedText = ""
        End If

    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Dim TempHold As String = ""

        If txtComments.SelectionLength > 0 Then
            TempHold = txtComments.SelectedText
        End If
        ' With no selection, an empty string is passed to Set_Clipboard.
        Set_Clipboard(TempHold)

    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        txtComments.SelectedText = Clipboard.GetText()
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        txtComments.SelectionStart = 0
        txtComments.SelectionLength = 10000000
    End Sub
End Class
