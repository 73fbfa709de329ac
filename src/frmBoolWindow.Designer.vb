Partial Friend Class frmBoolWindow
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents mnuSaveOutput As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPrintInput As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPrintOutput As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents File As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuCut As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPaste As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuZoomIncrease As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuZoomDecrease As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents View As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuExamples As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuBoolHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuOverview As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents seperator As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuAboutSS As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents txtOutFormat As System.Windows.Forms.TextBox
	Public WithEvents txtResult As System.Windows.Forms.RichTextBox
	Public WithEvents txtEquation As System.Windows.Forms.RichTextBox
	Public WithEvents lblFormat As System.Windows.Forms.Label
	Public WithEvents lblSplit As System.Windows.Forms.Label
	Public WithEvents lblOptions As System.Windows.Forms.Label
	Public WithEvents lblOutput As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
#End Region
End Class
