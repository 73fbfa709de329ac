Option Strict Off
Option Explicit On
''' <summary>
''' Non-modal, read-only viewer of the design file that the Logic Designer fills and refreshes;
''' File / Print prints it.
''' </summary>
Friend Class frmLddViewSpec

    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        PrintTxt(txtView, PrintDialog1, PrintDocument1)
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Dim s As String = ""
        If txtView.SelectionLength > 0 Then s = txtView.SelectedText
        Set_Clipboard(s)
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        txtView.SelectionStart = 0
        txtView.SelectionLength = Len(txtView.Text)
    End Sub
End Class
