Partial Class frmSynWindow
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSynWindow))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblSplit = New System.Windows.Forms.Label()
        Me.cbFormatOnly = New System.Windows.Forms.CheckBox()
        Me.optWave4 = New System.Windows.Forms.RadioButton()
        Me.optWave3 = New System.Windows.Forms.RadioButton()
        Me.optWave2 = New System.Windows.Forms.RadioButton()
        Me.optWave1 = New System.Windows.Forms.RadioButton()
        Me.optWave0 = New System.Windows.Forms.RadioButton()
        Me.cbBooleanEqn = New System.Windows.Forms.CheckBox()
        Me.cbFormatC = New System.Windows.Forms.CheckBox()
        Me.cbLogicCircuit = New System.Windows.Forms.CheckBox()
        Me.cbNetlist = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LogicGatesLabel = New System.Windows.Forms.Label()
        Me.optSW = New System.Windows.Forms.RadioButton()
        Me.optHW = New System.Windows.Forms.RadioButton()
        Me.lblNewVersion = New System.Windows.Forms.LinkLabel()
        Me.cbExpandHex = New System.Windows.Forms.CheckBox()
        Me.lblDecimal = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.lblSearchCount = New System.Windows.Forms.Label()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.File = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveInput = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPageSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrintInput = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrintOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRecent1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecent9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.View = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomIncrease = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomDecrease = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuZoomNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSynHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPartData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMetastability = New System.Windows.Forms.ToolStripMenuItem()
        Me.seperator = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOverview = New System.Windows.Forms.ToolStripMenuItem()
        Me.separator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCredits = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAboutSS = New System.Windows.Forms.ToolStripMenuItem()
        Me.Example_hdr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuComb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSync = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAsync = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuS_A = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtResult = New System.Windows.Forms.RichTextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog()
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog()
        Me.txtEquation = New System.Windows.Forms.RichTextBox()
        Me.lblOutputOptions = New System.Windows.Forms.Label()
        Me.lblOutput = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.cmdDoIt = New System.Windows.Forms.Button()
        Me.lblMoveFence = New System.Windows.Forms.Label()
        Me.gbTiming = New System.Windows.Forms.GroupBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PasteToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.UnDoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ReDoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PageSetupToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.PrintToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusBar_Insert = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblProbe = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MainMenu1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.gbTiming.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSplit
        '
        Me.lblSplit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSplit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSplit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSplit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSplit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSplit.Location = New System.Drawing.Point(629, 368)
        Me.lblSplit.Name = "lblSplit"
        Me.lblSplit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSplit.Size = New System.Drawing.Size(12, 4)
        Me.lblSplit.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.lblSplit, "Click & drag to move Input/Output border")
        '
        'cbFormatOnly
        '
        Me.cbFormatOnly.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.cbFormatOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbFormatOnly.AutoSize = True
        Me.cbFormatOnly.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFormatOnly.Location = New System.Drawing.Point(662, 329)
        Me.cbFormatOnly.Name = "cbFormatOnly"
        Me.cbFormatOnly.Size = New System.Drawing.Size(98, 19)
        Me.cbFormatOnly.TabIndex = 35
        Me.cbFormatOnly.TabStop = False
        Me.cbFormatOnly.Text = "Input Signals"
        Me.ToolTip1.SetToolTip(Me.cbFormatOnly, "View Input signals without circuit design")
        Me.cbFormatOnly.UseVisualStyleBackColor = True
        '
        'optWave4
        '
        Me.optWave4.AutoSize = True
        Me.optWave4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWave4.Location = New System.Drawing.Point(12, 102)
        Me.optWave4.Name = "optWave4"
        Me.optWave4.Size = New System.Drawing.Size(83, 19)
        Me.optWave4.TabIndex = 55
        Me.optWave4.Text = "Input Spec"
        Me.ToolTip1.SetToolTip(Me.optWave4, "Graphic unless WaveForm_0..3 in Input Spec OPTIONS")
        Me.optWave4.UseVisualStyleBackColor = True
        '
        'optWave3
        '
        Me.optWave3.AutoSize = True
        Me.optWave3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWave3.Location = New System.Drawing.Point(12, 82)
        Me.optWave3.Name = "optWave3"
        Me.optWave3.Size = New System.Drawing.Size(68, 19)
        Me.optWave3.TabIndex = 54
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
        Me.optWave2.TabIndex = 53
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
        Me.optWave1.TabIndex = 52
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
        Me.optWave0.TabIndex = 51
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
        Me.cbBooleanEqn.Location = New System.Drawing.Point(662, 349)
        Me.cbBooleanEqn.Name = "cbBooleanEqn"
        Me.cbBooleanEqn.Size = New System.Drawing.Size(97, 19)
        Me.cbBooleanEqn.TabIndex = 45
        Me.cbBooleanEqn.TabStop = False
        Me.cbBooleanEqn.Text = "Boolean Eqn"
        Me.ToolTip1.SetToolTip(Me.cbBooleanEqn, "Show Boolean Equation")
        Me.cbBooleanEqn.UseVisualStyleBackColor = True
        '
        'cbFormatC
        '
        Me.cbFormatC.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.cbFormatC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbFormatC.AutoSize = True
        Me.cbFormatC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFormatC.Location = New System.Drawing.Point(682, 369)
        Me.cbFormatC.Name = "cbFormatC"
        Me.cbFormatC.Size = New System.Drawing.Size(63, 19)
        Me.cbFormatC.TabIndex = 46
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
        Me.cbLogicCircuit.Location = New System.Drawing.Point(662, 409)
        Me.cbLogicCircuit.Name = "cbLogicCircuit"
        Me.cbLogicCircuit.Size = New System.Drawing.Size(94, 19)
        Me.cbLogicCircuit.TabIndex = 47
        Me.cbLogicCircuit.TabStop = False
        Me.cbLogicCircuit.Text = "Logic Circuit"
        Me.ToolTip1.SetToolTip(Me.cbLogicCircuit, "Show Logic Circuit")
        Me.cbLogicCircuit.UseVisualStyleBackColor = True
        '
        'cbNetlist
        '
        Me.cbNetlist.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.cbNetlist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbNetlist.AutoSize = True
        Me.cbNetlist.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbNetlist.Location = New System.Drawing.Point(662, 389)
        Me.cbNetlist.Name = "cbNetlist"
        Me.cbNetlist.Size = New System.Drawing.Size(61, 19)
        Me.cbNetlist.TabIndex = 51
        Me.cbNetlist.TabStop = False
        Me.cbNetlist.Text = "Netlist"
        Me.ToolTip1.SetToolTip(Me.cbNetlist, "Show Parts & Netlist")
        Me.cbNetlist.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.Location = New System.Drawing.Point(661, 138)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 70)
        Me.Label3.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.Label3, "Lion - Simba")
        '
        'LogicGatesLabel
        '
        Me.LogicGatesLabel.Image = CType(resources.GetObject("LogicGatesLabel.Image"), System.Drawing.Image)
        Me.LogicGatesLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LogicGatesLabel.Location = New System.Drawing.Point(160, 60)
        Me.LogicGatesLabel.Name = "LogicGatesLabel"
        Me.LogicGatesLabel.Size = New System.Drawing.Size(315, 30)
        Me.LogicGatesLabel.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.LogicGatesLabel, "Part types - inverter, and, or, nand, nor, xor, xnor gates, D flip-flops")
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
        'lblNewVersion
        '
        Me.lblNewVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNewVersion.AutoSize = True
        Me.lblNewVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewVersion.Location = New System.Drawing.Point(476, 7)
        Me.lblNewVersion.Name = "lblNewVersion"
        Me.lblNewVersion.Size = New System.Drawing.Size(116, 14)
        Me.lblNewVersion.TabIndex = 70
        Me.lblNewVersion.TabStop = True
        Me.lblNewVersion.Text = "New Version Available"
        Me.ToolTip1.SetToolTip(Me.lblNewVersion, "Open web site Download Links page")
        Me.lblNewVersion.Visible = False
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
        Me.cbExpandHex.TabIndex = 79
        Me.cbExpandHex.TabStop = False
        Me.cbExpandHex.Text = "Expand Hex"
        Me.ToolTip1.SetToolTip(Me.cbExpandHex, "Expand Hexadecimal Name Groups & waveforms")
        Me.cbExpandHex.UseVisualStyleBackColor = True
        '
        'lblDecimal
        '
        Me.lblDecimal.AutoSize = True
        Me.lblDecimal.BackColor = System.Drawing.Color.Lime
        Me.lblDecimal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDecimal.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDecimal.Location = New System.Drawing.Point(261, 359)
        Me.lblDecimal.MinimumSize = New System.Drawing.Size(80, 22)
        Me.lblDecimal.Name = "lblDecimal"
        Me.lblDecimal.Size = New System.Drawing.Size(183, 22)
        Me.lblDecimal.TabIndex = 85
        Me.lblDecimal.Text = " Signal name && state/value "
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
        Me.txtSearch.Location = New System.Drawing.Point(464, 359)
        Me.txtSearch.Multiline = True
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearch.Size = New System.Drawing.Size(100, 22)
        Me.txtSearch.TabIndex = 88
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
        Me.lblSearchCount.Location = New System.Drawing.Point(563, 359)
        Me.lblSearchCount.Name = "lblSearchCount"
        Me.lblSearchCount.Size = New System.Drawing.Size(46, 22)
        Me.lblSearchCount.TabIndex = 89
        Me.lblSearchCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblSearchCount, "Search Count - Limited to 100 per search")
        '
        'MainMenu1
        '
        Me.MainMenu1.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.File, Me.mnuEdit, Me.View, Me.mnuOptions, Me.mnuHelp, Me.Example_hdr, Me.mnuComb, Me.mnuSync, Me.mnuAsync, Me.mnuS_A})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.ShowItemToolTips = True
        Me.MainMenu1.Size = New System.Drawing.Size(784, 24)
        Me.MainMenu1.TabIndex = 19
        '
        'File
        '
        Me.File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.mnuSaveAs, Me.ToolStripSeparator1, Me.mnuPageSetup, Me.mnuPrint, Me.ToolStripSeparator5, Me.mnuRecent1, Me.mnuRecent2, Me.mnuRecent3, Me.mnuRecent4, Me.mnuRecent5, Me.mnuRecent6, Me.mnuRecent7, Me.mnuRecent8, Me.mnuRecent9})
        Me.File.Name = "File"
        Me.File.Size = New System.Drawing.Size(37, 20)
        Me.File.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNew.Size = New System.Drawing.Size(169, 22)
        Me.mnuNew.Text = "&New"
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Size = New System.Drawing.Size(169, 22)
        Me.mnuOpen.Text = "&Open"
        '
        'mnuSave
        '
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSave.Size = New System.Drawing.Size(169, 22)
        Me.mnuSave.Text = "&Save Input"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSaveInput, Me.mnuSaveOutput})
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Size = New System.Drawing.Size(169, 22)
        Me.mnuSaveAs.Text = "Save &As"
        '
        'mnuSaveInput
        '
        Me.mnuSaveInput.Name = "mnuSaveInput"
        Me.mnuSaveInput.Size = New System.Drawing.Size(155, 22)
        Me.mnuSaveInput.Text = "Save &Input As"
        '
        'mnuSaveOutput
        '
        Me.mnuSaveOutput.Name = "mnuSaveOutput"
        Me.mnuSaveOutput.Size = New System.Drawing.Size(155, 22)
        Me.mnuSaveOutput.Text = "Save &Output As"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(166, 6)
        '
        'mnuPageSetup
        '
        Me.mnuPageSetup.Name = "mnuPageSetup"
        Me.mnuPageSetup.Size = New System.Drawing.Size(169, 22)
        Me.mnuPageSetup.Text = "Page Set&up"
        '
        'mnuPrint
        '
        Me.mnuPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrintInput, Me.mnuPrintOutput})
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(169, 22)
        Me.mnuPrint.Text = "&Print"
        '
        'mnuPrintInput
        '
        Me.mnuPrintInput.Name = "mnuPrintInput"
        Me.mnuPrintInput.Size = New System.Drawing.Size(140, 22)
        Me.mnuPrintInput.Text = "Print &Input"
        '
        'mnuPrintOutput
        '
        Me.mnuPrintOutput.Name = "mnuPrintOutput"
        Me.mnuPrintOutput.Size = New System.Drawing.Size(140, 22)
        Me.mnuPrintOutput.Text = "Print &Output"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(166, 6)
        '
        'mnuRecent1
        '
        Me.mnuRecent1.Name = "mnuRecent1"
        Me.mnuRecent1.Size = New System.Drawing.Size(169, 22)
        Me.mnuRecent1.Text = "1"
        '
        'mnuRecent2
        '
        Me.mnuRecent2.Name = "mnuRecent2"
        Me.mnuRecent2.Size = New System.Drawing.Size(169, 22)
        Me.mnuRecent2.Text = "2"
        '
        'mnuRecent3
        '
        Me.mnuRecent3.Name = "mnuRecent3"
        Me.mnuRecent3.Size = New System.Drawing.Size(169, 22)
        Me.mnuRecent3.Text = "3"
        '
        'mnuRecent4
        '
        Me.mnuRecent4.Name = "mnuRecent4"
        Me.mnuRecent4.Size = New System.Drawing.Size(169, 22)
        Me.mnuRecent4.Text = "4"
        '
        'mnuRecent5
        '
        Me.mnuRecent5.Name = "mnuRecent5"
        Me.mnuRecent5.Size = New System.Drawing.Size(169, 22)
        Me.mnuRecent5.Text = "5"
        '
        'mnuRecent6
        '
        Me.mnuRecent6.Name = "mnuRecent6"
        Me.mnuRecent6.Size = New System.Drawing.Size(169, 22)
        Me.mnuRecent6.Text = "6"
        '
        'mnuRecent7
        '
        Me.mnuRecent7.Name = "mnuRecent7"
        Me.mnuRecent7.Size = New System.Drawing.Size(169, 22)
        Me.mnuRecent7.Text = "7"
        '
        'mnuRecent8
        '
        Me.mnuRecent8.Name = "mnuRecent8"
        Me.mnuRecent8.Size = New System.Drawing.Size(169, 22)
        Me.mnuRecent8.Text = "8"
        '
        'mnuRecent9
        '
        Me.mnuRecent9.Name = "mnuRecent9"
        Me.mnuRecent9.Size = New System.Drawing.Size(169, 22)
        Me.mnuRecent9.Text = "9"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUndo, Me.mnuRedo, Me.ToolStripSeparator2, Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.mnuSelectAll})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuUndo
        '
        Me.mnuUndo.Enabled = False
        Me.mnuUndo.Name = "mnuUndo"
        Me.mnuUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuUndo.Size = New System.Drawing.Size(167, 22)
        Me.mnuUndo.Text = "&Undo Edit"
        '
        'mnuRedo
        '
        Me.mnuRedo.Enabled = False
        Me.mnuRedo.Name = "mnuRedo"
        Me.mnuRedo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.mnuRedo.Size = New System.Drawing.Size(167, 22)
        Me.mnuRedo.Text = "&Redo Edit"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(164, 6)
        '
        'mnuCut
        '
        Me.mnuCut.Enabled = False
        Me.mnuCut.Name = "mnuCut"
        Me.mnuCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuCut.Size = New System.Drawing.Size(167, 22)
        Me.mnuCut.Text = "Cu&t"
        '
        'mnuCopy
        '
        Me.mnuCopy.Enabled = False
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopy.Size = New System.Drawing.Size(167, 22)
        Me.mnuCopy.Text = "&Copy"
        '
        'mnuPaste
        '
        Me.mnuPaste.Enabled = False
        Me.mnuPaste.Name = "mnuPaste"
        Me.mnuPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuPaste.Size = New System.Drawing.Size(167, 22)
        Me.mnuPaste.Text = "&Paste"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Enabled = False
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuSelectAll.Size = New System.Drawing.Size(167, 22)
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
        'mnuOptions
        '
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(61, 20)
        Me.mnuOptions.Text = "&Options"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSynHelp, Me.mnuPartData, Me.mnuMetastability, Me.seperator, Me.mnuWeb, Me.mnuUpdates, Me.mnuSupport, Me.separator2, Me.mnuOverview, Me.separator3, Me.mnuCredits, Me.mnuAboutSS})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuSynHelp
        '
        Me.mnuSynHelp.Name = "mnuSynHelp"
        Me.mnuSynHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuSynHelp.Size = New System.Drawing.Size(221, 22)
        Me.mnuSynHelp.Text = "Logic Design Auto  Hel&p"
        '
        'mnuPartData
        '
        Me.mnuPartData.Name = "mnuPartData"
        Me.mnuPartData.Size = New System.Drawing.Size(221, 22)
        Me.mnuPartData.Text = "&Logic Parts Data"
        '
        'mnuMetastability
        '
        Me.mnuMetastability.Name = "mnuMetastability"
        Me.mnuMetastability.Size = New System.Drawing.Size(221, 22)
        Me.mnuMetastability.Text = "&Metastability"
        Me.mnuMetastability.ToolTipText = "Metastable Oscillation"
        '
        'seperator
        '
        Me.seperator.Name = "seperator"
        Me.seperator.Size = New System.Drawing.Size(218, 6)
        '
        'mnuWeb
        '
        Me.mnuWeb.Name = "mnuWeb"
        Me.mnuWeb.Size = New System.Drawing.Size(221, 22)
        Me.mnuWeb.Text = "SimpleSolver on the &Web"
        Me.mnuWeb.ToolTipText = "open web site Home page"
        '
        'mnuUpdates
        '
        Me.mnuUpdates.Name = "mnuUpdates"
        Me.mnuUpdates.Size = New System.Drawing.Size(221, 22)
        Me.mnuUpdates.Text = "Check for &Updates"
        Me.mnuUpdates.ToolTipText = "Open web site Download Links page"
        '
        'mnuSupport
        '
        Me.mnuSupport.Name = "mnuSupport"
        Me.mnuSupport.Size = New System.Drawing.Size(221, 22)
        Me.mnuSupport.Text = "Technical &Support"
        Me.mnuSupport.ToolTipText = "Report problems or bugs, or suggest ideas for improvements"
        '
        'separator2
        '
        Me.separator2.Name = "separator2"
        Me.separator2.Size = New System.Drawing.Size(218, 6)
        '
        'mnuOverview
        '
        Me.mnuOverview.Name = "mnuOverview"
        Me.mnuOverview.Size = New System.Drawing.Size(221, 22)
        Me.mnuOverview.Text = "&Overview"
        Me.mnuOverview.ToolTipText = "Overview of all tools"
        '
        'separator3
        '
        Me.separator3.Name = "separator3"
        Me.separator3.Size = New System.Drawing.Size(218, 6)
        '
        'mnuCredits
        '
        Me.mnuCredits.Name = "mnuCredits"
        Me.mnuCredits.Size = New System.Drawing.Size(221, 22)
        Me.mnuCredits.Text = "&Credits"
        Me.mnuCredits.ToolTipText = "Tools used to build SimpleSolver"
        '
        'mnuAboutSS
        '
        Me.mnuAboutSS.Name = "mnuAboutSS"
        Me.mnuAboutSS.Size = New System.Drawing.Size(221, 22)
        Me.mnuAboutSS.Text = "&About SimpleSolver"
        '
        'Example_hdr
        '
        Me.Example_hdr.Margin = New System.Windows.Forms.Padding(25, 0, 0, 0)
        Me.Example_hdr.Name = "Example_hdr"
        Me.Example_hdr.Padding = New System.Windows.Forms.Padding(0)
        Me.Example_hdr.Size = New System.Drawing.Size(74, 20)
        Me.Example_hdr.Text = "EXAMPLES :"
        '
        'mnuComb
        '
        Me.mnuComb.Name = "mnuComb"
        Me.mnuComb.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.mnuComb.Size = New System.Drawing.Size(48, 20)
        Me.mnuComb.Text = "&Comb"
        '
        'mnuSync
        '
        Me.mnuSync.Name = "mnuSync"
        Me.mnuSync.Size = New System.Drawing.Size(44, 20)
        Me.mnuSync.Text = "S&ync"
        '
        'mnuAsync
        '
        Me.mnuAsync.Name = "mnuAsync"
        Me.mnuAsync.Size = New System.Drawing.Size(51, 20)
        Me.mnuAsync.Text = "&Async"
        '
        'mnuS_A
        '
        Me.mnuS_A.Name = "mnuS_A"
        Me.mnuS_A.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.mnuS_A.Size = New System.Drawing.Size(34, 20)
        Me.mnuS_A.Text = "&S-A"
        '
        'txtResult
        '
        Me.txtResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResult.BackColor = System.Drawing.Color.White
        Me.txtResult.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtResult.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResult.HideSelection = False
        Me.txtResult.Location = New System.Drawing.Point(16, 389)
        Me.txtResult.Name = "txtResult"
        Me.txtResult.ReadOnly = True
        Me.txtResult.Size = New System.Drawing.Size(607, 270)
        Me.txtResult.TabIndex = 8
        Me.txtResult.TabStop = False
        Me.txtResult.Text = ""
        Me.txtResult.WordWrap = False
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
        'txtEquation
        '
        Me.txtEquation.AcceptsTab = True
        Me.txtEquation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEquation.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtEquation.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtEquation.EnableAutoDragDrop = True
        Me.txtEquation.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEquation.HideSelection = False
        Me.txtEquation.Location = New System.Drawing.Point(16, 96)
        Me.txtEquation.Name = "txtEquation"
        Me.txtEquation.Size = New System.Drawing.Size(607, 248)
        Me.txtEquation.TabIndex = 9
        Me.txtEquation.TabStop = False
        Me.txtEquation.Text = ""
        Me.txtEquation.WordWrap = False
        '
        'lblOutputOptions
        '
        Me.lblOutputOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOutputOptions.BackColor = System.Drawing.Color.White
        Me.lblOutputOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutputOptions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutputOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutputOptions.Location = New System.Drawing.Point(642, 305)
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
        Me.lblOutput.Location = New System.Drawing.Point(13, 368)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutput.Size = New System.Drawing.Size(161, 17)
        Me.lblOutput.TabIndex = 3
        Me.lblOutput.Text = "Output Circuits / Timing"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(13, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(129, 18)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Input Specification"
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
        'cmdDoIt
        '
        Me.cmdDoIt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDoIt.BackColor = System.Drawing.Color.Lime
        Me.cmdDoIt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdDoIt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDoIt.Location = New System.Drawing.Point(665, 248)
        Me.cmdDoIt.Name = "cmdDoIt"
        Me.cmdDoIt.Size = New System.Drawing.Size(80, 29)
        Me.cmdDoIt.TabIndex = 1
        Me.cmdDoIt.TabStop = False
        Me.cmdDoIt.Text = "Go"
        Me.cmdDoIt.UseVisualStyleBackColor = False
        '
        'lblMoveFence
        '
        Me.lblMoveFence.AllowDrop = True
        Me.lblMoveFence.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMoveFence.BackColor = System.Drawing.Color.White
        Me.lblMoveFence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMoveFence.Location = New System.Drawing.Point(624, 83)
        Me.lblMoveFence.Name = "lblMoveFence"
        Me.lblMoveFence.Size = New System.Drawing.Size(22, 568)
        Me.lblMoveFence.TabIndex = 43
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
        Me.gbTiming.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbTiming.ForeColor = System.Drawing.Color.Black
        Me.gbTiming.Location = New System.Drawing.Point(650, 459)
        Me.gbTiming.Name = "gbTiming"
        Me.gbTiming.Size = New System.Drawing.Size(110, 158)
        Me.gbTiming.TabIndex = 44
        Me.gbTiming.TabStop = False
        Me.gbTiming.Text = "Timing Format"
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
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator4, Me.CutToolStripButton, Me.CopyToolStripButton, Me.PasteToolStripButton, Me.UnDoToolStripButton, Me.ReDoToolStripButton, Me.toolStripSeparator, Me.PrintPreviewToolStripButton, Me.PrintToolStripButton, Me.PageSetupToolStripButton, Me.toolStripSeparator3, Me.HelpToolStripButton, Me.SaveToolStripButton2, Me.PrintPreviewToolStripButton2, Me.PrintToolStripButton2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip1.TabIndex = 48
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.NewToolStripButton.Text = "&New"
        Me.NewToolStripButton.ToolTipText = "New   Ctrl+N"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.OpenToolStripButton.Text = "&Open"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.Text = "&Save"
        Me.SaveToolStripButton.ToolTipText = "Save Input   Ctrl+S"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'CutToolStripButton
        '
        Me.CutToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CutToolStripButton.Image = CType(resources.GetObject("CutToolStripButton.Image"), System.Drawing.Image)
        Me.CutToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CutToolStripButton.Name = "CutToolStripButton"
        Me.CutToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CutToolStripButton.Text = "Cu&t"
        Me.CutToolStripButton.ToolTipText = "Cut   Ctrl+X"
        '
        'CopyToolStripButton
        '
        Me.CopyToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CopyToolStripButton.Enabled = False
        Me.CopyToolStripButton.Image = CType(resources.GetObject("CopyToolStripButton.Image"), System.Drawing.Image)
        Me.CopyToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripButton.Name = "CopyToolStripButton"
        Me.CopyToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CopyToolStripButton.Text = "&Copy"
        Me.CopyToolStripButton.ToolTipText = "Copy   Ctrl+C"
        '
        'PasteToolStripButton
        '
        Me.PasteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PasteToolStripButton.Image = CType(resources.GetObject("PasteToolStripButton.Image"), System.Drawing.Image)
        Me.PasteToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PasteToolStripButton.Name = "PasteToolStripButton"
        Me.PasteToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PasteToolStripButton.Text = "&Paste"
        Me.PasteToolStripButton.ToolTipText = "Paste   Ctrl+V"
        '
        'UnDoToolStripButton
        '
        Me.UnDoToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UnDoToolStripButton.Image = CType(resources.GetObject("UnDoToolStripButton.Image"), System.Drawing.Image)
        Me.UnDoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UnDoToolStripButton.Name = "UnDoToolStripButton"
        Me.UnDoToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.UnDoToolStripButton.Text = "UnDo edit"
        Me.UnDoToolStripButton.ToolTipText = "UnDo edit   Ctrl+Z"
        '
        'ReDoToolStripButton
        '
        Me.ReDoToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ReDoToolStripButton.Image = CType(resources.GetObject("ReDoToolStripButton.Image"), System.Drawing.Image)
        Me.ReDoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ReDoToolStripButton.Name = "ReDoToolStripButton"
        Me.ReDoToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ReDoToolStripButton.Text = "ReDo edit"
        Me.ReDoToolStripButton.ToolTipText = "ReDo edit   Ctrl+Y"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewToolStripButton.Image = CType(resources.GetObject("PrintPreviewToolStripButton.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreviewToolStripButton.ToolTipText = "Print Preview Input"
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintToolStripButton.Text = "&Print"
        Me.PrintToolStripButton.ToolTipText = "Print Input"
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
        'SaveToolStripButton2
        '
        Me.SaveToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton2.Enabled = False
        Me.SaveToolStripButton2.Image = CType(resources.GetObject("SaveToolStripButton2.Image"), System.Drawing.Image)
        Me.SaveToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton2.Margin = New System.Windows.Forms.Padding(60, 1, 0, 2)
        Me.SaveToolStripButton2.Name = "SaveToolStripButton2"
        Me.SaveToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton2.Text = "&Save"
        Me.SaveToolStripButton2.ToolTipText = "Save Output - use *.rtf for graphics"
        '
        'PrintPreviewToolStripButton2
        '
        Me.PrintPreviewToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewToolStripButton2.Enabled = False
        Me.PrintPreviewToolStripButton2.Image = CType(resources.GetObject("PrintPreviewToolStripButton2.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreviewToolStripButton2.Name = "PrintPreviewToolStripButton2"
        Me.PrintPreviewToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreviewToolStripButton2.ToolTipText = "Print  Preview Output"
        '
        'PrintToolStripButton2
        '
        Me.PrintToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton2.Enabled = False
        Me.PrintToolStripButton2.Image = CType(resources.GetObject("PrintToolStripButton2.Image"), System.Drawing.Image)
        Me.PrintToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripButton2.Name = "PrintToolStripButton2"
        Me.PrintToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.PrintToolStripButton2.Text = "&Print"
        Me.PrintToolStripButton2.ToolTipText = "Print Output"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel1, Me.StatusLabel4, Me.StatusBar_Insert, Me.StatusLabel2, Me.StatusLabel3, Me.StatusLabel7, Me.StatusLabel6})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 669)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.ShowItemToolTips = True
        Me.StatusStrip1.Size = New System.Drawing.Size(784, 22)
        Me.StatusStrip1.TabIndex = 50
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabel1
        '
        Me.StatusLabel1.Name = "StatusLabel1"
        Me.StatusLabel1.Size = New System.Drawing.Size(65, 17)
        Me.StatusLabel1.Text = "Ln 1   Col 1"
        '
        'StatusLabel4
        '
        Me.StatusLabel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.StatusLabel4.Name = "StatusLabel4"
        Me.StatusLabel4.Size = New System.Drawing.Size(16, 17)
        Me.StatusLabel4.Text = "   "
        '
        'StatusBar_Insert
        '
        Me.StatusBar_Insert.Name = "StatusBar_Insert"
        Me.StatusBar_Insert.Size = New System.Drawing.Size(90, 17)
        Me.StatusBar_Insert.Text = "insert/overwrite"
        '
        'StatusLabel2
        '
        Me.StatusLabel2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.StatusLabel2.Name = "StatusLabel2"
        Me.StatusLabel2.Size = New System.Drawing.Size(94, 17)
        Me.StatusLabel2.Text = "                             "
        '
        'StatusLabel3
        '
        Me.StatusLabel3.Name = "StatusLabel3"
        Me.StatusLabel3.Size = New System.Drawing.Size(65, 17)
        Me.StatusLabel3.Text = "Ln 1   Col 1"
        '
        'StatusLabel7
        '
        Me.StatusLabel7.Name = "StatusLabel7"
        Me.StatusLabel7.Size = New System.Drawing.Size(37, 17)
        Me.StatusLabel7.Text = "          "
        '
        'StatusLabel6
        '
        Me.StatusLabel6.Name = "StatusLabel6"
        Me.StatusLabel6.Size = New System.Drawing.Size(23, 17)
        Me.StatusLabel6.Text = "tic "
        Me.StatusLabel6.ToolTipText = "bit number of of the Timing waveform"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(660, 223)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(90, 25)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "Design - Auto"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.GroupBox1.TabIndex = 69
        Me.GroupBox1.TabStop = False
        '
        'lblProbe
        '
        Me.lblProbe.BackColor = System.Drawing.Color.White
        Me.lblProbe.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProbe.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProbe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProbe.Location = New System.Drawing.Point(208, 355)
        Me.lblProbe.Name = "lblProbe"
        Me.lblProbe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProbe.Size = New System.Drawing.Size(54, 30)
        Me.lblProbe.TabIndex = 86
        Me.lblProbe.Text = "SIGNAL PROBE"
        Me.lblProbe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.BackColor = System.Drawing.Color.White
        Me.ComboBox1.ContextMenuStrip = Me.ContextMenuStrip2
        Me.ComboBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.ForeColor = System.Drawing.Color.Blue
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(624, 0)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(160, 23)
        Me.ComboBox1.TabIndex = 87
        Me.ComboBox1.Text = "Logic Designer - Auto"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(61, 4)
        '
        'frmSynWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(784, 691)
        Me.Controls.Add(Me.lblSearchCount)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.lblDecimal)
        Me.Controls.Add(Me.lblProbe)
        Me.Controls.Add(Me.lblOutputOptions)
        Me.Controls.Add(Me.lblNewVersion)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.LogicGatesLabel)
        Me.Controls.Add(Me.cmdDoIt)
        Me.Controls.Add(Me.cbNetlist)
        Me.Controls.Add(Me.cbFormatC)
        Me.Controls.Add(Me.cbLogicCircuit)
        Me.Controls.Add(Me.cbFormatOnly)
        Me.Controls.Add(Me.cbBooleanEqn)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.gbTiming)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.txtResult)
        Me.Controls.Add(Me.txtEquation)
        Me.Controls.Add(Me.lblSplit)
        Me.Controls.Add(Me.lblMoveFence)
        Me.Controls.Add(Me.lblOutput)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 42)
        Me.MinimumSize = New System.Drawing.Size(400, 400)
        Me.Name = "frmSynWindow"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.gbTiming.ResumeLayout(False)
        Me.gbTiming.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
