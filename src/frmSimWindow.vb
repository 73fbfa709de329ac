<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSimWindow
    Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Declares the controls of a Windows Forms window and the private fields that hold its runtime
	''' state. The controls include two RichTextBox panes, a main menu and a toolbar with file,
	''' edit, view and help commands, and output-option check boxes. They also include radio-button
	''' groups, file, print and page-setup dialogs, a status bar and a timer. Controls declared
	''' WithEvents can be bound to handlers through Handles clauses anywhere in the partial class.
	''' The fields after the controls carry flags, snapshots, layout measurements and counters
	''' between event handlers, so a handler that reads one depends on an earlier handler having set
	''' it.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Public on a member of a Friend class still limits access to this assembly; the open and save
    ''' dialogs return DialogResult.OK only when the user confirms a file name.
    ''' </summary>
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusBar_Insert As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuRecent1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecent9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents mnuZoomNormal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbNetlist As System.Windows.Forms.CheckBox
    Friend WithEvents mnuUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCredits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogicGatesLabel As System.Windows.Forms.Label
    Friend WithEvents UnDoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ReDoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusLabel7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' optSW and optHW follow the same rule as the wave buttons: if they share a container with
    ''' AutoCheck on, checking one unchecks the other.
    ''' </summary>
    Friend WithEvents optSW As System.Windows.Forms.RadioButton
    Friend WithEvents optHW As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A LinkLabel reports clicks through LinkClicked, which passes the clicked link in its event
    ''' arguments.
    ''' </summary>
    Friend WithEvents lblNewVersion As System.Windows.Forms.LinkLabel
    Friend WithEvents mnuPartData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbExpandHex As System.Windows.Forms.CheckBox
    Friend WithEvents mnuUndoEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRedoEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblZoomOut As System.Windows.Forms.Label
    Friend WithEvents lblZoom100 As System.Windows.Forms.Label
    Friend WithEvents lblZoomIn As System.Windows.Forms.Label
    Friend WithEvents lblDecimal As System.Windows.Forms.Label
    Friend WithEvents mnuMSI_Examples As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuComputer_Examples As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Example_hdr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuComputer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSearchCount As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMetastability As System.Windows.Forms.ToolStripMenuItem

    Const Recent_Doc_Start As Integer = 111
    ''' <summary>
    ''' Dim at class level declares Private fields, so all state from here down is reachable only
    ''' inside frmSimWindow. In VB.NET the As Long clause applies to both QPC1 and QPC2, which makes
    ''' each a 64-bit integer that starts at 0.
    ''' </summary>
    Dim QPC1, QPC2 As Long

    ''' <summary>
    ''' Like UndoRedoStack, this array is Nothing until it is sized or assigned.
    ''' </summary>
    Dim txtResult_bounded_by_grid() As String
    ''' <summary>
    ''' Single holds fractional point sizes such as 9.75, the same type that Font.Size returns.
    ''' </summary>
    Dim fontSizeMem As Single
    ''' <summary>
    ''' Starts at 0, like the other Integer fields.
    ''' </summary>
    Dim Search_Count As Integer
End Class
