Option Strict Off
Option Explicit On

Partial Friend Class frmSynWindow
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents lblProbe As System.Windows.Forms.Label
	Public WithEvents mnuComb As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSync As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuAsync As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents txtSearch As System.Windows.Forms.TextBox
#End Region

    ''' <summary>
    ''' Returns True only when this exact instance is the active form.
    ''' </summary>
    Friend Function Form_is_in_Focus() As Boolean

        ' Form.ActiveForm is Nothing when the application itself is not active, so the result is
        ' then False.
        If Form.ActiveForm Is Me Then
            Form_is_in_Focus = True
        Else
            Form_is_in_Focus = False
        End If
    End Function

	Private Sub mnuZoomDecrease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomDecrease.Click
		Dim font1 As Font
		' The guard reads the equation box's real font size, not fontSizeMem. It stops shrinking
		' once that size falls below 2 points.
		If txtEquation.Font.SizeInPoints < 2 Then Exit Sub

        ' For example, a size of 10 becomes 9.25 points.
        fontSizeMem = fontSizeMem - 0.75


		' txtResult gets this same Font object, so both boxes stay in step.
		font1 = New System.Drawing.Font("Courier New", fontSizeMem, FontStyle.Regular)

		txtEquation.Font = font1
		txtResult.Font = font1

	End Sub
    Private Sub mnuZoomIncrease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomIncrease.Click
        Dim font1 As Font

        ' For example, a size of 10 becomes 10.75 points. This handler checks no upper limit.
        fontSizeMem = fontSizeMem + 0.75


        font1 = New System.Drawing.Font("Courier New", fontSizeMem, FontStyle.Regular)

        txtEquation.Font = font1
        txtResult.Font = font1

    End Sub
    Private Sub mnuZoomNormal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuZoomNormal.Click
		Dim font1 As Font

		' Setting the zoom factor to 2 before setting it to 1 makes the second assignment a real
		' change, so each box's zoom goes back to 1.
		txtEquation.ZoomFactor = 2
		txtEquation.ZoomFactor = 1
		txtResult.ZoomFactor = 2
		txtResult.ZoomFactor = 1

		' For example, a Font_Size_SessionFixed of 20 gives a 10-point font. Later zoom steps
		' start from this value.
		fontSizeMem = Font_Size_SessionFixed / 2
		font1 = New System.Drawing.Font("Courier New", fontSizeMem, FontStyle.Regular)

		txtEquation.Font = font1
		txtResult.Font = font1
	End Sub

End Class
