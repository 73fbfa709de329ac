<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmLddWindow
	Inherits System.Windows.Forms.Form
	'===================================================================================================
	'=====SCREEN LOGIC DESIGN DIAGRAM

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Controls below are Nothing until InitializeComponent assigns them. Fields marked
	''' WithEvents can be named in Handles clauses, so replacing one moves its event handlers to
	''' the new object. ToolTip1 and the two file dialogs are plain fields with no such wiring.
	''' Public here grants no more than Friend, because the enclosing class itself is Friend.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' The open and save dialogs are separate objects, so each keeps its own properties, such
	''' as FileName, between ShowDialog calls.
	''' </summary>
	Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
	Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
	Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
	Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
	Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
	Friend WithEvents mnuPageSetup As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuWeb As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents separator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuUndo As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuRedo As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	''' <summary>
	''' System.Windows.Forms.Timer raises Tick on the UI thread, so its handlers can touch these
	''' controls directly; Timer1_count below starts at 0.
	''' </summary>
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
	Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
	Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents PageSetupToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents PrintPreviewToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents CopyToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents mnuSupport As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
	Friend WithEvents StatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents StatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents StatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents mnuRecent1 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuRecent2 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuRecent3 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuRecent4 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuRecent5 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuRecent6 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuRecent7 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuRecent8 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuRecent9 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuZoomNormal As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuUpdates As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents separator3 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuCredits As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents PartsListBox As System.Windows.Forms.ListBox
	Friend WithEvents cmdDoIt As System.Windows.Forms.Button
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents ComboBoxSignals As System.Windows.Forms.ComboBox
	Friend WithEvents ComboBoxEditParts As System.Windows.Forms.ComboBox
	Friend WithEvents UnDoToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents ReDoToolStripButton As System.Windows.Forms.ToolStripButton
	Friend WithEvents lblNewVersion As System.Windows.Forms.LinkLabel
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuComments As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents LogicGatesLabel As System.Windows.Forms.Label
	Friend WithEvents mnuPartData As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents lblBlock As System.Windows.Forms.Label
	Friend WithEvents lblSchematic As System.Windows.Forms.Label
	Friend WithEvents lblAddToLibrary As System.Windows.Forms.Label
	Friend WithEvents mnuMSI_Examples As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuComputer_Examples As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents Example_hdr As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuViewDesignFile As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents EditInputsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents DeletePartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
	Friend WithEvents mnuComputer As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents lblSearchCount As System.Windows.Forms.Label
	Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuMetastability As System.Windows.Forms.ToolStripMenuItem

	''' <summary>
	''' A Const cannot change at run time, and its value is fixed wherever it is read, so any
	''' change here affects every use at once.
	''' </summary>
	Private Const Recent_Doc_Start As Integer = 131
	Private LDD_Mode As Integer = 0
	''' <summary>
	''' VB array bounds give the upper index, so (100) makes 101 slots, indices 0 through 100.
	''' DoPtr starts at 0, the first slot, and any code that moves it must stay within 0 to 100
	''' or an IndexOutOfRangeException follows.
	''' </summary>
	Private UndoRedoStack(100) As String
	Private DoPtr As Integer = 0
	''' <summary>
	''' This array has the same 0-to-100 bounds as UndoRedoStack but holds BlockRecord values.
	''' It has its own index, DoPtrMacro, so the two histories are tracked separately.
	''' </summary>
	Private UndoRedoStackMacro(100) As BlockRecord_h.BlockRecord
	Private DoPtrMacro As Integer = 0
	''' <summary>
	''' These three strings start as "" rather than Nothing, so their Length can be read and
	''' they can be compared before anything else assigns them.
	''' </summary>
	Private LDD_Header As String = ""
	Private Spec_Text_after_Load_or_Save As String = ""
	Private Rqmts_Spec_File_Name As String = ""
	''' <summary>
	''' All Boolean flags here start False. VB runs field initializers after MyBase.New and
	''' before the rest of the constructor, so any event raised while InitializeComponent builds
	''' the controls already sees these values.
	''' </summary>
	Private form_loaded As Boolean = False
	Private txtEquation_InFocus As Boolean = False
	Private ComboBoxSignals_Change_in_Process As Boolean = False
	Private ComboBoxEditParts_Change_in_Process As Boolean = False
	Private spec As SpecRecord_h.SpecRecord
	Private block As BlockRecord_h.BlockRecord
	Private fontSizeMem As Single
	''' <summary>
	''' Unlike the strings above, String fields without initializers start as Nothing, so
	''' calling a method on them before assignment throws a NullReferenceException. Arrays
	''' declared with empty parentheses are likewise Nothing until ReDim or assignment, and
	''' UBound on them fails until then.
	''' </summary>
	Private spec_PARTS As String
	Private spec_PARTS_array() As String
	Private spec_PART_NETLIST_array() As Ldd_Part_Netlist_Record.Part_Netlist_Record
	Private spec_NETLIST As String
	Private spec_NETLIST_delimited As String
	Private spec_NETLIST_array() As String
	Private spec_IN_SIGNALS_numbered As String
	''' <summary>
	''' Integers default to 0, so Search_Count, which has no initializer, also starts at 0.
	''' </summary>
	Private Timer1_count As Integer = 0
	Private First_click As Boolean = False
	Private Search_Count As Integer

	''' <summary>
	''' DebuggerNonUserCode makes the debugger step over this constructor. MyBase.New builds the
	''' Form, then the field initializers above run, and only then does InitializeComponent
	''' create the controls. Code added here must therefore follow that call if it touches any
	''' control.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True for an explicit Dispose call and False when reached from the
		' finalizer. components is disposed only in the first case, because other managed
		' objects may already have been finalized.
		If Disposing Then
			' components stays Nothing unless it was assigned, so this check avoids a
			' NullReferenceException.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' This call runs in both cases, so the base Form always does its own cleanup,
		' whichever way Dispose was reached.
		MyBase.Dispose(Disposing)
	End Sub

End Class
