Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.IO
Imports SSolver.SpecRecord_h
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.ApplicationServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSynWindow
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ToolTip1 is declared Public and without WithEvents. Its events therefore cannot be bound
    ''' with Handles clauses, and any code holding the form instance can reach it.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' mnuNew is Public, while the other menu items are Friend. WithEvents makes each field a
    ''' property, so Handles clauses attach to the current object, and assigning a new object moves
    ''' those handlers across to it.
    ''' </summary>
    Public WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The Open and Save dialogs are Public and have no WithEvents. A caller reads their FileName
    ''' after ShowDialog returns DialogResult.OK.
    ''' </summary>
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cbNetlist As System.Windows.Forms.CheckBox
    Friend WithEvents StatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusBar_Insert As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Nine fixed recent-file items exist. Any list longer than nine has no item to display in.
    ''' </summary>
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
    Friend WithEvents mnuUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCredits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogicGatesLabel As System.Windows.Forms.Label
    Friend WithEvents UnDoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ReDoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusLabel7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optSW As System.Windows.Forms.RadioButton
    Friend WithEvents optHW As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A LinkLabel raises LinkClicked rather than needing a Click handler to detect clicks on the
    ''' link text.
    ''' </summary>
    Friend WithEvents lblNewVersion As System.Windows.Forms.LinkLabel
    Friend WithEvents mnuPartData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbExpandHex As System.Windows.Forms.CheckBox
    Friend WithEvents lblDecimal As System.Windows.Forms.Label
    Friend WithEvents Example_hdr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents lblSearchCount As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMetastability As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Const makes this a compile-time Integer. Its value is substituted wherever it is used and
    ''' cannot change at run time.
    ''' </summary>
    Const Recent_Doc_Start As Integer = 121

    'Stop watch variables
    Dim QPC1 As Long
    ''' <summary>
    ''' Dim at class level makes a Private field. Long is 64-bit in Visual Basic .NET, and both
    ''' fields start at 0 until assigned.
    ''' </summary>
    Dim QPC2 As Long
    Dim Processing_Time As String
    ''' <summary>
    ''' With no initializer, this Boolean starts False.
    ''' </summary>
    Dim Syn_First_run As Boolean

    ''' <summary>
    ''' Field initializers such as this True and the empty strings below run right after MyBase.New
    ''' and before InitializeComponent. Any control event raised while the form is being built
    ''' already sees these defaults.
    ''' </summary>
    Dim Insert_Mode As Boolean = True
    ''' <summary>
    ''' These strings start as empty strings rather than Nothing. Members such as Length or
    ''' comparisons can therefore be used before any other assignment without a
    ''' NullReferenceException.
    ''' </summary>
    Dim SYN_Header As String = ""
    Dim Spec_Text_after_Load_or_Save As String = ""
    Dim Rqmts_Spec_File_Name As String = ""
    Dim HW_Mode As Boolean = True
    Dim View_Input_Signals As Boolean = False
    Dim Boolean_Equation_Display As Boolean = False
    Dim Boolean_FormatC As Boolean = False
    Dim Netlist_Display As Boolean = False
    Dim Logic_Circuit_Display As Boolean = False
    Dim Expand_Hex As Boolean = False
    ''' <summary>
    ''' Both Integers start at 0 until assigned.
    ''' </summary>
    Dim Timing_Format As Integer = 0
    Dim Waveform_print_mode As Integer = 0
    Dim form_loaded As Boolean = False
    ''' <summary>
    ''' These three sizes stay 0 until assigned. Code that treats them as a starting layout sees 0
    ''' if it runs first.
    ''' </summary>
    Dim initial_window_Height As Integer = 0
    Dim initial_txtEquation_Top As Integer = 0
    Dim initial_txtResult_Height As Integer = 0
    Dim txtEquation_InFocus As Boolean = False
    Dim txtResult_InFocus As Boolean = False
    Dim txtResultText_is_not_Empty As Boolean = False
    ''' <summary>
    ''' The array is declared with no bounds, so it is Nothing until assigned. Reading Length or
    ''' indexing it before then throws NullReferenceException.
    ''' </summary>
    Dim txtResult_bounded_by_grid() As String
    Dim Move_Split_bar As Boolean = False
    Dim Mouse_over_txtEquation As Boolean = False
    ''' <summary>
    ''' spec has no initializer, so it holds the default value of SpecRecord until code assigns one.
    ''' </summary>
    Dim spec As SpecRecord
    ''' <summary>
    ''' A Single field starts at 0.0 until assigned.
    ''' </summary>
    Dim fontSizeMem As Single
    ''' <summary>
    ''' Timer1_count is declared with an inline = 0, while Search_Count below has none. Both still
    ''' start at 0, since Integer fields default to 0.
    ''' </summary>
    Dim Timer1_count As Integer = 0 'count loops for timer used to display status messages
    Dim First_click As Boolean = False
    ''' <summary>
    ''' Search_Count has no initializer and starts at 0.
    ''' </summary>
    Dim Search_Count As Integer

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor when Just My Code is
    ''' enabled.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' MyBase.New must come first. Only after it do the field initializers run and
        ' InitializeComponent create the controls, so controls always exist once the constructor
        ' returns.
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True for an explicit Dispose call and False from the finalizer. Managed
        ' components are released only in the True case, because during finalization they may
        ' already have been finalized.
        If Disposing Then
            ' components holds Nothing unless it has been assigned. The check keeps Dispose from
            ' throwing in that case.
            If Not (components Is Nothing) Then
                ' Disposing the container disposes every component that was added to it.
                components.Dispose()
            End If
        End If
        ' The base call always runs, even when Disposing is False. Control.Dispose releases the
        ' window handle and disposes the child controls.
        MyBase.Dispose(Disposing)
    End Sub
End Class
