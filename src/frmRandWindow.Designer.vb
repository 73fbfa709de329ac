<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmRandWindow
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
    Public WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRandHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Public WithEvents lblCount As System.Windows.Forms.Label
    Public WithEvents txtCount As System.Windows.Forms.TextBox
    Public WithEvents lblBase As System.Windows.Forms.Label
    Public WithEvents txtRandBase As System.Windows.Forms.TextBox
    Public WithEvents lblWidth As System.Windows.Forms.Label
    Public WithEvents txtRandWidth As System.Windows.Forms.TextBox
    Public WithEvents cmdDoIt As System.Windows.Forms.Button
    Public WithEvents lblOutput As System.Windows.Forms.Label
    Public WithEvents txtResult As System.Windows.Forms.RichTextBox
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRandHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.lblCount = New System.Windows.Forms.Label
        Me.txtCount = New System.Windows.Forms.TextBox
        Me.lblBase = New System.Windows.Forms.Label
        Me.txtRandBase = New System.Windows.Forms.TextBox
        Me.lblWidth = New System.Windows.Forms.Label
        Me.txtRandWidth = New System.Windows.Forms.TextBox
        Me.cmdDoIt = New System.Windows.Forms.Button
        Me.lblOutput = New System.Windows.Forms.Label
        Me.txtResult = New System.Windows.Forms.RichTextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(640, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRandHelp})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Text = "&Help"
        '
        'mnuRandHelp
        '
        Me.mnuRandHelp.Name = "mnuRandHelp"
        Me.mnuRandHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuRandHelp.Text = "Random Generator Help"
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.BackColor = System.Drawing.Color.White
        Me.ComboBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.ForeColor = System.Drawing.Color.Blue
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(440, 0)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(196, 23)
        Me.ComboBox1.TabIndex = 9
        Me.ComboBox1.TabStop = False
        '
        'lblCount
        '
        Me.lblCount.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.Location = New System.Drawing.Point(20, 40)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(100, 20)
        Me.lblCount.Text = "Count"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtCount
        '
        Me.txtCount.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtCount.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCount.Location = New System.Drawing.Point(35, 64)
        Me.txtCount.MaxLength = 6
        Me.txtCount.Name = "txtCount"
        Me.txtCount.Size = New System.Drawing.Size(70, 22)
        Me.txtCount.TabIndex = 1
        Me.txtCount.Text = "10"
        Me.txtCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblBase
        '
        Me.lblBase.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBase.Location = New System.Drawing.Point(140, 40)
        Me.lblBase.Name = "lblBase"
        Me.lblBase.Size = New System.Drawing.Size(100, 20)
        Me.lblBase.Text = "Base Number"
        Me.lblBase.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRandBase
        '
        Me.txtRandBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRandBase.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRandBase.Location = New System.Drawing.Point(160, 64)
        Me.txtRandBase.MaxLength = 2
        Me.txtRandBase.Name = "txtRandBase"
        Me.txtRandBase.Size = New System.Drawing.Size(60, 22)
        Me.txtRandBase.TabIndex = 2
        Me.txtRandBase.Text = "10"
        Me.txtRandBase.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblWidth
        '
        Me.lblWidth.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidth.Location = New System.Drawing.Point(250, 40)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(120, 20)
        Me.lblWidth.Text = "Number of Digits"
        Me.lblWidth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRandWidth
        '
        Me.txtRandWidth.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtRandWidth.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRandWidth.Location = New System.Drawing.Point(280, 64)
        Me.txtRandWidth.MaxLength = 2
        Me.txtRandWidth.Name = "txtRandWidth"
        Me.txtRandWidth.Size = New System.Drawing.Size(60, 22)
        Me.txtRandWidth.TabIndex = 3
        Me.txtRandWidth.Text = "4"
        Me.txtRandWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdDoIt
        '
        Me.cmdDoIt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDoIt.BackColor = System.Drawing.Color.Lime
        Me.cmdDoIt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdDoIt.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDoIt.Location = New System.Drawing.Point(520, 60)
        Me.cmdDoIt.Name = "cmdDoIt"
        Me.cmdDoIt.Size = New System.Drawing.Size(80, 29)
        Me.cmdDoIt.TabIndex = 4
        Me.cmdDoIt.Text = "Go"
        Me.cmdDoIt.UseVisualStyleBackColor = False
        '
        'lblOutput
        '
        Me.lblOutput.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutput.Location = New System.Drawing.Point(14, 100)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.Size = New System.Drawing.Size(120, 20)
        Me.lblOutput.Text = "Output Data"
        '
        'txtResult
        '
        Me.txtResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResult.BackColor = System.Drawing.Color.White
        Me.txtResult.DetectUrls = False
        Me.txtResult.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResult.HideSelection = False
        Me.txtResult.Location = New System.Drawing.Point(14, 122)
        Me.txtResult.Name = "txtResult"
        Me.txtResult.ReadOnly = True
        Me.txtResult.Size = New System.Drawing.Size(612, 340)
        Me.txtResult.TabIndex = 5
        Me.txtResult.TabStop = False
        Me.txtResult.Text = ""
        Me.txtResult.WordWrap = False
        '
        'Timer1
        '
        '
        'frmRandWindow
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(640, 476)
        Me.Controls.Add(Me.txtResult)
        Me.Controls.Add(Me.lblOutput)
        Me.Controls.Add(Me.cmdDoIt)
        Me.Controls.Add(Me.txtRandWidth)
        Me.Controls.Add(Me.lblWidth)
        Me.Controls.Add(Me.txtRandBase)
        Me.Controls.Add(Me.lblBase)
        Me.Controls.Add(Me.txtCount)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmRandWindow"
        Me.Text = " RAND"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

    Private QPC1 As Long
    Private form_loaded As Boolean = False
    Private rd_Timer1_count As Integer = 0
End Class
