Partial Friend Class frmSynWindow
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code"
	''' <summary>
	''' Each field is declared WithEvents, so any method with a Handles clause on it stays attached
	''' to whatever object is currently assigned to the field, and assigning a new item moves those
	''' handlers to it.
	''' </summary>
	Public WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSaveInput As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSaveOutput As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPrintInput As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPrintOutput As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' Inside this class the unqualified name File resolves to this menu item field rather than
	''' System.IO.File, so any file-system call written here needs the full namespace.
	''' </summary>
	Public WithEvents File As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuCut As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPaste As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuZoomIncrease As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuZoomDecrease As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents View As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuS_A As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSynHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuOverview As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents seperator As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuAboutSS As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' Being Public, the menu strip and every control below can be read or replaced from other
	''' code; setting one to Nothing detaches its Handles-clause handlers.
	''' </summary>
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	''' <summary>
	''' RichTextBox keeps per-character formatting and a ZoomFactor property, which a plain TextBox
	''' lacks.
	''' </summary>
	Public WithEvents txtResult As System.Windows.Forms.RichTextBox
	Public WithEvents txtEquation As System.Windows.Forms.RichTextBox
	Public WithEvents lblSplit As System.Windows.Forms.Label
	Public WithEvents lblOutputOptions As System.Windows.Forms.Label
	Public WithEvents lblOutput As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
#End Region
End Class
