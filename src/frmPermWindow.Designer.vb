<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmPermWindow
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents mnuSaveOutput As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPrintOutput As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents File As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuZoomIncrease As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuZoomDecrease As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents View As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPermHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOverview As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents seperator As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuAboutSS As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents txtPermWidth As System.Windows.Forms.TextBox
	Public WithEvents txtPermBase As System.Windows.Forms.TextBox
    Public WithEvents txtResult As System.Windows.Forms.RichTextBox
    Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents lblBaseNumber As System.Windows.Forms.Label
	Public WithEvents cmdDoIt As System.Windows.Forms.Button
    Public WithEvents cbSort As System.Windows.Forms.CheckBox
    Public WithEvents cbCalculateOnly As System.Windows.Forms.CheckBox
    Public WithEvents cbStart_0 As System.Windows.Forms.CheckBox
    Public WithEvents cbUnique As System.Windows.Forms.CheckBox
    Public WithEvents cbRevSort As System.Windows.Forms.CheckBox
    Public WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Public WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Public WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Public WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Public WithEvents mnuPageSetup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuWeb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents separator2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents cbMapNames As System.Windows.Forms.CheckBox
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Public WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Public WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents PageSetupToolStripButton As System.Windows.Forms.ToolStripButton
    Public WithEvents CopyToolStripButton As System.Windows.Forms.ToolStripButton
    Public WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
	Public WithEvents SaveToolStripButton2 As System.Windows.Forms.ToolStripButton
    Public WithEvents PrintPreviewToolStripButton2 As System.Windows.Forms.ToolStripButton
    Public WithEvents PrintToolStripButton2 As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSupport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents cbAlign As System.Windows.Forms.CheckBox
    Public WithEvents cbSpace As System.Windows.Forms.CheckBox
    Public WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Public WithEvents StatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents mnuLoadMapFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents CommonDialog1Open As OpenFileDialog
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents mnuZoomNormal As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuUpdates As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents separator3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuCredits As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lblNewVersion As System.Windows.Forms.LinkLabel
    Public WithEvents lblSumLimit As System.Windows.Forms.Label
    Public WithEvents txtSumLimit As System.Windows.Forms.TextBox
    Public WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Public WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Public WithEvents txtSearch As System.Windows.Forms.TextBox
    Public WithEvents cbNumberFile As System.Windows.Forms.CheckBox
    Public WithEvents lblSearchCount As System.Windows.Forms.Label
    Public WithEvents lblConstraints As System.Windows.Forms.Label
    Public WithEvents lblNumbers As System.Windows.Forms.Label
    Public WithEvents lblFormat As System.Windows.Forms.Label
    Public WithEvents cbStart_1 As System.Windows.Forms.CheckBox
    Public WithEvents cbSum As System.Windows.Forms.CheckBox
    Public WithEvents mnuLoadNumberFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuRecent1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRecent2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRecent3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRecent4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRecent5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRecent6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRecent7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRecent8 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRecent9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuExamples As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Public WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Public WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuComments As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSaveInput As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lblGroups As Label
    Public WithEvents txtGroups As TextBox
    Public WithEvents cbSortGroups As CheckBox
    Public WithEvents cbRevSortGroups As CheckBox
    Public WithEvents mnuOptions As ToolStripMenuItem
    Public WithEvents txtCustomMB As TextBox
    Public WithEvents GroupBox4 As GroupBox
    Public WithEvents rbCustomMB As RadioButton
    Public WithEvents rb250MB As RadioButton
    Public WithEvents rb50MB As RadioButton
    Public WithEvents rb10MB As RadioButton
    Public WithEvents Label1 As Label
#End Region

    Private Const Recent_Doc_Start As Integer = 141
    Private QPC1 As Long
    Private NumberFile_Line_count As Integer = 0
    Private MapFile_Path As String = ""
    Private NumberFile_Path As String = ""
    Private n_w_array(999, 999) As Double
    Private PERM_Header As String = ""
    Private Base_Number As Integer = 0
    Private txtPermBase_saved As String = ""
    Private Number_of_Digits As Integer = 0
    Private Number_of_Permutations_Max As Double = 0
    Private Number_of_Permutations_Constrained As Double = 0
    Private Constrained_Count_can_be_Calculated As Boolean = False
    Private Spec_Text_after_Load_or_Save() As String
    Private Rqmts_Spec_File_Name As String = ""
    Private form_loaded As Boolean = False
    Private Max_length_of_Perm_string As Integer = 0
    Private txtResult_InFocus As Boolean = False
    Private txtResultText_is_not_Empty As Boolean = False
    Private fontSizeMem As Single
    Friend DoIt_Clicked As Boolean = False
    Private First_click As Boolean = False
    Private Search_Count As Integer
End Class
