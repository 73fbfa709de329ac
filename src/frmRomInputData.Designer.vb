<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRomInputData
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents txtHelp As System.Windows.Forms.RichTextBox
    Friend WithEvents ButtonInputs As System.Windows.Forms.Button
    Friend WithEvents ButtonData As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtHelp = New System.Windows.Forms.RichTextBox
        Me.ButtonInputs = New System.Windows.Forms.Button
        Me.ButtonData = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtHelp
        '
        Me.txtHelp.BackColor = System.Drawing.SystemColors.Window
        Me.txtHelp.Location = New System.Drawing.Point(16, 16)
        Me.txtHelp.Name = "txtHelp"
        Me.txtHelp.ReadOnly = True
        Me.txtHelp.Size = New System.Drawing.Size(390, 100)
        Me.txtHelp.TabIndex = 3
        Me.txtHelp.TabStop = False
        '
        'ButtonInputs
        '
        Me.ButtonInputs.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.ButtonInputs.Location = New System.Drawing.Point(94, 130)
        Me.ButtonInputs.Name = "ButtonInputs"
        Me.ButtonInputs.Size = New System.Drawing.Size(75, 25)
        Me.ButtonInputs.TabIndex = 0
        Me.ButtonInputs.Text = "Inputs"
        '
        'ButtonData
        '
        Me.ButtonData.DialogResult = System.Windows.Forms.DialogResult.No
        Me.ButtonData.Location = New System.Drawing.Point(179, 130)
        Me.ButtonData.Name = "ButtonData"
        Me.ButtonData.Size = New System.Drawing.Size(75, 25)
        Me.ButtonData.TabIndex = 1
        Me.ButtonData.Text = "Data"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(264, 130)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 25)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "Cancel"
        '
        'frmRomInputData
        '
        Me.CancelButton = Me.ButtonCancel
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(422, 170)
        Me.Controls.Add(Me.txtHelp)
        Me.Controls.Add(Me.ButtonInputs)
        Me.Controls.Add(Me.ButtonData)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRomInputData"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ROM - Inputs or Data"
        Me.ResumeLayout(False)

    End Sub
End Class
