<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLddViewSpec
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

    Public WithEvents txtView As System.Windows.Forms.RichTextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtView = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'txtView
        '
        Me.txtView.BackColor = System.Drawing.SystemColors.Window
        Me.txtView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtView.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtView.HideSelection = False
        Me.txtView.Name = "txtView"
        Me.txtView.ReadOnly = True
        Me.txtView.WordWrap = False
        Me.txtView.TabIndex = 0
        '
        'frmLddViewSpec
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(600, 450)
        Me.Controls.Add(Me.txtView)
        Me.Name = "frmLddViewSpec"
        Me.ShowInTaskbar = False
        Me.Text = " View Design File"
        Me.ResumeLayout(False)

    End Sub
End Class
