Partial Class frmLddWindow
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLddWindow))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PartsListBox = New System.Windows.Forms.ListBox
        Me.ComboBoxSignals = New System.Windows.Forms.ComboBox
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ComboBoxEditParts = New System.Windows.Forms.ComboBox
        Me.cmdDoIt = New System.Windows.Forms.Button
        Me.lblNewVersion = New System.Windows.Forms.LinkLabel
        Me.LogicGatesLabel = New System.Windows.Forms.Label
        Me.lblBlock = New System.Windows.Forms.Label
        Me.lblSchematic = New System.Windows.Forms.Label
        Me.lblAddToLibrary = New System.Windows.Forms.Label
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.lblSearchCount = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPageSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewDesignFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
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
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRedo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuComments = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomIncrease = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomDecrease = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomNormal = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLscHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPartData = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuComputer = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMetastability = New System.Windows.Forms.ToolStripMenuItem
        Me.seperator = New System.Windows.Forms.ToolStripSeparator
        Me.mnuWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUpdates = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSupport = New System.Windows.Forms.ToolStripMenuItem
        Me.separator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuOverview = New System.Windows.Forms.ToolStripMenuItem
        Me.separator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCredits = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAboutSS = New System.Windows.Forms.ToolStripMenuItem
        Me.Example_hdr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSSI_Examples = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMSI_Examples = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuComputer_Examples = New System.Windows.Forms.ToolStripMenuItem
        Me.txtEquation = New System.Windows.Forms.RichTextBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditInputsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeletePartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.UnDoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ReDoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PageSetupToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.StatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.MainMenu1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PartsListBox
        '
        Me.PartsListBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PartsListBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PartsListBox.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PartsListBox.FormattingEnabled = True
        Me.PartsListBox.HorizontalScrollbar = True
        Me.PartsListBox.ItemHeight = 14
        Me.PartsListBox.Location = New System.Drawing.Point(20, 267)
        Me.PartsListBox.Name = "PartsListBox"
        Me.PartsListBox.Size = New System.Drawing.Size(160, 242)
        Me.PartsListBox.TabIndex = 62
        Me.ToolTip1.SetToolTip(Me.PartsListBox, "Click to add part(s)")
        '
        'ComboBoxSignals
        '
        Me.ComboBoxSignals.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBoxSignals.ContextMenuStrip = Me.ContextMenuStrip2
        Me.ComboBoxSignals.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ComboBoxSignals.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxSignals.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxSignals.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComboBoxSignals.ItemHeight = 14
        Me.ComboBoxSignals.Location = New System.Drawing.Point(20, 210)
        Me.ComboBoxSignals.Name = "ComboBoxSignals"
        Me.ComboBoxSignals.Size = New System.Drawing.Size(160, 22)
        Me.ComboBoxSignals.TabIndex = 70
        Me.ComboBoxSignals.TabStop = False
        Me.ComboBoxSignals.Text = "           Signals"
        Me.ToolTip1.SetToolTip(Me.ComboBoxSignals, "Add-Rename-Delete input signals or comparison words")
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(61, 4)
        '
        'ComboBoxEditParts
        '
        Me.ComboBoxEditParts.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBoxEditParts.ContextMenuStrip = Me.ContextMenuStrip2
        Me.ComboBoxEditParts.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ComboBoxEditParts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxEditParts.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxEditParts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComboBoxEditParts.ItemHeight = 14
        Me.ComboBoxEditParts.Location = New System.Drawing.Point(20, 525)
        Me.ComboBoxEditParts.Name = "ComboBoxEditParts"
        Me.ComboBoxEditParts.Size = New System.Drawing.Size(160, 22)
        Me.ComboBoxEditParts.TabIndex = 71
        Me.ComboBoxEditParts.TabStop = False
        Me.ComboBoxEditParts.Text = "  Edit Parts / Output"
        Me.ToolTip1.SetToolTip(Me.ComboBoxEditParts, "Edit part or output connector")
        '
        'cmdDoIt
        '
        Me.cmdDoIt.BackColor = System.Drawing.Color.Lime
        Me.cmdDoIt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdDoIt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDoIt.Location = New System.Drawing.Point(34, 567)
        Me.cmdDoIt.Name = "cmdDoIt"
        Me.cmdDoIt.Size = New System.Drawing.Size(120, 29)
        Me.cmdDoIt.TabIndex = 1
        Me.cmdDoIt.TabStop = False
        Me.cmdDoIt.Text = "Simulate"
        Me.ToolTip1.SetToolTip(Me.cmdDoIt, "Show Simulation window")
        Me.cmdDoIt.UseVisualStyleBackColor = False
        '
        'lblNewVersion
        '
        Me.lblNewVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNewVersion.AutoSize = True
        Me.lblNewVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewVersion.Location = New System.Drawing.Point(476, 7)
        Me.lblNewVersion.Name = "lblNewVersion"
        Me.lblNewVersion.Size = New System.Drawing.Size(116, 14)
        Me.lblNewVersion.TabIndex = 72
        Me.lblNewVersion.TabStop = True
        Me.lblNewVersion.Text = "New Version Available"
        Me.ToolTip1.SetToolTip(Me.lblNewVersion, "Open web site Download Links page")
        Me.lblNewVersion.Visible = False
        '
        'LogicGatesLabel
        '
        Me.LogicGatesLabel.Image = CType(resources.GetObject("LogicGatesLabel.Image"), System.Drawing.Image)
        Me.LogicGatesLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LogicGatesLabel.Location = New System.Drawing.Point(204, 60)
        Me.LogicGatesLabel.Name = "LogicGatesLabel"
        Me.LogicGatesLabel.Size = New System.Drawing.Size(461, 50)
        Me.LogicGatesLabel.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.LogicGatesLabel, "Part types - inverter, and, or, nand, nor, xor, xnor gates, D flip-flops")
        '
        'lblBlock
        '
        Me.lblBlock.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBlock.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBlock.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBlock.Location = New System.Drawing.Point(38, 167)
        Me.lblBlock.Name = "lblBlock"
        Me.lblBlock.Size = New System.Drawing.Size(125, 22)
        Me.lblBlock.TabIndex = 74
        Me.lblBlock.Text = "Macro Block"
        Me.lblBlock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblBlock, "Create  Macro Block of schematic drawing")
        '
        'lblSchematic
        '
        Me.lblSchematic.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblSchematic.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSchematic.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSchematic.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchematic.Location = New System.Drawing.Point(38, 145)
        Me.lblSchematic.Name = "lblSchematic"
        Me.lblSchematic.Size = New System.Drawing.Size(125, 22)
        Me.lblSchematic.TabIndex = 75
        Me.lblSchematic.Text = "Schematic"
        Me.lblSchematic.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblSchematic, "Edit Schematic drawing")
        '
        'lblAddToLibrary
        '
        Me.lblAddToLibrary.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblAddToLibrary.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblAddToLibrary.Enabled = False
        Me.lblAddToLibrary.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddToLibrary.Location = New System.Drawing.Point(38, 300)
        Me.lblAddToLibrary.Name = "lblAddToLibrary"
        Me.lblAddToLibrary.Size = New System.Drawing.Size(125, 22)
        Me.lblAddToLibrary.TabIndex = 76
        Me.lblAddToLibrary.Text = "Add Part to Library"
        Me.lblAddToLibrary.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblAddToLibrary, "Add Macro Block to Parts Library")
        Me.lblAddToLibrary.Visible = False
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
        Me.txtSearch.Location = New System.Drawing.Point(612, 116)
        Me.txtSearch.Multiline = True
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSearch.Size = New System.Drawing.Size(100, 22)
        Me.txtSearch.TabIndex = 88
        Me.txtSearch.TabStop = False
        Me.txtSearch.Text = "Search"
        Me.ToolTip1.SetToolTip(Me.txtSearch, "Search the Design Window")
        Me.txtSearch.WordWrap = False
        '
        'lblSearchCount
        '
        Me.lblSearchCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSearchCount.BackColor = System.Drawing.Color.AliceBlue
        Me.lblSearchCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSearchCount.Location = New System.Drawing.Point(711, 116)
        Me.lblSearchCount.Name = "lblSearchCount"
        Me.lblSearchCount.Size = New System.Drawing.Size(46, 22)
        Me.lblSearchCount.TabIndex = 90
        Me.lblSearchCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblSearchCount, "Search Count - Limited to 100 per search")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.Location = New System.Drawing.Point(54, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 54)
        Me.Label3.TabIndex = 59
        '
        'MainMenu1
        '
        Me.MainMenu1.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuZoom, Me.mnuOptions, Me.mnuHelp, Me.Example_hdr, Me.mnuSSI_Examples, Me.mnuMSI_Examples, Me.mnuComputer_Examples})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.ShowItemToolTips = True
        Me.MainMenu1.Size = New System.Drawing.Size(784, 24)
        Me.MainMenu1.TabIndex = 19
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.mnuSaveAs, Me.mnuPageSetup, Me.mnuPrint, Me.ToolStripSeparator6, Me.mnuViewDesignFile, Me.ToolStripSeparator7, Me.mnuRecent1, Me.mnuRecent2, Me.mnuRecent3, Me.mnuRecent4, Me.mnuRecent5, Me.mnuRecent6, Me.mnuRecent7, Me.mnuRecent8, Me.mnuRecent9})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNew.Size = New System.Drawing.Size(200, 22)
        Me.mnuNew.Text = "&New"
        Me.mnuNew.ToolTipText = "Start a new circuit design"
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Size = New System.Drawing.Size(200, 22)
        Me.mnuOpen.Text = "&Open"
        Me.mnuOpen.ToolTipText = "Open Design file"
        '
        'mnuSave
        '
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSave.Size = New System.Drawing.Size(200, 22)
        Me.mnuSave.Text = "&Save"
        Me.mnuSave.ToolTipText = "Save Design file changes"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Size = New System.Drawing.Size(200, 22)
        Me.mnuSaveAs.Text = "Save &As"
        Me.mnuSaveAs.ToolTipText = "Save Design file - As"
        '
        'mnuPageSetup
        '
        Me.mnuPageSetup.Name = "mnuPageSetup"
        Me.mnuPageSetup.Size = New System.Drawing.Size(200, 22)
        Me.mnuPageSetup.Text = "Page Set&up"
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuPrint.Size = New System.Drawing.Size(200, 22)
        Me.mnuPrint.Text = "&Print"
        Me.mnuPrint.ToolTipText = "Print Design Window"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(197, 6)
        '
        'mnuViewDesignFile
        '
        Me.mnuViewDesignFile.Name = "mnuViewDesignFile"
        Me.mnuViewDesignFile.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.mnuViewDesignFile.Size = New System.Drawing.Size(200, 22)
        Me.mnuViewDesignFile.Text = "&View Design File"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(197, 6)
        '
        'mnuRecent1
        '
        Me.mnuRecent1.Name = "mnuRecent1"
        Me.mnuRecent1.Size = New System.Drawing.Size(200, 22)
        Me.mnuRecent1.Text = "1"
        '
        'mnuRecent2
        '
        Me.mnuRecent2.Name = "mnuRecent2"
        Me.mnuRecent2.Size = New System.Drawing.Size(200, 22)
        Me.mnuRecent2.Text = "2"
        '
        'mnuRecent3
        '
        Me.mnuRecent3.Name = "mnuRecent3"
        Me.mnuRecent3.Size = New System.Drawing.Size(200, 22)
        Me.mnuRecent3.Text = "3"
        '
        'mnuRecent4
        '
        Me.mnuRecent4.Name = "mnuRecent4"
        Me.mnuRecent4.Size = New System.Drawing.Size(200, 22)
        Me.mnuRecent4.Text = "4"
        '
        'mnuRecent5
        '
        Me.mnuRecent5.Name = "mnuRecent5"
        Me.mnuRecent5.Size = New System.Drawing.Size(200, 22)
        Me.mnuRecent5.Text = "5"
        '
        'mnuRecent6
        '
        Me.mnuRecent6.Name = "mnuRecent6"
        Me.mnuRecent6.Size = New System.Drawing.Size(200, 22)
        Me.mnuRecent6.Text = "6"
        '
        'mnuRecent7
        '
        Me.mnuRecent7.Name = "mnuRecent7"
        Me.mnuRecent7.Size = New System.Drawing.Size(200, 22)
        Me.mnuRecent7.Text = "7"
        '
        'mnuRecent8
        '
        Me.mnuRecent8.Name = "mnuRecent8"
        Me.mnuRecent8.Size = New System.Drawing.Size(200, 22)
        Me.mnuRecent8.Text = "8"
        '
        'mnuRecent9
        '
        Me.mnuRecent9.Name = "mnuRecent9"
        Me.mnuRecent9.Size = New System.Drawing.Size(200, 22)
        Me.mnuRecent9.Text = "9"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopy, Me.mnuSelectAll, Me.ToolStripSeparator2, Me.mnuUndo, Me.mnuRedo, Me.ToolStripSeparator1, Me.mnuComments})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopy.Size = New System.Drawing.Size(324, 22)
        Me.mnuCopy.Text = "&Copy"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuSelectAll.Size = New System.Drawing.Size(324, 22)
        Me.mnuSelectAll.Text = "&Select All"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(321, 6)
        '
        'mnuUndo
        '
        Me.mnuUndo.Enabled = False
        Me.mnuUndo.Name = "mnuUndo"
        Me.mnuUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuUndo.Size = New System.Drawing.Size(324, 22)
        Me.mnuUndo.Text = "&Undo Design and/or Simulation change"
        '
        'mnuRedo
        '
        Me.mnuRedo.Enabled = False
        Me.mnuRedo.Name = "mnuRedo"
        Me.mnuRedo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.mnuRedo.Size = New System.Drawing.Size(324, 22)
        Me.mnuRedo.Text = "&Redo Design and/or Simulation change"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(321, 6)
        '
        'mnuComments
        '
        Me.mnuComments.Name = "mnuComments"
        Me.mnuComments.Size = New System.Drawing.Size(324, 22)
        Me.mnuComments.Text = "Edit &Design Comments"
        Me.mnuComments.ToolTipText = "Edit Design file comments"
        '
        'mnuZoom
        '
        Me.mnuZoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuZoomIncrease, Me.mnuZoomDecrease, Me.mnuZoomNormal})
        Me.mnuZoom.Name = "mnuZoom"
        Me.mnuZoom.Size = New System.Drawing.Size(51, 20)
        Me.mnuZoom.Text = "&Zoom"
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
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLscHelp, Me.mnuPartData, Me.mnuComputer, Me.mnuMetastability, Me.seperator, Me.mnuWeb, Me.mnuUpdates, Me.mnuSupport, Me.separator2, Me.mnuOverview, Me.separator3, Me.mnuCredits, Me.mnuAboutSS})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuLscHelp
        '
        Me.mnuLscHelp.Name = "mnuLscHelp"
        Me.mnuLscHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuLscHelp.Size = New System.Drawing.Size(222, 22)
        Me.mnuLscHelp.Text = "Logic Design Draw  Hel&p"
        '
        'mnuPartData
        '
        Me.mnuPartData.Name = "mnuPartData"
        Me.mnuPartData.Size = New System.Drawing.Size(222, 22)
        Me.mnuPartData.Text = "&Logic Parts Data"
        '
        'mnuComputer
        '
        Me.mnuComputer.Name = "mnuComputer"
        Me.mnuComputer.Size = New System.Drawing.Size(222, 22)
        Me.mnuComputer.Text = "8-&Bit Computer"
        '
        'mnuMetastability
        '
        Me.mnuMetastability.Name = "mnuMetastability"
        Me.mnuMetastability.Size = New System.Drawing.Size(222, 22)
        Me.mnuMetastability.Text = "&Metastability"
        Me.mnuMetastability.ToolTipText = "Metastable Oscillation"
        '
        'seperator
        '
        Me.seperator.Name = "seperator"
        Me.seperator.Size = New System.Drawing.Size(219, 6)
        '
        'mnuWeb
        '
        Me.mnuWeb.Name = "mnuWeb"
        Me.mnuWeb.Size = New System.Drawing.Size(222, 22)
        Me.mnuWeb.Text = "SimpleSolver on the &Web"
        Me.mnuWeb.ToolTipText = "open web site Home page"
        '
        'mnuUpdates
        '
        Me.mnuUpdates.Name = "mnuUpdates"
        Me.mnuUpdates.Size = New System.Drawing.Size(222, 22)
        Me.mnuUpdates.Text = "Check for &Updates"
        Me.mnuUpdates.ToolTipText = "Open web site Download Links page"
        '
        'mnuSupport
        '
        Me.mnuSupport.Name = "mnuSupport"
        Me.mnuSupport.Size = New System.Drawing.Size(222, 22)
        Me.mnuSupport.Text = "Technical &Support"
        Me.mnuSupport.ToolTipText = "Report problems or bugs, or suggest ideas for improvements"
        '
        'separator2
        '
        Me.separator2.Name = "separator2"
        Me.separator2.Size = New System.Drawing.Size(219, 6)
        '
        'mnuOverview
        '
        Me.mnuOverview.Name = "mnuOverview"
        Me.mnuOverview.Size = New System.Drawing.Size(222, 22)
        Me.mnuOverview.Text = "&Overview"
        Me.mnuOverview.ToolTipText = "Overview of all tools"
        '
        'separator3
        '
        Me.separator3.Name = "separator3"
        Me.separator3.Size = New System.Drawing.Size(219, 6)
        '
        'mnuCredits
        '
        Me.mnuCredits.Name = "mnuCredits"
        Me.mnuCredits.Size = New System.Drawing.Size(222, 22)
        Me.mnuCredits.Text = "&Credits"
        Me.mnuCredits.ToolTipText = "Tools used to build SimpleSolver"
        '
        'mnuAboutSS
        '
        Me.mnuAboutSS.Name = "mnuAboutSS"
        Me.mnuAboutSS.Size = New System.Drawing.Size(222, 22)
        Me.mnuAboutSS.Text = "&About SimpleSolver"
        '
        'Example_hdr
        '
        Me.Example_hdr.Margin = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Me.Example_hdr.Name = "Example_hdr"
        Me.Example_hdr.Padding = New System.Windows.Forms.Padding(0)
        Me.Example_hdr.Size = New System.Drawing.Size(74, 20)
        Me.Example_hdr.Text = "EXAMPLES :"
        '
        'mnuSSI_Examples
        '
        Me.mnuSSI_Examples.Name = "mnuSSI_Examples"
        Me.mnuSSI_Examples.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.mnuSSI_Examples.Size = New System.Drawing.Size(62, 20)
        Me.mnuSSI_Examples.Text = "&Primitive"
        '
        'mnuMSI_Examples
        '
        Me.mnuMSI_Examples.Name = "mnuMSI_Examples"
        Me.mnuMSI_Examples.Size = New System.Drawing.Size(39, 20)
        Me.mnuMSI_Examples.Text = "&MSI"
        '
        'mnuComputer_Examples
        '
        Me.mnuComputer_Examples.Name = "mnuComputer_Examples"
        Me.mnuComputer_Examples.Size = New System.Drawing.Size(73, 20)
        Me.mnuComputer_Examples.Text = "&Computer"
        Me.mnuComputer_Examples.ToolTipText = "Computer Examples"
        '
        'txtEquation
        '
        Me.txtEquation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEquation.BackColor = System.Drawing.Color.White
        Me.txtEquation.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtEquation.EnableAutoDragDrop = True
        Me.txtEquation.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEquation.HideSelection = False
        Me.txtEquation.Location = New System.Drawing.Point(199, 144)
        Me.txtEquation.Name = "txtEquation"
        Me.txtEquation.ReadOnly = True
        Me.txtEquation.Size = New System.Drawing.Size(568, 469)
        Me.txtEquation.TabIndex = 8
        Me.txtEquation.TabStop = False
        Me.txtEquation.Text = ""
        Me.txtEquation.WordWrap = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditInputsToolStripMenuItem, Me.DeletePartToolStripMenuItem, Me.ToolStripSeparator5, Me.CopyToolStripMenuItem, Me.SelectAllToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(132, 98)
        '
        'EditInputsToolStripMenuItem
        '
        Me.EditInputsToolStripMenuItem.Name = "EditInputsToolStripMenuItem"
        Me.EditInputsToolStripMenuItem.Size = New System.Drawing.Size(Recent_Doc_Start, 22)
        Me.EditInputsToolStripMenuItem.Text = "Edit Inputs"
        '
        'DeletePartToolStripMenuItem
        '
        Me.DeletePartToolStripMenuItem.Name = "DeletePartToolStripMenuItem"
        Me.DeletePartToolStripMenuItem.Size = New System.Drawing.Size(Recent_Doc_Start, 22)
        Me.DeletePartToolStripMenuItem.Text = "Delete Part"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(128, 6)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(Recent_Doc_Start, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(Recent_Doc_Start, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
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
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator4, Me.CopyToolStripButton, Me.UnDoToolStripButton, Me.ReDoToolStripButton, Me.toolStripSeparator, Me.PrintPreviewToolStripButton, Me.PrintToolStripButton, Me.PageSetupToolStripButton, Me.toolStripSeparator3, Me.HelpToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip1.TabIndex = 49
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
        Me.OpenToolStripButton.ToolTipText = "Open Design"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.Text = "&Save"
        Me.SaveToolStripButton.ToolTipText = "Save   Ctrl+S"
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
        'UnDoToolStripButton
        '
        Me.UnDoToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UnDoToolStripButton.Image = CType(resources.GetObject("UnDoToolStripButton.Image"), System.Drawing.Image)
        Me.UnDoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UnDoToolStripButton.Name = "UnDoToolStripButton"
        Me.UnDoToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.UnDoToolStripButton.Text = "Undo"
        Me.UnDoToolStripButton.ToolTipText = "UnDo   Ctrl+Z"
        '
        'ReDoToolStripButton
        '
        Me.ReDoToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ReDoToolStripButton.Image = CType(resources.GetObject("ReDoToolStripButton.Image"), System.Drawing.Image)
        Me.ReDoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ReDoToolStripButton.Name = "ReDoToolStripButton"
        Me.ReDoToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ReDoToolStripButton.Text = "ReDo"
        Me.ReDoToolStripButton.ToolTipText = "ReDo   Ctrl+Y"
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
        Me.PrintPreviewToolStripButton.ToolTipText = "Print Preview"
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintToolStripButton.Text = "&Print"
        Me.PrintToolStripButton.ToolTipText = "Print   Ctrl+P"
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
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel1, Me.StatusLabel4, Me.StatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 628)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(784, 22)
        Me.StatusStrip1.TabIndex = 51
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
        'StatusLabel2
        '
        Me.StatusLabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.StatusLabel2.Name = "StatusLabel2"
        Me.StatusLabel2.Size = New System.Drawing.Size(94, 17)
        Me.StatusLabel2.Text = "                             "
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(196, 123)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 18)
        Me.Label1.TabIndex = 69
        Me.Label1.Text = "Design Window"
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
        Me.ComboBox1.TabIndex = 77
        Me.ComboBox1.Text = "Logic Designer - Draw"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(40, 246)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 18)
        Me.Label2.TabIndex = 89
        Me.Label2.Text = "Parts Library"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmLddWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(784, 650)
        Me.Controls.Add(Me.lblSearchCount)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.lblAddToLibrary)
        Me.Controls.Add(Me.lblSchematic)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.lblNewVersion)
        Me.Controls.Add(Me.ComboBoxEditParts)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblBlock)
        Me.Controls.Add(Me.LogicGatesLabel)
        Me.Controls.Add(Me.ComboBoxSignals)
        Me.Controls.Add(Me.cmdDoIt)
        Me.Controls.Add(Me.PartsListBox)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.txtEquation)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 42)
        Me.MinimumSize = New System.Drawing.Size(400, 400)
        Me.Name = "frmLddWindow"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
