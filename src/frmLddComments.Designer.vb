<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLddComments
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
		Me.components = New System.ComponentModel.Container()
		Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(components)
		Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ButtonCancel = New System.Windows.Forms.Button
		Me.ButtonOK = New System.Windows.Forms.Button
		Me.txtComments = New System.Windows.Forms.RichTextBox
		Me.lblHeader = New System.Windows.Forms.Label
		Me.lblNote = New System.Windows.Forms.Label
		Me.ContextMenuStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'ContextMenuStrip1
		'
		Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.SelectAllToolStripMenuItem})
		Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
		Me.ContextMenuStrip1.Size = New System.Drawing.Size(123, 92)
		'
		'CutToolStripMenuItem
		'
		Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
		Me.CutToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
		Me.CutToolStripMenuItem.Text = "Cut"
		'
		'CopyToolStripMenuItem
		'
		Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
		Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
		Me.CopyToolStripMenuItem.Text = "Copy"
		'
		'PasteToolStripMenuItem
		'
		Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
		Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
		Me.PasteToolStripMenuItem.Text = "Paste"
		'
		'SelectAllToolStripMenuItem
		'
		Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
		Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
		Me.SelectAllToolStripMenuItem.Text = "Select All"
		'
		'ButtonCancel
		'
		Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.ButtonCancel.Location = New System.Drawing.Point(550, 373)
		Me.ButtonCancel.Name = "ButtonCancel"
		Me.ButtonCancel.Size = New System.Drawing.Size(86, 23)
		Me.ButtonCancel.TabIndex = 5
		Me.ButtonCancel.TabStop = False
		Me.ButtonCancel.Text = "Cancel"
		Me.ButtonCancel.UseVisualStyleBackColor = True
		'
		'ButtonOK
		'
		Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.ButtonOK.Location = New System.Drawing.Point(408, 373)
		Me.ButtonOK.Name = "ButtonOK"
		Me.ButtonOK.Size = New System.Drawing.Size(86, 23)
		Me.ButtonOK.TabIndex = 4
		Me.ButtonOK.TabStop = False
		Me.ButtonOK.Text = "OK"
		Me.ButtonOK.UseVisualStyleBackColor = True
		'
		'txtComments
		'
		Me.txtComments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtComments.BackColor = System.Drawing.Color.White
		Me.txtComments.ContextMenuStrip = Me.ContextMenuStrip1
		Me.txtComments.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtComments.HideSelection = False
		Me.txtComments.Location = New System.Drawing.Point(21, 42)
		Me.txtComments.Name = "txtComments"
		Me.txtComments.Size = New System.Drawing.Size(615, 290)
		Me.txtComments.TabIndex = 12
		Me.txtComments.Text = ""
		Me.txtComments.WordWrap = False
		'
		'lblHeader
		'
		Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblHeader.BackColor = System.Drawing.Color.White
		Me.lblHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHeader.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHeader.Location = New System.Drawing.Point(21, 16)
		Me.lblHeader.Name = "lblHeader"
		Me.lblHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHeader.Size = New System.Drawing.Size(615, 19)
		Me.lblHeader.TabIndex = 14
		Me.lblHeader.Text = "Enter Comments to be saved with the Design file"
		'
		'lblNote
		'
		Me.lblNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblNote.AutoSize = True
		Me.lblNote.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNote.Location = New System.Drawing.Point(18, 340)
		Me.lblNote.Name = "lblNote"
		Me.lblNote.Size = New System.Drawing.Size(388, 15)
		Me.lblNote.TabIndex = 16
		Me.lblNote.Tag = ""
		Me.lblNote.Text = "* Use the ""File / View Design File"" menu to view or print the Design file"
		'
		'frmLddComments
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.White
		Me.CancelButton = Me.ButtonCancel
		Me.ClientSize = New System.Drawing.Size(656, 410)
		Me.Controls.Add(Me.lblNote)
		Me.Controls.Add(Me.lblHeader)
		Me.Controls.Add(Me.ButtonCancel)
		Me.Controls.Add(Me.ButtonOK)
		Me.Controls.Add(Me.txtComments)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Location = New System.Drawing.Point(4, 42)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(440, 364)
		Me.Name = "frmLddComments"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Design Comments"
		Me.ContextMenuStrip1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ButtonCancel As System.Windows.Forms.Button
	Friend WithEvents ButtonOK As System.Windows.Forms.Button
	Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents txtComments As System.Windows.Forms.RichTextBox
	Public WithEvents lblHeader As System.Windows.Forms.Label
	Friend WithEvents lblNote As System.Windows.Forms.Label
#End Region 
End Class
