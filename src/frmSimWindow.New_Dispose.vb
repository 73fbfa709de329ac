Option Explicit On

Partial Friend Class frmSimWindow
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer

    ''' <summary>
    ''' The menu items are declared WithEvents so Handles clauses in the class's other members can
    ''' bind to their events; each field is Nothing until it is assigned.
    ''' </summary>
    Public WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSaveInput As System.Windows.Forms.ToolStripMenuItem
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
    Public WithEvents mnuSSI_Examples As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSimHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOverview As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents seperator As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAboutSS As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' txtResult and txtEquation are the two text panes whose starting positions and sizes the
    ''' initial_ fields below keep track of.
    ''' </summary>
    Public WithEvents txtResult As System.Windows.Forms.RichTextBox
    Public WithEvents txtEquation As System.Windows.Forms.RichTextBox
    Public WithEvents lblSplit As System.Windows.Forms.Label
    Public WithEvents lblOutputOptions As System.Windows.Forms.Label
    Public WithEvents lblOutput As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor and hide it from the call
    ''' stack.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' MyBase.New must be the first statement of the constructor, so the base Form is fully set
        ' up before InitializeComponent builds the controls on it.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only when Disposing is True, meaning a direct Dispose
        ' call rather than finalization, when those objects may already be gone.
        If Disposing Then
            ' components stays Nothing when the form holds no container-owned components, so this
            ' check avoids calling Dispose on Nothing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form is always disposed last, after this class's own cleanup, whether Disposing
        ' is True or False.
        MyBase.Dispose(Disposing)
    End Sub

#End Region

    'temp on 12/18/2013
    Dim UndoRedoStack(100) As String 'Each entry will contain Spec.InputText
    ''' <summary>
    ''' UndoRedoStack(100) has 101 slots, indexes 0 to 100. After three saved snapshots DoPtr would
    ''' be 3, with entries 0 to 2 in use.
    ''' </summary>
    Dim DoPtr As Int32 = 0 'This points to the first free entry
    ''' <summary>
    ''' Starting True means typing inserts text until the mode is switched.
    ''' </summary>
    Dim Insert_Mode As Boolean = True 'Change Modes by pressing inset key

    'Moved from Module1 on 25NOV2013
    Dim SIM_Header As String = ""
    'There are two uses: One is for detecting whether there has been a change in the Specification since Last use of Simulate_Click Sub
    'Used to for which Output menu items to show or not after load or declaration processed
    Dim Spec_Text_after_Load_or_Save As String = ""
    'Used to set Spec.text_modified when a change in Spec occurs due to a Drag and Drop row change
    Dim Spec_Text_after_DoIt As String = ""
    ''' <summary>
    ''' It starts False, so change handling runs normally unless code sets this flag around its own
    ''' text loads.
    ''' </summary>
    Dim Call_from_UndoRedo As Boolean = False 'Disuades UndoRedo_Changed Sub when called from Drag/Drop code as display and Spec.inputText are loaded with tempText

    'Used in get_Design_Model_Signal_Specs to determine if SSE file needs to be updated
    Dim Rqmts_Spec_File_Name As String = ""

    ''' <summary>
    ''' HW_Mode starts True, so the form begins in that mode.
    ''' </summary>
    Dim HW_Mode As Boolean = True 'Added 9/10
    Dim View_Input_Signals As Boolean = False 'Flag to ensure Simulator does not view Input Signals twice (Waveform and Table)

    ''' <summary>
    ''' The display flags below all start False, so none of these output views is active when the
    ''' form opens.
    ''' </summary>
    Dim Boolean_Equation_Display As Boolean = False 'Mar26 New Display Option - see Show Equations Click()
    Dim Boolean_FormatC As Boolean = False 'Apr29 Format Boolean Equations for C/C++ when switch is togglled between VHDL/BLIF
    Dim Netlist_Display As Boolean = False 'May25
    Dim Logic_Circuit_Display As Boolean = False 'May18 - Inits forgotten
    ''' <summary>
    ''' Zero means no zoom steps have been counted yet.
    ''' </summary>
    Dim Circuit_Zoom_Cnt As Integer = 0 'Used in Form_KeyDown for Ctrl + '+'
    Dim Expand_Hex As Boolean = False 'Normally keep Hex numbers as is, but expand for display for C Code

    Dim Timing_Format As Integer = 0 'global for simulation printout in timing diagram format.
    ''' <summary>
    ''' The default 0 sends waveform output to the printer until another mode is chosen.
    ''' </summary>
    Dim Waveform_print_mode As Integer = 0 '0 = printer, 1= PDF, 2 = XPS, 3 = Both PDF and XPS

    ''' <summary>
    ''' It stays False until code in the class sets it, which lets handlers ignore events raised
    ''' while the form is still being built.
    ''' </summary>
    Dim form_loaded As Boolean = False

    'The following are used to keep the RichTextBox boxes and Simulator_Header_Label from moving when the Screen changes.
    Dim initial_window_Height As Integer = 0
    ''' <summary>
    ''' These values stay 0 until they are captured, so 0 means no measurement has been taken yet.
    ''' </summary>
    Dim initial_txtEquation_Top As Integer = 0
    Dim initial_txtResult_Height As Integer = 0
    ''' <summary>
    ''' The focus, split-bar and mouse flags all start False, meaning no pane is focused and no drag
    ''' is under way.
    ''' </summary>
    Dim txtEquation_InFocus As Boolean = False
    Dim txtResult_InFocus As Boolean = False
    Dim txtResultText_is_not_Empty As Boolean = False
    Dim Move_Split_bar As Boolean = False
    Dim Mouse_over_txtEquation As Boolean = False

    ''' <summary>
    ''' spec is created along with the form, so it is never Nothing when instance members use it.
    ''' Its input text is what the undo stack saves.
    ''' </summary>
    Dim spec As New SpecRecord_h.SpecRecord
    ''' <summary>
    ''' The counter and the first-click flag start at zero and False, with no tick or click recorded
    ''' yet.
    ''' </summary>
    Dim Timer1_count As Integer = 0
    Dim First_click As Boolean = False

End Class
