<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLDDSimWindow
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents mnuPrintInput As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPrintOutput As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuZoomIncrease As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuZoomDecrease As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents View As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSimHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents seperator As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents txtResult As System.Windows.Forms.RichTextBox
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Public WithEvents lblOutputOptions As System.Windows.Forms.Label
    Public WithEvents lblOutput As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLDDSimWindow))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cbFormatOnly = New System.Windows.Forms.CheckBox
        Me.optWave4 = New System.Windows.Forms.RadioButton
        Me.optWave3 = New System.Windows.Forms.RadioButton
        Me.optWave2 = New System.Windows.Forms.RadioButton
        Me.optWave1 = New System.Windows.Forms.RadioButton
        Me.optWave0 = New System.Windows.Forms.RadioButton
        Me.cbBooleanEqn = New System.Windows.Forms.CheckBox
        Me.cbFormatC = New System.Windows.Forms.CheckBox
        Me.cbLogicCircuit = New System.Windows.Forms.CheckBox
        Me.optSW = New System.Windows.Forms.RadioButton
        Me.optHW = New System.Windows.Forms.RadioButton
        Me.cbNetlist = New System.Windows.Forms.CheckBox
        Me.lblWaveform = New System.Windows.Forms.Label
        Me.lblOptions = New System.Windows.Forms.Label
        Me.cbComments = New System.Windows.Forms.CheckBox
        Me.cbExpandHex = New System.Windows.Forms.CheckBox
        Me.lblZoom100 = New System.Windows.Forms.Label
        Me.lblZoomOut = New System.Windows.Forms.Label
        Me.lblZoomIn = New System.Windows.Forms.Label
        Me.lblDecimal = New System.Windows.Forms.Label
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.lblSearchCount = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.File = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSaveOutput = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.View = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomIncrease = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomDecrease = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomNormal = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSimHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPartData = New System.Windows.Forms.ToolStripMenuItem
        Me.seperator = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSupport = New System.Windows.Forms.ToolStripMenuItem
        Me.txtResult = New System.Windows.Forms.RichTextBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog
        Me.lblOutputOptions = New System.Windows.Forms.Label
        Me.lblOutput = New System.Windows.Forms.Label
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.gbTiming = New System.Windows.Forms.GroupBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.PageSetupToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PrintPreviewToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.PrintToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.StatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblProbe = New System.Windows.Forms.Label
        Me.MainMenu1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.gbTiming.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbFormatOnly
        '
        Me.cbFormatOnly.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.cbFormatOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbFormatOnly.AutoSize = True
        Me.cbFormatOnly.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFormatOnly.Location = New System.Drawing.Point(662, 306)
        Me.cbFormatOnly.Name = "cbFormatOnly"
        Me.cbFormatOnly.Size = New System.Drawing.Size(98, 19)
        Me.cbFormatOnly.TabIndex = 35
        Me.cbFormatOnly.TabStop = False
        Me.cbFormatOnly.Text = "Input Signals"
        Me.ToolTip1.SetToolTip(Me.cbFormatOnly, "View Input Signals without circuit simulation")
        Me.cbFormatOnly.UseVisualStyleBackColor = True
        '
        'optWave4
        '
        Me.optWave4.AutoSize = True
        Me.optWave4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWave4.Location = New System.Drawing.Point(13, 102)
        Me.optWave4.Name = "optWave4"
        Me.optWave4.Size = New System.Drawing.Size(83, 19)
        Me.optWave4.TabIndex = 45
        Me.optWave4.Text = "Input Spec"
        Me.ToolTip1.SetToolTip(Me.optWave4, "Graphic unless WaveForm_0..3 in Input Spec OPTIONS")
        Me.optWave4.UseVisualStyleBackColor = True
        '
        'optWave3
        '
        Me.optWave3.AutoSize = True
        Me.optWave3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWave3.Location = New System.Drawing.Point(13, 82)
        Me.optWave3.Name = "optWave3"
        Me.optWave3.Size = New System.Drawing.Size(68, 19)
        Me.optWave3.TabIndex = 44
        Me.optWave3.Text = "Graphic"
        Me.ToolTip1.SetToolTip(Me.optWave3, "Graphical 0 1 x format")
        Me.optWave3.UseVisualStyleBackColor = True
        '
        'optWave2
        '
        Me.optWave2.AutoSize = True
        Me.optWave2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWave2.Location = New System.Drawing.Point(13, 62)
        Me.optWave2.Name = "optWave2"
        Me.optWave2.Size = New System.Drawing.Size(44, 19)
        Me.optWave2.TabIndex = 43
        Me.optWave2.Text = "_=x"
        Me.ToolTip1.SetToolTip(Me.optWave2, " Semi-graphical 0 1 x format")
        Me.optWave2.UseVisualStyleBackColor = True
        '
        'optWave1
        '
        Me.optWave1.AutoSize = True
        Me.optWave1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWave1.Location = New System.Drawing.Point(13, 42)
        Me.optWave1.Name = "optWave1"
        Me.optWave1.Size = New System.Drawing.Size(44, 19)
        Me.optWave1.TabIndex = 42
        Me.optWave1.Text = "01x"
        Me.ToolTip1.SetToolTip(Me.optWave1, "0 1 x(don't care) format")
        Me.optWave1.UseVisualStyleBackColor = True
        '
        'optWave0
        '
        Me.optWave0.AutoSize = True
        Me.optWave0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWave0.Location = New System.Drawing.Point(13, 22)
        Me.optWave0.Name = "optWave0"
        Me.optWave0.Size = New System.Drawing.Size(40, 19)
        Me.optWave0.TabIndex = 41
        Me.optWave0.Text = "Off"
        Me.ToolTip1.SetToolTip(Me.optWave0, "Inhibit Timing waveforms")
        Me.optWave0.UseVisualStyleBackColor = True
        '
        'cbBooleanEqn
        '
        Me.cbBooleanEqn.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.cbBooleanEqn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbBooleanEqn.AutoSize = True
        Me.cbBooleanEqn.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbBooleanEqn.Location = New System.Drawing.Point(662, 346)
        Me.cbBooleanEqn.Name = "cbBooleanEqn"
        Me.cbBooleanEqn.Size = New System.Drawing.Size(97, 19)
        Me.cbBooleanEqn.TabIndex = 46
        Me.cbBooleanEqn.TabStop = False
        Me.cbBooleanEqn.Text = "Boolean Eqn"
        Me.ToolTip1.SetToolTip(Me.cbBooleanEqn, "Show Boolean Equation if one output and no MSI parts")
        Me.cbBooleanEqn.UseVisualStyleBackColor = True
        '
        'cbFormatC
        '
        Me.cbFormatC.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.cbFormatC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbFormatC.AutoSize = True
        Me.cbFormatC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFormatC.Location = New System.Drawing.Point(682, 366)
        Me.cbFormatC.Name = "cbFormatC"
        Me.cbFormatC.Size = New System.Drawing.Size(63, 19)
        Me.cbFormatC.TabIndex = 47
        Me.cbFormatC.TabStop = False
        Me.cbFormatC.Text = "!  &&&&  ||"
        Me.ToolTip1.SetToolTip(Me.cbFormatC, "C/C++ Format for Not, And, Or")
        Me.cbFormatC.UseVisualStyleBackColor = True
        '
        'cbLogicCircuit
        '
        Me.cbLogicCircuit.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.cbLogicCircuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbLogicCircuit.AutoSize = True
        Me.cbLogicCircuit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLogicCircuit.Location = New System.Drawing.Point(662, 406)
        Me.cbLogicCircuit.Name = "cbLogicCircuit"
        Me.cbLogicCircuit.Size = New System.Drawing.Size(94, 19)
        Me.cbLogicCircuit.TabIndex = 48
        Me.cbLogicCircuit.TabStop = False
        Me.cbLogicCircuit.Text = "Logic Circuit"
        Me.ToolTip1.SetToolTip(Me.cbLogicCircuit, "Show Logic Circuit")
        Me.cbLogicCircuit.UseVisualStyleBackColor = True
        '
        'optSW
        '
        Me.optSW.AutoSize = True
        Me.optSW.Location = New System.Drawing.Point(20, 37)
        Me.optSW.Name = "optSW"
        Me.optSW.Size = New System.Drawing.Size(76, 20)
        Me.optSW.TabIndex = 50
        Me.optSW.Text = "Software"
        Me.ToolTip1.SetToolTip(Me.optSW, "Functional Simulation")
        Me.optSW.UseVisualStyleBackColor = True
        '
        'optHW
        '
        Me.optHW.AutoSize = True
        Me.optHW.Location = New System.Drawing.Point(20, 14)
        Me.optHW.Name = "optHW"
        Me.optHW.Size = New System.Drawing.Size(80, 20)
        Me.optHW.TabIndex = 50
        Me.optHW.Text = "Hardware"
        Me.ToolTip1.SetToolTip(Me.optHW, "Functional Simulation plus Timing checks & Glitch detection")
        Me.optHW.UseVisualStyleBackColor = True
        '
        'cbNetlist
        '
        Me.cbNetlist.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.cbNetlist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbNetlist.AutoSize = True
        Me.cbNetlist.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbNetlist.Location = New System.Drawing.Point(662, 386)
        Me.cbNetlist.Name = "cbNetlist"
        Me.cbNetlist.Size = New System.Drawing.Size(61, 19)
        Me.cbNetlist.TabIndex = 60
        Me.cbNetlist.TabStop = False
        Me.cbNetlist.Text = "Netlist"
        Me.ToolTip1.SetToolTip(Me.cbNetlist, "Show Parts & Netlist")
        Me.cbNetlist.UseVisualStyleBackColor = True
        '
        'lblWaveform
        '
        Me.lblWaveform.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWaveform.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblWaveform.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWaveform.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblWaveform.Location = New System.Drawing.Point(660, 243)
        Me.lblWaveform.Name = "lblWaveform"
        Me.lblWaveform.Size = New System.Drawing.Size(90, 22)
        Me.lblWaveform.TabIndex = 73
        Me.lblWaveform.Text = "Waveforms"
        Me.lblWaveform.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblWaveform, "Edit Waveforms")
        '
        'lblOptions
        '
        Me.lblOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOptions.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblOptions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOptions.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOptions.Location = New System.Drawing.Point(660, 205)
        Me.lblOptions.Name = "lblOptions"
        Me.lblOptions.Size = New System.Drawing.Size(90, 22)
        Me.lblOptions.TabIndex = 74
        Me.lblOptions.Text = "Options"
        Me.lblOptions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblOptions, "Edit Simulation Options")
        '
        'cbComments
        '
        Me.cbComments.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.cbComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbComments.AutoSize = True
        Me.cbComments.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbComments.Location = New System.Drawing.Point(662, 326)
        Me.cbComments.Name = "cbComments"
        Me.cbComments.Size = New System.Drawing.Size(88, 19)
        Me.cbComments.TabIndex = 76
        Me.cbComments.TabStop = False
        Me.cbComments.Text = "Comments"
        Me.ToolTip1.SetToolTip(Me.cbComments, "Show Design Comments")
        Me.cbComments.UseVisualStyleBackColor = True
        '
        'cbExpandHex
        '
        Me.cbExpandHex.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.cbExpandHex.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbExpandHex.AutoSize = True
        Me.cbExpandHex.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbExpandHex.Location = New System.Drawing.Point(12, 128)
        Me.cbExpandHex.Name = "cbExpandHex"
        Me.cbExpandHex.Size = New System.Drawing.Size(91, 19)
        Me.cbExpandHex.TabIndex = 77
        Me.cbExpandHex.TabStop = False
        Me.cbExpandHex.Text = "Expand Hex"
        Me.ToolTip1.SetToolTip(Me.cbExpandHex, "Expand Hexadecimal Name Groups & waveforms")
        Me.cbExpandHex.UseVisualStyleBackColor = True
        '
        'lblZoom100
        '
        Me.lblZoom100.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblZoom100.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblZoom100.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZoom100.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblZoom100.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZoom100.Location = New System.Drawing.Point(687, 426)
        Me.lblZoom100.Name = "lblZoom100"
        Me.lblZoom100.Size = New System.Drawing.Size(40, 20)
        Me.lblZoom100.TabIndex = 79
        Me.lblZoom100.Text = "100%"
        Me.lblZoom100.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblZoom100, "Zoom Level")
        '
        'lblZoomOut
        '
        Me.lblZoomOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblZoomOut.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblZoomOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZoomOut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblZoomOut.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZoomOut.Location = New System.Drawing.Point(729, 426)
        Me.lblZoomOut.Name = "lblZoomOut"
        Me.lblZoomOut.Size = New System.Drawing.Size(20, 20)
        Me.lblZoomOut.TabIndex = 78
        Me.lblZoomOut.Text = "-"
        Me.lblZoomOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblZoomOut, "Zoom Out")
        '
        'lblZoomIn
        '
        Me.lblZoomIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblZoomIn.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblZoomIn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZoomIn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblZoomIn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZoomIn.Location = New System.Drawing.Point(665, 426)
        Me.lblZoomIn.Name = "lblZoomIn"
        Me.lblZoomIn.Size = New System.Drawing.Size(20, 20)
        Me.lblZoomIn.TabIndex = 77
        Me.lblZoomIn.Text = "+"
        Me.lblZoomIn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblZoomIn, "Zoom In")
        '
        'lblDecimal
        '
        Me.lblDecimal.AutoSize = True
        Me.lblDecimal.BackColor = System.Drawing.Color.Lime
        Me.lblDecimal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDecimal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDecimal.Location = New System.Drawing.Point(302, 60)
        Me.lblDecimal.MinimumSize = New System.Drawing.Size(80, 22)
        Me.lblDecimal.Name = "lblDecimal"
        Me.lblDecimal.Size = New System.Drawing.Size(106, 22)
        Me.lblDecimal.TabIndex = 85
        Me.lblDecimal.Text = " Signal name ..."
        Me.lblDecimal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDecimal, "Click on Waveform for Signal name & state/decimal value")
        Me.lblDecimal.Visible = False
        '
        'txtSearch
        '
        Me.txtSearch.AcceptsReturn = True
        Me.txtSearch.AcceptsTab = True
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BackColor = System.Drawing.Color.AliceBlue
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSearch.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.ForeColor = System.Drawing.Color.Black
        Me.txtSearch.HideSelection = False
        Me.txtSearch.Location = New System.Drawing.Point(475, 60)
        Me.txtSearch.Multiline = True
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearch.Size = New System.Drawing.Size(100, 22)
        Me.txtSearch.TabIndex = 87
        Me.txtSearch.TabStop = False
        Me.txtSearch.Text = "Search"
        Me.ToolTip1.SetToolTip(Me.txtSearch, "Search the Output Window")
        Me.txtSearch.WordWrap = False
        '
        'lblSearchCount
        '
        Me.lblSearchCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSearchCount.BackColor = System.Drawing.Color.AliceBlue
        Me.lblSearchCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSearchCount.Location = New System.Drawing.Point(574, 60)
        Me.lblSearchCount.Name = "lblSearchCount"
        Me.lblSearchCount.Size = New System.Drawing.Size(46, 22)
        Me.lblSearchCount.TabIndex = 89
        Me.lblSearchCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblSearchCount, "Search Count - Limited to 100 per search")
        '
        'MainMenu1
        '
        Me.MainMenu1.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.File, Me.mnuEdit, Me.View, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.ShowItemToolTips = True
        Me.MainMenu1.Size = New System.Drawing.Size(784, 24)
        Me.MainMenu1.TabIndex = 19
        '
        'File
        '
        Me.File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSaveOutput})
        Me.File.Name = "File"
        Me.File.Size = New System.Drawing.Size(37, 20)
        Me.File.Text = "&File"
        '
        'mnuSaveOutput
        '
        Me.mnuSaveOutput.Name = "mnuSaveOutput"
        Me.mnuSaveOutput.Size = New System.Drawing.Size(257, 22)
        Me.mnuSaveOutput.Text = "Save Output - use *.rtf for graphics"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopy, Me.mnuSelectAll})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopy.Size = New System.Drawing.Size(164, 22)
        Me.mnuCopy.Text = "&Copy"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuSelectAll.Size = New System.Drawing.Size(164, 22)
        Me.mnuSelectAll.Text = "&Select All"
        '
        'View
        '
        Me.View.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuZoomIncrease, Me.mnuZoomDecrease, Me.mnuZoomNormal})
        Me.View.Name = "View"
        Me.View.Size = New System.Drawing.Size(51, 20)
        Me.View.Text = "&Zoom"
        '
        'mnuZoomIncrease
        '
        Me.mnuZoomIncrease.Name = "mnuZoomIncrease"
        Me.mnuZoomIncrease.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mnuZoomIncrease.Size = New System.Drawing.Size(177, 22)
        Me.mnuZoomIncrease.Text = "Zoom &In"
        '
        'mnuZoomDecrease
        '
        Me.mnuZoomDecrease.Name = "mnuZoomDecrease"
        Me.mnuZoomDecrease.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuZoomDecrease.Size = New System.Drawing.Size(177, 22)
        Me.mnuZoomDecrease.Text = "Zoom &Out"
        '
        'mnuZoomNormal
        '
        Me.mnuZoomNormal.Name = "mnuZoomNormal"
        Me.mnuZoomNormal.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D0), System.Windows.Forms.Keys)
        Me.mnuZoomNormal.Size = New System.Drawing.Size(177, 22)
        Me.mnuZoomNormal.Text = "Zoom 100%"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSimHelp, Me.mnuPartData, Me.seperator, Me.mnuSupport})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuSimHelp
        '
        Me.mnuSimHelp.Name = "mnuSimHelp"
        Me.mnuSimHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuSimHelp.Size = New System.Drawing.Size(197, 22)
        Me.mnuSimHelp.Text = "LDD Simulator Hel&p"
        '
        'mnuPartData
        '
        Me.mnuPartData.Name = "mnuPartData"
        Me.mnuPartData.Size = New System.Drawing.Size(197, 22)
        Me.mnuPartData.Text = "&Logic Parts Data"
        '
        'seperator
        '
        Me.seperator.Name = "seperator"
        Me.seperator.Size = New System.Drawing.Size(194, 6)
        '
        'mnuSupport
        '
        Me.mnuSupport.Name = "mnuSupport"
        Me.mnuSupport.Size = New System.Drawing.Size(197, 22)
        Me.mnuSupport.Text = "Technical &Support"
        Me.mnuSupport.ToolTipText = "Report problems or bugs, or suggest ideas for improvements"
        '
        'txtResult
        '
        Me.txtResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResult.BackColor = System.Drawing.Color.White
        Me.txtResult.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtResult.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResult.HideSelection = False
        Me.txtResult.Location = New System.Drawing.Point(14, 89)
        Me.txtResult.Name = "txtResult"
        Me.txtResult.ReadOnly = True
        Me.txtResult.Size = New System.Drawing.Size(616, 568)
        Me.txtResult.TabIndex = 8
        Me.txtResult.TabStop = False
        Me.txtResult.Text = ""
        Me.txtResult.WordWrap = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem, Me.SelectAllToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(123, 48)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'lblOutputOptions
        '
        Me.lblOutputOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOutputOptions.BackColor = System.Drawing.Color.White
        Me.lblOutputOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutputOptions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutputOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutputOptions.Location = New System.Drawing.Point(642, 282)
        Me.lblOutputOptions.Name = "lblOutputOptions"
        Me.lblOutputOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutputOptions.Size = New System.Drawing.Size(126, 23)
        Me.lblOutputOptions.TabIndex = 10
        Me.lblOutputOptions.Text = "Output Options"
        Me.lblOutputOptions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOutput
        '
        Me.lblOutput.BackColor = System.Drawing.Color.White
        Me.lblOutput.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutput.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutput.Location = New System.Drawing.Point(12, 67)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutput.Size = New System.Drawing.Size(161, 17)
        Me.lblOutput.TabIndex = 3
        Me.lblOutput.Text = "Output Circuits / Timing"
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        Me.PrintDialog1.UseEXDialog = True
        '
        'gbTiming
        '
        Me.gbTiming.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbTiming.Controls.Add(Me.optWave4)
        Me.gbTiming.Controls.Add(Me.cbExpandHex)
        Me.gbTiming.Controls.Add(Me.optWave3)
        Me.gbTiming.Controls.Add(Me.optWave2)
        Me.gbTiming.Controls.Add(Me.optWave1)
        Me.gbTiming.Controls.Add(Me.optWave0)
        Me.gbTiming.ForeColor = System.Drawing.Color.Black
        Me.gbTiming.Location = New System.Drawing.Point(650, 461)
        Me.gbTiming.Name = "gbTiming"
        Me.gbTiming.Size = New System.Drawing.Size(110, 158)
        Me.gbTiming.TabIndex = 44
        Me.gbTiming.TabStop = False
        Me.gbTiming.Text = "Timing Format"
        '
        'Timer1
        '
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.AliceBlue
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripButton, Me.toolStripSeparator, Me.PageSetupToolStripButton, Me.PrintPreviewToolStripButton2, Me.PrintToolStripButton2, Me.toolStripSeparator3, Me.HelpToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip1.TabIndex = 49
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'CopyToolStripButton
        '
        Me.CopyToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CopyToolStripButton.Image = CType(resources.GetObject("CopyToolStripButton.Image"), System.Drawing.Image)
        Me.CopyToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripButton.Name = "CopyToolStripButton"
        Me.CopyToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CopyToolStripButton.Text = "&Copy"
        Me.CopyToolStripButton.ToolTipText = "Copy   Ctrl+C"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'PageSetupToolStripButton
        '
        Me.PageSetupToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PageSetupToolStripButton.Image = CType(resources.GetObject("PageSetupToolStripButton.Image"), System.Drawing.Image)
        Me.PageSetupToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PageSetupToolStripButton.Name = "PageSetupToolStripButton"
        Me.PageSetupToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PageSetupToolStripButton.ToolTipText = "Page Setup"
        '
        'PrintPreviewToolStripButton2
        '
        Me.PrintPreviewToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewToolStripButton2.Image = CType(resources.GetObject("PrintPreviewToolStripButton2.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreviewToolStripButton2.Name = "PrintPreviewToolStripButton2"
        Me.PrintPreviewToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreviewToolStripButton2.ToolTipText = "Print  Preview"
        '
        'PrintToolStripButton2
        '
        Me.PrintToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton2.Image = CType(resources.GetObject("PrintToolStripButton2.Image"), System.Drawing.Image)
        Me.PrintToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripButton2.Name = "PrintToolStripButton2"
        Me.PrintToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.PrintToolStripButton2.Text = "&Print"
        Me.PrintToolStripButton2.ToolTipText = "Print Output"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.HelpToolStripButton.Text = "He&lp"
        Me.HelpToolStripButton.ToolTipText = "Help   F1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.optSW)
        Me.GroupBox1.Controls.Add(Me.optHW)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.GroupBox1.Location = New System.Drawing.Point(646, 54)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(119, 64)
        Me.GroupBox1.TabIndex = 50
        Me.GroupBox1.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel3, Me.StatusLabel4, Me.StatusLabel2, Me.StatusLabel6})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 669)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.ShowItemToolTips = True
        Me.StatusStrip1.Size = New System.Drawing.Size(784, 22)
        Me.StatusStrip1.TabIndex = 51
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabel3
        '
        Me.StatusLabel3.Name = "StatusLabel3"
        Me.StatusLabel3.Size = New System.Drawing.Size(65, 17)
        Me.StatusLabel3.Text = "Ln 1   Col 1"
        '
        'StatusLabel4
        '
        Me.StatusLabel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.StatusLabel4.Name = "StatusLabel4"
        Me.StatusLabel4.Size = New System.Drawing.Size(16, 17)
        Me.StatusLabel4.Text = "   "
        '
        'StatusLabel2
        '
        Me.StatusLabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.StatusLabel2.Name = "StatusLabel2"
        Me.StatusLabel2.Size = New System.Drawing.Size(94, 17)
        Me.StatusLabel2.Text = "                             "
        '
        'StatusLabel6
        '
        Me.StatusLabel6.Name = "StatusLabel6"
        Me.StatusLabel6.Size = New System.Drawing.Size(20, 17)
        Me.StatusLabel6.Text = "tic"
        Me.StatusLabel6.ToolTipText = "bit number of of the Timing waveform"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.Location = New System.Drawing.Point(661, 134)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 52)
        Me.Label3.TabIndex = 70
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(589, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(191, 18)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "Logic Design Draw - Simulation"
        '
        'lblProbe
        '
        Me.lblProbe.BackColor = System.Drawing.Color.White
        Me.lblProbe.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProbe.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProbe.Location = New System.Drawing.Point(249, 56)
        Me.lblProbe.Name = "lblProbe"
        Me.lblProbe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProbe.Size = New System.Drawing.Size(54, 30)
        Me.lblProbe.TabIndex = 86
        Me.lblProbe.Text = "SIGNAL PROBE"
        Me.lblProbe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmLDDSimWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(784, 691)
        Me.Controls.Add(Me.lblSearchCount)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.lblDecimal)
        Me.Controls.Add(Me.lblProbe)
        Me.Controls.Add(Me.cbComments)
        Me.Controls.Add(Me.lblWaveform)
        Me.Controls.Add(Me.lblZoomOut)
        Me.Controls.Add(Me.lblZoom100)
        Me.Controls.Add(Me.lblOptions)
        Me.Controls.Add(Me.lblZoomIn)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbNetlist)
        Me.Controls.Add(Me.gbTiming)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cbLogicCircuit)
        Me.Controls.Add(Me.cbFormatC)
        Me.Controls.Add(Me.cbBooleanEqn)
        Me.Controls.Add(Me.cbFormatOnly)
        Me.Controls.Add(Me.lblOutputOptions)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.txtResult)
        Me.Controls.Add(Me.lblOutput)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 42)
        Me.MinimumSize = New System.Drawing.Size(400, 400)
        Me.Name = "frmLDDSimWindow"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.gbTiming.ResumeLayout(False)
        Me.gbTiming.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbFormatOnly As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents mnuPageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbTiming As System.Windows.Forms.GroupBox
    Friend WithEvents optWave4 As System.Windows.Forms.RadioButton
    Friend WithEvents optWave3 As System.Windows.Forms.RadioButton
    Friend WithEvents optWave2 As System.Windows.Forms.RadioButton
    Friend WithEvents optWave1 As System.Windows.Forms.RadioButton
    Friend WithEvents optWave0 As System.Windows.Forms.RadioButton
    Friend WithEvents cbBooleanEqn As System.Windows.Forms.CheckBox
    Friend WithEvents cbFormatC As System.Windows.Forms.CheckBox
    Friend WithEvents cbLogicCircuit As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents PageSetupToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintPreviewToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuSupport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optSW As System.Windows.Forms.RadioButton
    Friend WithEvents optHW As System.Windows.Forms.RadioButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuZoomNormal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbNetlist As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblWaveform As System.Windows.Forms.Label
    Friend WithEvents lblOptions As System.Windows.Forms.Label
    Friend WithEvents mnuPartData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbComments As System.Windows.Forms.CheckBox
    Friend WithEvents cbExpandHex As System.Windows.Forms.CheckBox
    Friend WithEvents lblZoomOut As System.Windows.Forms.Label
    Friend WithEvents lblZoomIn As System.Windows.Forms.Label
    Friend WithEvents lblZoom100 As System.Windows.Forms.Label
    Friend WithEvents lblDecimal As System.Windows.Forms.Label
    Public WithEvents lblProbe As System.Windows.Forms.Label
    Friend WithEvents File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveOutput As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents lblSearchCount As System.Windows.Forms.Label
#End Region
End Class
