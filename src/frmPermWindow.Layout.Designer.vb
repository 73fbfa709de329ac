Partial Class frmPermWindow
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPermWindow))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtPermWidth = New System.Windows.Forms.TextBox
        Me.txtPermBase = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblBaseNumber = New System.Windows.Forms.Label
        Me.cbSort = New System.Windows.Forms.CheckBox
        Me.cbCalculateOnly = New System.Windows.Forms.CheckBox
        Me.cbStart_0 = New System.Windows.Forms.CheckBox
        Me.cbUnique = New System.Windows.Forms.CheckBox
        Me.cbRevSort = New System.Windows.Forms.CheckBox
        Me.cbMapNames = New System.Windows.Forms.CheckBox
        Me.cbAlign = New System.Windows.Forms.CheckBox
        Me.cbSpace = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblNewVersion = New System.Windows.Forms.LinkLabel
        Me.lblSumLimit = New System.Windows.Forms.Label
        Me.txtSumLimit = New System.Windows.Forms.TextBox
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.cbNumberFile = New System.Windows.Forms.CheckBox
        Me.lblSearchCount = New System.Windows.Forms.Label
        Me.cbStart_1 = New System.Windows.Forms.CheckBox
        Me.cbSum = New System.Windows.Forms.CheckBox
        Me.lblGroups = New System.Windows.Forms.Label
        Me.txtGroups = New System.Windows.Forms.TextBox
        Me.cbSortGroups = New System.Windows.Forms.CheckBox
        Me.cbRevSortGroups = New System.Windows.Forms.CheckBox
        Me.txtCustomMB = New System.Windows.Forms.TextBox
        Me.rb50MB = New System.Windows.Forms.RadioButton
        Me.rb10MB = New System.Windows.Forms.RadioButton
        Me.rb250MB = New System.Windows.Forms.RadioButton
        Me.rbCustomMB = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.File = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSaveInput = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSaveOutput = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuLoadMapFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLoadNumberFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPageSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrintOutput = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRecent1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecent2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecent3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecent4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecent5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecent6 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecent7 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecent8 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecent9 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuComments = New System.Windows.Forms.ToolStripMenuItem
        Me.View = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomIncrease = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomDecrease = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomNormal = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExamples = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPermHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.seperator = New System.Windows.Forms.ToolStripSeparator
        Me.mnuWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUpdates = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSupport = New System.Windows.Forms.ToolStripMenuItem
        Me.separator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuOverview = New System.Windows.Forms.ToolStripMenuItem
        Me.separator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCredits = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAboutSS = New System.Windows.Forms.ToolStripMenuItem
        Me.txtResult = New System.Windows.Forms.RichTextBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdDoIt = New System.Windows.Forms.Button
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SaveToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.PrintPreviewToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.PrintToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.PageSetupToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.StatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.lblConstraints = New System.Windows.Forms.Label
        Me.lblNumbers = New System.Windows.Forms.Label
        Me.lblFormat = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.MainMenu1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPermWidth
        '
        Me.txtPermWidth.AcceptsReturn = True
        Me.txtPermWidth.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPermWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPermWidth.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPermWidth.ForeColor = System.Drawing.Color.Black
        Me.txtPermWidth.HideSelection = False
        Me.txtPermWidth.Location = New System.Drawing.Point(142, 108)
        Me.txtPermWidth.MaxLength = 2
        Me.txtPermWidth.Name = "txtPermWidth"
        Me.txtPermWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPermWidth.Size = New System.Drawing.Size(60, 22)
        Me.txtPermWidth.TabIndex = 1
        Me.txtPermWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPermWidth, "1 to 99")
        '
        'txtPermBase
        '
        Me.txtPermBase.AcceptsReturn = True
        Me.txtPermBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtPermBase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPermBase.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPermBase.ForeColor = System.Drawing.Color.Black
        Me.txtPermBase.HideSelection = False
        Me.txtPermBase.Location = New System.Drawing.Point(33, 108)
        Me.txtPermBase.MaxLength = 3
        Me.txtPermBase.Name = "txtPermBase"
        Me.txtPermBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPermBase.Size = New System.Drawing.Size(60, 22)
        Me.txtPermBase.TabIndex = 0
        Me.txtPermBase.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPermBase, "1 to 999")
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(127, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(90, 36)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Number of Digits"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Number of digits/names in each permutation")
        '
        'lblBaseNumber
        '
        Me.lblBaseNumber.BackColor = System.Drawing.Color.White
        Me.lblBaseNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBaseNumber.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBaseNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBaseNumber.Location = New System.Drawing.Point(27, 69)
        Me.lblBaseNumber.Name = "lblBaseNumber"
        Me.lblBaseNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBaseNumber.Size = New System.Drawing.Size(73, 36)
        Me.lblBaseNumber.TabIndex = 4
        Me.lblBaseNumber.Text = "Base Number"
        Me.lblBaseNumber.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblBaseNumber, "2 (binary)  8 (octal)  10 (decimal)  etc")
        '
        'cbSort
        '
        Me.cbSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSort.AutoSize = True
        Me.cbSort.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSort.Location = New System.Drawing.Point(792, 290)
        Me.cbSort.Name = "cbSort"
        Me.cbSort.Size = New System.Drawing.Size(48, 19)
        Me.cbSort.TabIndex = 37
        Me.cbSort.TabStop = False
        Me.cbSort.Text = "Sort"
        Me.ToolTip1.SetToolTip(Me.cbSort, "All digits must be in ascending Sort order")
        Me.cbSort.UseVisualStyleBackColor = True
        '
        'cbCalculateOnly
        '
        Me.cbCalculateOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCalculateOnly.AutoSize = True
        Me.cbCalculateOnly.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCalculateOnly.Location = New System.Drawing.Point(792, 132)
        Me.cbCalculateOnly.Name = "cbCalculateOnly"
        Me.cbCalculateOnly.Size = New System.Drawing.Size(105, 19)
        Me.cbCalculateOnly.TabIndex = 38
        Me.cbCalculateOnly.TabStop = False
        Me.cbCalculateOnly.Text = "Calculate Only"
        Me.ToolTip1.SetToolTip(Me.cbCalculateOnly, "Do not generate permutations")
        Me.cbCalculateOnly.UseVisualStyleBackColor = True
        '
        'cbStart_0
        '
        Me.cbStart_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbStart_0.AutoSize = True
        Me.cbStart_0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbStart_0.Location = New System.Drawing.Point(792, 200)
        Me.cbStart_0.Name = "cbStart_0"
        Me.cbStart_0.Size = New System.Drawing.Size(102, 19)
        Me.cbStart_0.TabIndex = 39
        Me.cbStart_0.TabStop = False
        Me.cbStart_0.Text = "0 to Base# - 1"
        Me.ToolTip1.SetToolTip(Me.cbStart_0, "Start numbers at 0")
        Me.cbStart_0.UseVisualStyleBackColor = True
        '
        'cbUnique
        '
        Me.cbUnique.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbUnique.AutoSize = True
        Me.cbUnique.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbUnique.Location = New System.Drawing.Point(792, 374)
        Me.cbUnique.Name = "cbUnique"
        Me.cbUnique.Size = New System.Drawing.Size(66, 19)
        Me.cbUnique.TabIndex = 40
        Me.cbUnique.TabStop = False
        Me.cbUnique.Text = "Unique"
        Me.ToolTip1.SetToolTip(Me.cbUnique, "All digits must be different")
        Me.cbUnique.UseVisualStyleBackColor = True
        '
        'cbRevSort
        '
        Me.cbRevSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbRevSort.AutoSize = True
        Me.cbRevSort.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbRevSort.Location = New System.Drawing.Point(792, 332)
        Me.cbRevSort.Name = "cbRevSort"
        Me.cbRevSort.Size = New System.Drawing.Size(97, 19)
        Me.cbRevSort.TabIndex = 41
        Me.cbRevSort.TabStop = False
        Me.cbRevSort.Text = "Reverse Sort"
        Me.ToolTip1.SetToolTip(Me.cbRevSort, "All digits must be in descending Sort order")
        Me.cbRevSort.UseVisualStyleBackColor = True
        '
        'cbMapNames
        '
        Me.cbMapNames.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbMapNames.AutoSize = True
        Me.cbMapNames.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMapNames.Location = New System.Drawing.Point(792, 152)
        Me.cbMapNames.Name = "cbMapNames"
        Me.cbMapNames.Size = New System.Drawing.Size(93, 19)
        Me.cbMapNames.TabIndex = 42
        Me.cbMapNames.TabStop = False
        Me.cbMapNames.Text = "Map Names"
        Me.ToolTip1.SetToolTip(Me.cbMapNames, "Replace permutation numbers (1st, 2nd, 3rd ...) with corresponding names in Map f" & _
                "ile")
        Me.cbMapNames.UseVisualStyleBackColor = True
        '
        'cbAlign
        '
        Me.cbAlign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbAlign.AutoSize = True
        Me.cbAlign.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAlign.Location = New System.Drawing.Point(792, 462)
        Me.cbAlign.Name = "cbAlign"
        Me.cbAlign.Size = New System.Drawing.Size(53, 19)
        Me.cbAlign.TabIndex = 44
        Me.cbAlign.TabStop = False
        Me.cbAlign.Text = "Align"
        Me.ToolTip1.SetToolTip(Me.cbAlign, "Align items in each column")
        Me.cbAlign.UseVisualStyleBackColor = True
        '
        'cbSpace
        '
        Me.cbSpace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSpace.AutoSize = True
        Me.cbSpace.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSpace.Location = New System.Drawing.Point(792, 442)
        Me.cbSpace.Name = "cbSpace"
        Me.cbSpace.Size = New System.Drawing.Size(61, 19)
        Me.cbSpace.TabIndex = 45
        Me.cbSpace.TabStop = False
        Me.cbSpace.Text = "Space"
        Me.ToolTip1.SetToolTip(Me.cbSpace, "Add one space before each item in row")
        Me.cbSpace.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Image = CType(resources.GetObject("Label4.Image"), System.Drawing.Image)
        Me.Label4.Location = New System.Drawing.Point(646, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 57)
        Me.Label4.TabIndex = 61
        Me.ToolTip1.SetToolTip(Me.Label4, "Barn Swallows")
        '
        'lblNewVersion
        '
        Me.lblNewVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNewVersion.AutoSize = True
        Me.lblNewVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewVersion.Location = New System.Drawing.Point(631, 7)
        Me.lblNewVersion.Name = "lblNewVersion"
        Me.lblNewVersion.Size = New System.Drawing.Size(116, 14)
        Me.lblNewVersion.TabIndex = 72
        Me.lblNewVersion.TabStop = True
        Me.lblNewVersion.Text = "New Version Available"
        Me.ToolTip1.SetToolTip(Me.lblNewVersion, "Open web site Download Links page")
        Me.lblNewVersion.Visible = False
        '
        'lblSumLimit
        '
        Me.lblSumLimit.BackColor = System.Drawing.Color.White
        Me.lblSumLimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSumLimit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSumLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSumLimit.Location = New System.Drawing.Point(400, 87)
        Me.lblSumLimit.Name = "lblSumLimit"
        Me.lblSumLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSumLimit.Size = New System.Drawing.Size(70, 18)
        Me.lblSumLimit.TabIndex = 73
        Me.lblSumLimit.Text = "Sum"
        Me.lblSumLimit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblSumLimit, "The permutation digits must add up to the Sum value")
        '
        'txtSumLimit
        '
        Me.txtSumLimit.AcceptsReturn = True
        Me.txtSumLimit.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSumLimit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSumLimit.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSumLimit.ForeColor = System.Drawing.Color.Black
        Me.txtSumLimit.HideSelection = False
        Me.txtSumLimit.Location = New System.Drawing.Point(393, 108)
        Me.txtSumLimit.MaxLength = 15
        Me.txtSumLimit.Name = "txtSumLimit"
        Me.txtSumLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSumLimit.Size = New System.Drawing.Size(85, 22)
        Me.txtSumLimit.TabIndex = 2
        Me.txtSumLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtSumLimit, "Integer: -2,147,483,648 through 2,147,483,647")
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
        Me.txtSearch.Location = New System.Drawing.Point(620, 157)
        Me.txtSearch.Multiline = True
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearch.Size = New System.Drawing.Size(100, 22)
        Me.txtSearch.TabIndex = 86
        Me.txtSearch.TabStop = False
        Me.txtSearch.Text = "Search"
        Me.ToolTip1.SetToolTip(Me.txtSearch, "Search the Output Window")
        Me.txtSearch.WordWrap = False
        '
        'cbNumberFile
        '
        Me.cbNumberFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbNumberFile.AutoSize = True
        Me.cbNumberFile.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbNumberFile.Location = New System.Drawing.Point(792, 240)
        Me.cbNumberFile.Name = "cbNumberFile"
        Me.cbNumberFile.Size = New System.Drawing.Size(94, 19)
        Me.cbNumberFile.TabIndex = 87
        Me.cbNumberFile.TabStop = False
        Me.cbNumberFile.Text = "Number File"
        Me.ToolTip1.SetToolTip(Me.cbNumberFile, "Use the number set in the Number file")
        Me.cbNumberFile.UseVisualStyleBackColor = True
        '
        'lblSearchCount
        '
        Me.lblSearchCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSearchCount.BackColor = System.Drawing.Color.AliceBlue
        Me.lblSearchCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSearchCount.Location = New System.Drawing.Point(719, 157)
        Me.lblSearchCount.Name = "lblSearchCount"
        Me.lblSearchCount.Size = New System.Drawing.Size(46, 22)
        Me.lblSearchCount.TabIndex = 88
        Me.lblSearchCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblSearchCount, "Search Count - Limited to 100 per search")
        '
        'cbStart_1
        '
        Me.cbStart_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbStart_1.AutoSize = True
        Me.cbStart_1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbStart_1.Location = New System.Drawing.Point(792, 220)
        Me.cbStart_1.Name = "cbStart_1"
        Me.cbStart_1.Size = New System.Drawing.Size(85, 19)
        Me.cbStart_1.TabIndex = 93
        Me.cbStart_1.TabStop = False
        Me.cbStart_1.Text = "1 to Base#"
        Me.ToolTip1.SetToolTip(Me.cbStart_1, "Start numbers at 1")
        Me.cbStart_1.UseVisualStyleBackColor = True
        '
        'cbSum
        '
        Me.cbSum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSum.AutoSize = True
        Me.cbSum.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSum.Location = New System.Drawing.Point(792, 395)
        Me.cbSum.Name = "cbSum"
        Me.cbSum.Size = New System.Drawing.Size(52, 19)
        Me.cbSum.TabIndex = 94
        Me.cbSum.TabStop = False
        Me.cbSum.Text = "Sum"
        Me.ToolTip1.SetToolTip(Me.cbSum, "The Digits must add up to the Sum value")
        Me.cbSum.UseVisualStyleBackColor = True
        '
        'lblGroups
        '
        Me.lblGroups.BackColor = System.Drawing.Color.White
        Me.lblGroups.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGroups.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroups.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGroups.Location = New System.Drawing.Point(281, 87)
        Me.lblGroups.Name = "lblGroups"
        Me.lblGroups.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGroups.Size = New System.Drawing.Size(70, 18)
        Me.lblGroups.TabIndex = 96
        Me.lblGroups.Text = "Groups"
        Me.lblGroups.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblGroups, "The number of Digit Groups")
        '
        'txtGroups
        '
        Me.txtGroups.AcceptsReturn = True
        Me.txtGroups.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtGroups.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGroups.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroups.ForeColor = System.Drawing.Color.Black
        Me.txtGroups.HideSelection = False
        Me.txtGroups.Location = New System.Drawing.Point(286, 108)
        Me.txtGroups.MaxLength = 15
        Me.txtGroups.Name = "txtGroups"
        Me.txtGroups.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGroups.Size = New System.Drawing.Size(60, 22)
        Me.txtGroups.TabIndex = 95
        Me.txtGroups.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtGroups, "Number of Digit Groups (default is 1)")
        '
        'cbSortGroups
        '
        Me.cbSortGroups.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSortGroups.AutoSize = True
        Me.cbSortGroups.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSortGroups.Location = New System.Drawing.Point(792, 311)
        Me.cbSortGroups.Name = "cbSortGroups"
        Me.cbSortGroups.Size = New System.Drawing.Size(92, 19)
        Me.cbSortGroups.TabIndex = 97
        Me.cbSortGroups.TabStop = False
        Me.cbSortGroups.Text = "Sort Groups"
        Me.ToolTip1.SetToolTip(Me.cbSortGroups, "All grouped-digits must be in ascending Sort order")
        Me.cbSortGroups.UseVisualStyleBackColor = True
        '
        'cbRevSortGroups
        '
        Me.cbRevSortGroups.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbRevSortGroups.AutoSize = True
        Me.cbRevSortGroups.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbRevSortGroups.Location = New System.Drawing.Point(792, 353)
        Me.cbRevSortGroups.Name = "cbRevSortGroups"
        Me.cbRevSortGroups.Size = New System.Drawing.Size(113, 19)
        Me.cbRevSortGroups.TabIndex = 98
        Me.cbRevSortGroups.TabStop = False
        Me.cbRevSortGroups.Text = "RevSort Groups"
        Me.ToolTip1.SetToolTip(Me.cbRevSortGroups, "All grouped-digits must be in descending Sort order")
        Me.cbRevSortGroups.UseVisualStyleBackColor = True
        '
        'txtCustomMB
        '
        Me.txtCustomMB.BackColor = System.Drawing.Color.White
        Me.txtCustomMB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustomMB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCustomMB.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustomMB.ForeColor = System.Drawing.Color.Black
        Me.txtCustomMB.HideSelection = False
        Me.txtCustomMB.Location = New System.Drawing.Point(34, 88)
        Me.txtCustomMB.MaxLength = 4
        Me.txtCustomMB.Name = "txtCustomMB"
        Me.txtCustomMB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCustomMB.Size = New System.Drawing.Size(50, 21)
        Me.txtCustomMB.TabIndex = 99
        Me.txtCustomMB.TabStop = False
        Me.txtCustomMB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCustomMB, "Custom Storage Limit : 1 to 2147")
        Me.txtCustomMB.WordWrap = False
        '
        'rb50MB
        '
        Me.rb50MB.AutoSize = True
        Me.rb50MB.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb50MB.ForeColor = System.Drawing.Color.Black
        Me.rb50MB.Location = New System.Drawing.Point(14, 43)
        Me.rb50MB.Name = "rb50MB"
        Me.rb50MB.Size = New System.Drawing.Size(64, 20)
        Me.rb50MB.TabIndex = 4
        Me.rb50MB.Text = "50 MB"
        Me.ToolTip1.SetToolTip(Me.rb50MB, "Data is saved on hard drive, displayed in Output Data window")
        Me.rb50MB.UseVisualStyleBackColor = True
        '
        'rb10MB
        '
        Me.rb10MB.AutoSize = True
        Me.rb10MB.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb10MB.ForeColor = System.Drawing.Color.Black
        Me.rb10MB.Location = New System.Drawing.Point(14, 20)
        Me.rb10MB.Name = "rb10MB"
        Me.rb10MB.Size = New System.Drawing.Size(64, 20)
        Me.rb10MB.TabIndex = 3
        Me.rb10MB.Text = "10 MB"
        Me.ToolTip1.SetToolTip(Me.rb10MB, "Data is saved in RAM, displayed in Output Data window")
        Me.rb10MB.UseVisualStyleBackColor = True
        '
        'rb250MB
        '
        Me.rb250MB.AutoSize = True
        Me.rb250MB.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb250MB.ForeColor = System.Drawing.Color.Black
        Me.rb250MB.Location = New System.Drawing.Point(14, 66)
        Me.rb250MB.Name = "rb250MB"
        Me.rb250MB.Size = New System.Drawing.Size(71, 20)
        Me.rb250MB.TabIndex = 5
        Me.rb250MB.Text = "250 MB"
        Me.ToolTip1.SetToolTip(Me.rb250MB, "Data is saved on hard drive.  Display requires an external editor.")
        Me.rb250MB.UseVisualStyleBackColor = True
        '
        'rbCustomMB
        '
        Me.rbCustomMB.AutoSize = True
        Me.rbCustomMB.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCustomMB.ForeColor = System.Drawing.Color.Black
        Me.rbCustomMB.Location = New System.Drawing.Point(14, 92)
        Me.rbCustomMB.Name = "rbCustomMB"
        Me.rbCustomMB.Size = New System.Drawing.Size(14, 13)
        Me.rbCustomMB.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.rbCustomMB, "Custom Storage Limit : 1 to 2147")
        Me.rbCustomMB.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(86, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(31, 28)
        Me.Label1.TabIndex = 100
        Me.Label1.Text = "MB"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MainMenu1
        '
        Me.MainMenu1.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.File, Me.mnuEdit, Me.View, Me.mnuExamples, Me.mnuOptions, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.ShowItemToolTips = True
        Me.MainMenu1.Size = New System.Drawing.Size(931, 24)
        Me.MainMenu1.TabIndex = 18
        '
        'File
        '
        Me.File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuSave, Me.mnuSaveInput, Me.mnuSaveOutput, Me.ToolStripSeparator1, Me.mnuLoadMapFile, Me.mnuLoadNumberFile, Me.ToolStripSeparator5, Me.mnuPageSetup, Me.mnuPrintOutput, Me.ToolStripSeparator6, Me.mnuRecent1, Me.mnuRecent2, Me.mnuRecent3, Me.mnuRecent4, Me.mnuRecent5, Me.mnuRecent6, Me.mnuRecent7, Me.mnuRecent8, Me.mnuRecent9})
        Me.File.Name = "File"
        Me.File.Size = New System.Drawing.Size(37, 20)
        Me.File.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNew.Size = New System.Drawing.Size(251, 22)
        Me.mnuNew.Text = "&New"
        '
        'mnuSave
        '
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSave.Size = New System.Drawing.Size(251, 22)
        Me.mnuSave.Text = "&Save Input (Data/Options)"
        '
        'mnuSaveInput
        '
        Me.mnuSaveInput.Name = "mnuSaveInput"
        Me.mnuSaveInput.Size = New System.Drawing.Size(251, 22)
        Me.mnuSaveInput.Text = "Save Input (Data/Options) &As"
        '
        'mnuSaveOutput
        '
        Me.mnuSaveOutput.Name = "mnuSaveOutput"
        Me.mnuSaveOutput.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuSaveOutput.Size = New System.Drawing.Size(251, 22)
        Me.mnuSaveOutput.Text = "Save Outpu&t As"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(248, 6)
        '
        'mnuLoadMapFile
        '
        Me.mnuLoadMapFile.Name = "mnuLoadMapFile"
        Me.mnuLoadMapFile.Size = New System.Drawing.Size(251, 22)
        Me.mnuLoadMapFile.Text = "Load  &Map File"
        '
        'mnuLoadNumberFile
        '
        Me.mnuLoadNumberFile.Name = "mnuLoadNumberFile"
        Me.mnuLoadNumberFile.Size = New System.Drawing.Size(251, 22)
        Me.mnuLoadNumberFile.Text = "Load &Number File"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(248, 6)
        '
        'mnuPageSetup
        '
        Me.mnuPageSetup.Name = "mnuPageSetup"
        Me.mnuPageSetup.Size = New System.Drawing.Size(251, 22)
        Me.mnuPageSetup.Text = "Page Set&up"
        '
        'mnuPrintOutput
        '
        Me.mnuPrintOutput.Name = "mnuPrintOutput"
        Me.mnuPrintOutput.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuPrintOutput.Size = New System.Drawing.Size(251, 22)
        Me.mnuPrintOutput.Text = "&Print"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(248, 6)
        '
        'mnuRecent1
        '
        Me.mnuRecent1.Name = "mnuRecent1"
        Me.mnuRecent1.Size = New System.Drawing.Size(251, 22)
        Me.mnuRecent1.Text = "1"
        '
        'mnuRecent2
        '
        Me.mnuRecent2.Name = "mnuRecent2"
        Me.mnuRecent2.Size = New System.Drawing.Size(251, 22)
        Me.mnuRecent2.Text = "2"
        '
        'mnuRecent3
        '
        Me.mnuRecent3.Name = "mnuRecent3"
        Me.mnuRecent3.Size = New System.Drawing.Size(251, 22)
        Me.mnuRecent3.Text = "3"
        '
        'mnuRecent4
        '
        Me.mnuRecent4.Name = "mnuRecent4"
        Me.mnuRecent4.Size = New System.Drawing.Size(251, 22)
        Me.mnuRecent4.Text = "4"
        '
        'mnuRecent5
        '
        Me.mnuRecent5.Name = "mnuRecent5"
        Me.mnuRecent5.Size = New System.Drawing.Size(251, 22)
        Me.mnuRecent5.Text = "5"
        '
        'mnuRecent6
        '
        Me.mnuRecent6.Name = "mnuRecent6"
        Me.mnuRecent6.Size = New System.Drawing.Size(251, 22)
        Me.mnuRecent6.Text = "6"
        '
        'mnuRecent7
        '
        Me.mnuRecent7.Name = "mnuRecent7"
        Me.mnuRecent7.Size = New System.Drawing.Size(251, 22)
        Me.mnuRecent7.Text = "7"
        '
        'mnuRecent8
        '
        Me.mnuRecent8.Name = "mnuRecent8"
        Me.mnuRecent8.Size = New System.Drawing.Size(251, 22)
        Me.mnuRecent8.Text = "8"
        '
        'mnuRecent9
        '
        Me.mnuRecent9.Name = "mnuRecent9"
        Me.mnuRecent9.Size = New System.Drawing.Size(251, 22)
        Me.mnuRecent9.Text = "9"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopy, Me.mnuSelectAll, Me.ToolStripSeparator7, Me.mnuComments})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopy.Size = New System.Drawing.Size(267, 22)
        Me.mnuCopy.Text = "&Copy"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuSelectAll.Size = New System.Drawing.Size(267, 22)
        Me.mnuSelectAll.Text = "&Select All"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(264, 6)
        '
        'mnuComments
        '
        Me.mnuComments.Name = "mnuComments"
        Me.mnuComments.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuComments.Size = New System.Drawing.Size(267, 22)
        Me.mnuComments.Text = "Edit &Permutation Comments"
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
        'mnuExamples
        '
        Me.mnuExamples.Name = "mnuExamples"
        Me.mnuExamples.Size = New System.Drawing.Size(69, 20)
        Me.mnuExamples.Text = "E&xamples"
        '
        'mnuOptions
        '
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(61, 20)
        Me.mnuOptions.Text = "&Options"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPermHelp, Me.seperator, Me.mnuWeb, Me.mnuUpdates, Me.mnuSupport, Me.separator2, Me.mnuOverview, Me.separator3, Me.mnuCredits, Me.mnuAboutSS})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuPermHelp
        '
        Me.mnuPermHelp.Name = "mnuPermHelp"
        Me.mnuPermHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuPermHelp.Size = New System.Drawing.Size(206, 22)
        Me.mnuPermHelp.Text = "Permutation Hel&p"
        '
        'seperator
        '
        Me.seperator.Name = "seperator"
        Me.seperator.Size = New System.Drawing.Size(203, 6)
        '
        'mnuWeb
        '
        Me.mnuWeb.Name = "mnuWeb"
        Me.mnuWeb.Size = New System.Drawing.Size(206, 22)
        Me.mnuWeb.Text = "SimpleSolver on the &Web"
        Me.mnuWeb.ToolTipText = "open web site Home page"
        '
        'mnuUpdates
        '
        Me.mnuUpdates.Name = "mnuUpdates"
        Me.mnuUpdates.Size = New System.Drawing.Size(206, 22)
        Me.mnuUpdates.Text = "Check for &Updates"
        Me.mnuUpdates.ToolTipText = "Open web site Download Links page"
        '
        'mnuSupport
        '
        Me.mnuSupport.Name = "mnuSupport"
        Me.mnuSupport.Size = New System.Drawing.Size(206, 22)
        Me.mnuSupport.Text = "Technical &Support"
        Me.mnuSupport.ToolTipText = "Report problems or bugs, or suggest ideas for improvements"
        '
        'separator2
        '
        Me.separator2.Name = "separator2"
        Me.separator2.Size = New System.Drawing.Size(203, 6)
        '
        'mnuOverview
        '
        Me.mnuOverview.Name = "mnuOverview"
        Me.mnuOverview.Size = New System.Drawing.Size(206, 22)
        Me.mnuOverview.Text = "&Overview"
        Me.mnuOverview.ToolTipText = "Overview of all tools"
        '
        'separator3
        '
        Me.separator3.Name = "separator3"
        Me.separator3.Size = New System.Drawing.Size(203, 6)
        '
        'mnuCredits
        '
        Me.mnuCredits.Name = "mnuCredits"
        Me.mnuCredits.Size = New System.Drawing.Size(206, 22)
        Me.mnuCredits.Text = "&Credits"
        Me.mnuCredits.ToolTipText = "Tools used to build SimpleSolver"
        '
        'mnuAboutSS
        '
        Me.mnuAboutSS.Name = "mnuAboutSS"
        Me.mnuAboutSS.Size = New System.Drawing.Size(206, 22)
        Me.mnuAboutSS.Text = "&About SimpleSolver"
        '
        'txtResult
        '
        Me.txtResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResult.BackColor = System.Drawing.Color.White
        Me.txtResult.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtResult.DetectUrls = False
        Me.txtResult.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResult.HideSelection = False
        Me.txtResult.Location = New System.Drawing.Point(14, 186)
        Me.txtResult.Name = "txtResult"
        Me.txtResult.ReadOnly = True
        Me.txtResult.Size = New System.Drawing.Size(753, 498)
        Me.txtResult.TabIndex = 11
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
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(14, 161)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(129, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Output Data"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDoIt
        '
        Me.cmdDoIt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDoIt.BackColor = System.Drawing.Color.Lime
        Me.cmdDoIt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdDoIt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDoIt.Location = New System.Drawing.Point(796, 88)
        Me.cmdDoIt.Name = "cmdDoIt"
        Me.cmdDoIt.Size = New System.Drawing.Size(80, 29)
        Me.cmdDoIt.TabIndex = 36
        Me.cmdDoIt.TabStop = False
        Me.cmdDoIt.Text = "Go"
        Me.cmdDoIt.UseVisualStyleBackColor = False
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
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.ToolStripSeparator8, Me.SaveToolStripButton, Me.ToolStripSeparator4, Me.CopyToolStripButton, Me.ToolStripSeparator2, Me.HelpToolStripButton, Me.SaveToolStripButton2, Me.toolStripSeparator3, Me.PrintPreviewToolStripButton2, Me.PrintToolStripButton2, Me.PageSetupToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(931, 25)
        Me.ToolStrip1.TabIndex = 43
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
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.Text = "&Save"
        Me.SaveToolStripButton.ToolTipText = "Save Input (Data/Options)   Ctrl+S"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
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
        Me.SaveToolStripButton2.ToolTipText = "Save Output Data   Ctrl+T"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(6, 25)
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
        Me.PrintToolStripButton2.ToolTipText = "Print Output   Ctrl+P"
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
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 694)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(931, 22)
        Me.StatusStrip1.TabIndex = 51
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabel3
        '
        Me.StatusLabel3.Name = "StatusLabel3"
        Me.StatusLabel3.Size = New System.Drawing.Size(65, 17)
        Me.StatusLabel3.Text = "Ln 1   Col 1"
        '
        'CommonDialog1Open
        '
        Me.CommonDialog1Open.Title = "  Select MapFile"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(793, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(86, 25)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "Permute"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.BackColor = System.Drawing.Color.White
        Me.ComboBox1.ContextMenuStrip = Me.ContextMenuStrip2
        Me.ComboBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.ForeColor = System.Drawing.Color.Blue
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(771, 0)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(160, 23)
        Me.ComboBox1.TabIndex = 78
        Me.ComboBox1.Text = "Permutation Generator"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(61, 4)
        '
        'lblConstraints
        '
        Me.lblConstraints.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblConstraints.BackColor = System.Drawing.Color.White
        Me.lblConstraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConstraints.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConstraints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConstraints.Location = New System.Drawing.Point(788, 270)
        Me.lblConstraints.Name = "lblConstraints"
        Me.lblConstraints.Size = New System.Drawing.Size(100, 20)
        Me.lblConstraints.TabIndex = 90
        Me.lblConstraints.Text = "Constraints"
        Me.lblConstraints.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNumbers
        '
        Me.lblNumbers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNumbers.BackColor = System.Drawing.Color.White
        Me.lblNumbers.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumbers.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumbers.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumbers.Location = New System.Drawing.Point(788, 180)
        Me.lblNumbers.Name = "lblNumbers"
        Me.lblNumbers.Size = New System.Drawing.Size(100, 20)
        Me.lblNumbers.TabIndex = 91
        Me.lblNumbers.Text = "Numbers"
        Me.lblNumbers.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFormat
        '
        Me.lblFormat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFormat.BackColor = System.Drawing.Color.White
        Me.lblFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFormat.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormat.Location = New System.Drawing.Point(788, 422)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(100, 20)
        Me.lblFormat.TabIndex = 92
        Me.lblFormat.Text = "Format"
        Me.lblFormat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.rbCustomMB)
        Me.GroupBox4.Controls.Add(Me.rb250MB)
        Me.GroupBox4.Controls.Add(Me.rb50MB)
        Me.GroupBox4.Controls.Add(Me.rb10MB)
        Me.GroupBox4.Controls.Add(Me.txtCustomMB)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        Me.GroupBox4.Location = New System.Drawing.Point(779, 490)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(124, 122)
        Me.GroupBox4.TabIndex = 102
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = " Storage Limit "
        '
        'frmPermWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(931, 716)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.cbRevSortGroups)
        Me.Controls.Add(Me.cbSortGroups)
        Me.Controls.Add(Me.lblGroups)
        Me.Controls.Add(Me.txtGroups)
        Me.Controls.Add(Me.cmdDoIt)
        Me.Controls.Add(Me.cbSum)
        Me.Controls.Add(Me.cbStart_1)
        Me.Controls.Add(Me.lblFormat)
        Me.Controls.Add(Me.lblNumbers)
        Me.Controls.Add(Me.lblConstraints)
        Me.Controls.Add(Me.lblSearchCount)
        Me.Controls.Add(Me.cbNumberFile)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.lblSumLimit)
        Me.Controls.Add(Me.txtSumLimit)
        Me.Controls.Add(Me.lblNewVersion)
        Me.Controls.Add(Me.txtPermBase)
        Me.Controls.Add(Me.lblBaseNumber)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPermWidth)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.cbSpace)
        Me.Controls.Add(Me.cbRevSort)
        Me.Controls.Add(Me.cbUnique)
        Me.Controls.Add(Me.cbAlign)
        Me.Controls.Add(Me.cbMapNames)
        Me.Controls.Add(Me.cbSort)
        Me.Controls.Add(Me.cbCalculateOnly)
        Me.Controls.Add(Me.cbStart_0)
        Me.Controls.Add(Me.txtResult)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 42)
        Me.MinimumSize = New System.Drawing.Size(400, 400)
        Me.Name = "frmPermWindow"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
