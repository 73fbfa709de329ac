Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
	Inherits System.Windows.Forms.Form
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
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.rbBuiltIn = New System.Windows.Forms.RadioButton
        Me.rbWeb = New System.Windows.Forms.RadioButton
        Me.cbVersionCheckEna = New System.Windows.Forms.CheckBox
        Me.txtDays = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ButtonFont = New System.Windows.Forms.Button
        Me.Example_rtb = New System.Windows.Forms.RichTextBox
        Me.DomainUpDown1 = New System.Windows.Forms.DomainUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSpaces = New System.Windows.Forms.TextBox
        Me.lblNote = New System.Windows.Forms.Label
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.gbFont = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.gbFont.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(276, 414)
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
        Me.ButtonOK.Location = New System.Drawing.Point(147, 414)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(86, 23)
        Me.ButtonOK.TabIndex = 4
        Me.ButtonOK.TabStop = False
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'rbBuiltIn
        '
        Me.rbBuiltIn.AutoSize = True
        Me.rbBuiltIn.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBuiltIn.ForeColor = System.Drawing.Color.Black
        Me.rbBuiltIn.Location = New System.Drawing.Point(22, 22)
        Me.rbBuiltIn.Name = "rbBuiltIn"
        Me.rbBuiltIn.Size = New System.Drawing.Size(66, 20)
        Me.rbBuiltIn.TabIndex = 3
        Me.rbBuiltIn.Text = "Built-In"
        Me.ToolTip1.SetToolTip(Me.rbBuiltIn, "SSolver\bin\SupportFiles folder")
        Me.rbBuiltIn.UseVisualStyleBackColor = True
        '
        'rbWeb
        '
        Me.rbWeb.AutoSize = True
        Me.rbWeb.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbWeb.ForeColor = System.Drawing.Color.Black
        Me.rbWeb.Location = New System.Drawing.Point(117, 22)
        Me.rbWeb.Name = "rbWeb"
        Me.rbWeb.Size = New System.Drawing.Size(53, 20)
        Me.rbWeb.TabIndex = 4
        Me.rbWeb.Text = "Web"
        Me.ToolTip1.SetToolTip(Me.rbWeb, "https://www.product-help.example")
        Me.rbWeb.UseVisualStyleBackColor = True
        '
        'cbVersionCheckEna
        '
        Me.cbVersionCheckEna.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.cbVersionCheckEna.AutoSize = True
        Me.cbVersionCheckEna.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbVersionCheckEna.Location = New System.Drawing.Point(22, 26)
        Me.cbVersionCheckEna.Name = "cbVersionCheckEna"
        Me.cbVersionCheckEna.Size = New System.Drawing.Size(67, 20)
        Me.cbVersionCheckEna.TabIndex = 38
        Me.cbVersionCheckEna.TabStop = False
        Me.cbVersionCheckEna.Text = "Enable"
        Me.ToolTip1.SetToolTip(Me.cbVersionCheckEna, "Enable Version check")
        Me.cbVersionCheckEna.UseVisualStyleBackColor = True
        '
        'txtDays
        '
        Me.txtDays.BackColor = System.Drawing.Color.White
        Me.txtDays.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDays.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDays.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDays.ForeColor = System.Drawing.Color.Black
        Me.txtDays.HideSelection = False
        Me.txtDays.Location = New System.Drawing.Point(101, 25)
        Me.txtDays.MaxLength = 2
        Me.txtDays.Name = "txtDays"
        Me.txtDays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDays.Size = New System.Drawing.Size(40, 22)
        Me.txtDays.TabIndex = 39
        Me.txtDays.TabStop = False
        Me.txtDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtDays, "Number of days between Simple Solver Version checks")
        Me.txtDays.WordWrap = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(146, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 16)
        Me.Label6.TabIndex = 47
        Me.Label6.Tag = ""
        Me.Label6.Text = "Days"
        Me.ToolTip1.SetToolTip(Me.Label6, "Days between Simple Solver Version checks")
        '
        'ButtonFont
        '
        Me.ButtonFont.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonFont.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonFont.Location = New System.Drawing.Point(64, 60)
        Me.ButtonFont.Name = "ButtonFont"
        Me.ButtonFont.Size = New System.Drawing.Size(248, 23)
        Me.ButtonFont.TabIndex = 49
        Me.ButtonFont.Text = "Courier New"
        Me.ToolTip1.SetToolTip(Me.ButtonFont, "Courier New is the only font currently available")
        Me.ButtonFont.UseVisualStyleBackColor = True
        '
        'Example_rtb
        '
        Me.Example_rtb.AcceptsTab = True
        Me.Example_rtb.Location = New System.Drawing.Point(23, 99)
        Me.Example_rtb.Name = "Example_rtb"
        Me.Example_rtb.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.Example_rtb.Size = New System.Drawing.Size(290, 47)
        Me.Example_rtb.TabIndex = 47
        Me.Example_rtb.Text = ""
        Me.ToolTip1.SetToolTip(Me.Example_rtb, "View font and size")
        Me.Example_rtb.WordWrap = False
        '
        'DomainUpDown1
        '
        Me.DomainUpDown1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DomainUpDown1.Items.Add("32")
        Me.DomainUpDown1.Items.Add("31.5")
        Me.DomainUpDown1.Items.Add("31")
        Me.DomainUpDown1.Items.Add("30.5")
        Me.DomainUpDown1.Items.Add("30")
        Me.DomainUpDown1.Items.Add("29.5")
        Me.DomainUpDown1.Items.Add("29")
        Me.DomainUpDown1.Items.Add("28.5")
        Me.DomainUpDown1.Items.Add("28")
        Me.DomainUpDown1.Items.Add("27.5")
        Me.DomainUpDown1.Items.Add("27")
        Me.DomainUpDown1.Items.Add("26.5")
        Me.DomainUpDown1.Items.Add("26")
        Me.DomainUpDown1.Items.Add("25.5")
        Me.DomainUpDown1.Items.Add("25")
        Me.DomainUpDown1.Items.Add("24.5")
        Me.DomainUpDown1.Items.Add("24")
        Me.DomainUpDown1.Items.Add("23.5")
        Me.DomainUpDown1.Items.Add("23")
        Me.DomainUpDown1.Items.Add("22.5")
        Me.DomainUpDown1.Items.Add("22")
        Me.DomainUpDown1.Items.Add("21.5")
        Me.DomainUpDown1.Items.Add("21")
        Me.DomainUpDown1.Items.Add("20.5")
        Me.DomainUpDown1.Items.Add("20")
        Me.DomainUpDown1.Items.Add("19.5")
        Me.DomainUpDown1.Items.Add("19")
        Me.DomainUpDown1.Items.Add("18.5")
        Me.DomainUpDown1.Items.Add("18")
        Me.DomainUpDown1.Items.Add("17.5")
        Me.DomainUpDown1.Items.Add("17")
        Me.DomainUpDown1.Items.Add("16.5")
        Me.DomainUpDown1.Items.Add("16")
        Me.DomainUpDown1.Items.Add("15.5")
        Me.DomainUpDown1.Items.Add("15")
        Me.DomainUpDown1.Items.Add("14.5")
        Me.DomainUpDown1.Items.Add("14")
        Me.DomainUpDown1.Items.Add("13.5")
        Me.DomainUpDown1.Items.Add("13")
        Me.DomainUpDown1.Items.Add("12.5")
        Me.DomainUpDown1.Items.Add("12")
        Me.DomainUpDown1.Items.Add("11.5")
        Me.DomainUpDown1.Items.Add("11")
        Me.DomainUpDown1.Items.Add("10.5")
        Me.DomainUpDown1.Items.Add("10")
        Me.DomainUpDown1.Items.Add("9.5")
        Me.DomainUpDown1.Items.Add("9")
        Me.DomainUpDown1.Items.Add("8.5")
        Me.DomainUpDown1.Items.Add("8")
        Me.DomainUpDown1.Items.Add("7.5")
        Me.DomainUpDown1.Items.Add("7")
        Me.DomainUpDown1.Items.Add("6.5")
        Me.DomainUpDown1.Items.Add("6")
        Me.DomainUpDown1.Items.Add("5.5")
        Me.DomainUpDown1.Items.Add("5")
        Me.DomainUpDown1.Items.Add("4.5")
        Me.DomainUpDown1.Items.Add("4")
        Me.DomainUpDown1.Items.Add("3.5")
        Me.DomainUpDown1.Items.Add("3")
        Me.DomainUpDown1.Items.Add("2.5")
        Me.DomainUpDown1.Items.Add("2")
        Me.DomainUpDown1.Items.Add("1.5")
        Me.DomainUpDown1.Items.Add("1")
        Me.DomainUpDown1.Location = New System.Drawing.Point(110, 26)
        Me.DomainUpDown1.Name = "DomainUpDown1"
        Me.DomainUpDown1.ReadOnly = True
        Me.DomainUpDown1.Size = New System.Drawing.Size(56, 22)
        Me.DomainUpDown1.TabIndex = 47
        Me.DomainUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.DomainUpDown1, "Font size in points (1-32) - Default is 9.5")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(20, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 16)
        Me.Label2.TabIndex = 46
        Me.Label2.Tag = ""
        Me.Label2.Text = "Size (points)"
        Me.ToolTip1.SetToolTip(Me.Label2, "Font size in points (1-32) - Default is 9")
        '
        'txtSpaces
        '
        Me.txtSpaces.BackColor = System.Drawing.Color.White
        Me.txtSpaces.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSpaces.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpaces.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpaces.ForeColor = System.Drawing.Color.Black
        Me.txtSpaces.HideSelection = False
        Me.txtSpaces.Location = New System.Drawing.Point(85, 24)
        Me.txtSpaces.MaxLength = 2
        Me.txtSpaces.Name = "txtSpaces"
        Me.txtSpaces.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpaces.Size = New System.Drawing.Size(40, 22)
        Me.txtSpaces.TabIndex = 1
        Me.txtSpaces.TabStop = False
        Me.txtSpaces.Text = "3"
        Me.txtSpaces.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtSpaces, "Spaces to insert for each Tab")
        Me.txtSpaces.WordWrap = False
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblNote.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.Black
        Me.lblNote.Location = New System.Drawing.Point(19, 26)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(56, 16)
        Me.lblNote.TabIndex = 46
        Me.lblNote.Tag = ""
        Me.lblNote.Text = "Tab size"
        Me.ToolTip1.SetToolTip(Me.lblNote, "Tab key will generate spaces instead of the Tab character")
        '
        'FontDialog1
        '
        Me.FontDialog1.AllowSimulations = False
        Me.FontDialog1.AllowVectorFonts = False
        Me.FontDialog1.AllowVerticalFonts = False
        Me.FontDialog1.FixedPitchOnly = True
        Me.FontDialog1.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FontDialog1.ShowEffects = False
        Me.FontDialog1.ShowHelp = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbWeb)
        Me.GroupBox4.Controls.Add(Me.rbBuiltIn)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        Me.GroupBox4.Location = New System.Drawing.Point(26, 263)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(200, 58)
        Me.GroupBox4.TabIndex = 54
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "  Help file source "
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label6)
        Me.GroupBox7.Controls.Add(Me.txtDays)
        Me.GroupBox7.Controls.Add(Me.cbVersionCheckEna)
        Me.GroupBox7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.Color.Black
        Me.GroupBox7.Location = New System.Drawing.Point(26, 331)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(200, 58)
        Me.GroupBox7.TabIndex = 55
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = " SSolver Version check "
        '
        'gbFont
        '
        Me.gbFont.Controls.Add(Me.Label3)
        Me.gbFont.Controls.Add(Me.ButtonFont)
        Me.gbFont.Controls.Add(Me.Example_rtb)
        Me.gbFont.Controls.Add(Me.DomainUpDown1)
        Me.gbFont.Controls.Add(Me.Label2)
        Me.gbFont.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFont.ForeColor = System.Drawing.Color.Black
        Me.gbFont.Location = New System.Drawing.Point(26, 19)
        Me.gbFont.Name = "gbFont"
        Me.gbFont.Size = New System.Drawing.Size(338, 162)
        Me.gbFont.TabIndex = 56
        Me.gbFont.TabStop = False
        Me.gbFont.Text = "  Font "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(20, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 16)
        Me.Label3.TabIndex = 50
        Me.Label3.Tag = ""
        Me.Label3.Text = "Font"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtSpaces)
        Me.GroupBox1.Controls.Add(Me.lblNote)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(26, 195)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 58)
        Me.GroupBox1.TabIndex = 57
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "  Indentation "
        '
        'frmOptions
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(394, 452)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbFont)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 42)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Options"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.gbFont.ResumeLayout(False)
        Me.gbFont.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbWeb As System.Windows.Forms.RadioButton
    Friend WithEvents rbBuiltIn As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
	Friend WithEvents Label6 As Label
    Public WithEvents txtDays As TextBox
	Friend WithEvents cbVersionCheckEna As CheckBox
	Friend WithEvents gbFont As System.Windows.Forms.GroupBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents ButtonFont As System.Windows.Forms.Button
	Friend WithEvents Example_rtb As System.Windows.Forms.RichTextBox
	Friend WithEvents DomainUpDown1 As System.Windows.Forms.DomainUpDown
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents txtSpaces As TextBox
	Friend WithEvents lblNote As Label
#End Region
End Class
