<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLddParts
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.lblPart = New System.Windows.Forms.Label
        Me.txtNumberParts = New System.Windows.Forms.TextBox
        Me.lblNumberParts = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(31, 136)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(86, 23)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.TabStop = False
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(147, 136)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(86, 23)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.TabStop = False
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'lblPart
        '
        Me.lblPart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPart.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPart.Location = New System.Drawing.Point(3, 7)
        Me.lblPart.Name = "lblPart"
        Me.lblPart.Size = New System.Drawing.Size(260, 40)
        Me.lblPart.TabIndex = 4
        Me.lblPart.Text = "nand     2-10 inputs"
        Me.lblPart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtNumberParts
        '
        Me.txtNumberParts.AcceptsReturn = True
        Me.txtNumberParts.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNumberParts.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumberParts.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberParts.ForeColor = System.Drawing.Color.Black
        Me.txtNumberParts.HideSelection = False
        Me.txtNumberParts.Location = New System.Drawing.Point(102, 86)
        Me.txtNumberParts.MaxLength = 2
        Me.txtNumberParts.Name = "txtNumberParts"
        Me.txtNumberParts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumberParts.Size = New System.Drawing.Size(65, 22)
        Me.txtNumberParts.TabIndex = 11
        Me.txtNumberParts.TabStop = False
        Me.txtNumberParts.Text = "1"
        Me.txtNumberParts.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtNumberParts, "1-99")
        '
        'lblNumberParts
        '
        Me.lblNumberParts.BackColor = System.Drawing.Color.White
        Me.lblNumberParts.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumberParts.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumberParts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumberParts.Location = New System.Drawing.Point(3, 61)
        Me.lblNumberParts.Name = "lblNumberParts"
        Me.lblNumberParts.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblNumberParts.Size = New System.Drawing.Size(263, 20)
        Me.lblNumberParts.TabIndex = 10
        Me.lblNumberParts.Text = "Quantity"
        Me.lblNumberParts.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblNumberParts, "Number of parts to be added")
        '
        'frmLddParts
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(266, 171)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtNumberParts)
        Me.Controls.Add(Me.lblNumberParts)
        Me.Controls.Add(Me.lblPart)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = New System.Drawing.Point(4, 42)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLddParts"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Part Quantities/Inputs"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents lblPart As System.Windows.Forms.Label
	Public WithEvents txtNumberParts As System.Windows.Forms.TextBox
	Public WithEvents lblNumberParts As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
#End Region 
End Class
