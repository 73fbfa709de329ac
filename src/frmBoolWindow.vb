Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Diagnostics
Imports SSolver.SpecRecord_h

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmBoolWindow
    Inherits System.Windows.Forms.Form

	'frmBOOL_EQN.frm : Callable Form to contain the Boolean Equation Minimizer forms

	Const Recent_Doc_Start As Integer = 101 'ID of first recent doc menu Item

    ''' <summary>
    ''' In VB.NET a single As clause after a comma list types every name in it, so QPC1 and QPC2 are
    ''' both Long (64-bit) and both start at 0.
    ''' </summary>
    Private QPC1, QPC2 As Long

    ''' <summary>
    ''' This is the only flag here with a non-default start value: it is True as soon as the form
    ''' object exists, before any event handler can run.
    ''' </summary>
    Private Insert_Mode As Boolean = True

    ''' <summary>
    ''' Friend rather than Private, so any code in the same assembly can read or replace this text,
    ''' not just this form.
    ''' </summary>
    Friend BEQ_Header As String = ""
    Private Spec_Text_after_Load_or_Save As String = "" 'used to tell when spec changed.

    Private Rqmts_Spec_File_Name As String = "" 'private varible

    ''' <summary>
    ''' This starts False and is not set anywhere in the code shown, so any code that depends on it
    ''' sees False until it is assigned.
    ''' </summary>
    Private form_loaded As Boolean = False
    ''' <summary>
    ''' These three layout values start at 0, so a calculation that divides by them or scales from
    ''' them before they are set works from zero.
    ''' </summary>
    Private initial_window_Height As Integer = 0
    Private initial_txtEquation_Top As Integer = 0
    Private initial_txtResult_Height As Integer = 0
    ''' <summary>
    ''' The shared As clause makes all three of these Boolean, and each starts False.
    ''' </summary>
    Private txtEquation_InFocus, txtResult_InFocus, txtResultText_is_not_Empty As Boolean
    ''' <summary>
    ''' Like the other plain Boolean fields, this starts False and changes only through explicit
    ''' assignment.
    ''' </summary>
    Private Move_Split_bar As Boolean
    Private Mouse_over_txtEquation As Boolean

    'these are copies of the bool package 'C' global varibles normal 0, active 1

    Private bq_ALIGN, bq_DISPLAY_COMMENTS, bq_DISPLAY_EQN_or_TT, bq_INVERT_EQUATION, bq_MINIMIZE_EQUATION As Boolean

    ''' <summary>
    ''' Unlike the Boolean copies around it, this one is an Integer, so it can hold more than the
    ''' two states "normal 0, active 1"; it starts at 0.
    ''' </summary>
    Private bq_OUTPUT_FORMAT As Integer

    ''' <summary>
    ''' All four names take the one As Boolean clause, so each is a Boolean that starts False,
    ''' matching the "normal 0" state.
    ''' </summary>
    Private bq_SORT_SYMBOLS, bq_SYN_SPEC, bq_TRUTH_TABLE_OUTPUT_ful, bq_TRUTH_TABLE_OUTPUT_PLA As Boolean

    ''' <summary>
    ''' Set explicitly to Nothing; if SpecRecord is a class, members must not be used before it is
    ''' assigned, and if it is a structure this gives its default value.
    ''' </summary>
    Private spec As SpecRecord = Nothing

    ''' <summary>
    ''' A Single with no initializer, so it is 0.0 until assigned; a zero font size would not be
    ''' valid if applied to a control as is.
    ''' </summary>
    Private fontSizeMem As Single

    ''' <summary>
    ''' This counter starts at 0 and, in the code shown, only this declaration touches it.
    ''' </summary>
    Private Timer1_count As Integer = 0

    ''' <summary>
    ''' This starts False, so the first test of it sees the "not yet clicked" state.
    ''' </summary>
    Private First_click As Boolean = False

    ''' <summary>
    ''' No initializer, so the count is 0 until a search assigns it.
    ''' </summary>
    Private Search_Count As Integer

    ''' <summary>
    ''' The constructor does nothing but call InitializeComponent; the field initializers above have
    ''' already run by then, because VB runs them right after the implicit base constructor call and
    ''' before the constructor body.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only for an explicit Dispose call, which is the only case where other
        ' managed objects may still be released; a finalizer passes False.
        If Disposing Then
            ' The components container can be Nothing, so it is checked before use to avoid a
            ' NullReferenceException.
            If Not (components Is Nothing) Then
                ' Disposing the container also disposes every component that was added to it.
                components.Dispose()
            End If
        End If
        ' The base call is outside both If blocks, so the Form's own cleanup runs whether
        ' Disposing is True or False.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' This container holds the non-visual components that the form disposes in Dispose above.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can bind to ToolTip1's events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' With WithEvents, handlers declared with a Handles clause attach to whatever object this
    ''' field holds, and assigning a new object moves those handlers to it.
    ''' </summary>
    Public WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSaveInput As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The two file dialogs are Public and have no WithEvents, so other code can reach them but
    ''' cannot hook their events with a Handles clause.
    ''' </summary>
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cbTruthTablePLA As System.Windows.Forms.CheckBox
    Friend WithEvents StatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusBar_Insert As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' Nine fixed recent-file items are declared here, so the list can show at most nine entries
    ''' unless items are created elsewhere.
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
    Friend WithEvents cbAlign As System.Windows.Forms.CheckBox
    Friend WithEvents mnuUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents separator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCredits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbl_7gates As System.Windows.Forms.Label
    Friend WithEvents lbl_3gates As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UnDoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ReDoToolStripButton As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' As a LinkLabel, this raises LinkClicked rather than only Click when its link area is
    ''' clicked.
    ''' </summary>
    Friend WithEvents lblNewVersion As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' The dropdown has no declared items here; the text it shows comes from whatever entries are
    ''' added to it.
    ''' </summary>
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents lblSearchCount As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Like the other menu fields, this is Friend and declared WithEvents, so it accepts Handles
    ''' clauses and is visible to the rest of the assembly.
    ''' </summary>
    Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem

End Class
