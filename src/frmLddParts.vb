Option Strict Off
Option Explicit On

Friend Class frmLddParts
	Inherits System.Windows.Forms.Form
	
	Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' The typed text goes straight into Ldd_Main.LDD_Number_Parts; the box's MaxLength of 2
        ' caps it at two characters.
        Ldd_Main.LDD_Number_Parts = txtNumberParts.Text
		Me.Dispose()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
		Me.Dispose()
    End Sub
End Class
