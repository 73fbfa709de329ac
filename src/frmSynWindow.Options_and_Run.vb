Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Friend Class frmSynWindow
    Inherits System.Windows.Forms.Form


#Region "Options Selection Code"

    ''' <summary>
    ''' The five option handlers differ only in the value stored; each acts only on the button
    ''' becoming checked, so the unchecking of the previous button does not trigger a second redraw.
    ''' </summary>
    Private Sub optWave0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWave0.CheckedChanged
        If Me.optWave0.Checked Then
            Timing_Format = 0
            optWave_0_thru_4_Click()
        End If
    End Sub

    Private Sub optWave1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWave1.CheckedChanged
        If Me.optWave1.Checked Then
            Timing_Format = 1
            optWave_0_thru_4_Click()
        End If
    End Sub

    Private Sub optWave2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWave2.CheckedChanged
        If Me.optWave2.Checked Then
            Timing_Format = 2
            optWave_0_thru_4_Click()
        End If
    End Sub

    Private Sub optWave3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWave3.CheckedChanged
        If Me.optWave3.Checked Then
            Timing_Format = 3
            optWave_0_thru_4_Click()
        End If
    End Sub

    Private Sub optWave4_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWave4.CheckedChanged
        If Me.optWave4.Checked Then
            Timing_Format = 4
            optWave_0_thru_4_Click()
        End If
    End Sub

    Private Sub optWave_0_thru_4_Click()
        ' Records the chosen format in the config array so it persists once Save_Config runs, then
        ' redraws the existing result in the new format.
        Str_Config(53) = CStr(Timing_Format)
        Result_Redraw()
    End Sub

    Private Sub Result_Redraw()
        'Redraw current result using newly changed selection

        If form_loaded AndAlso cmdDoIt.Enabled AndAlso spec.Current_Result <> Logic_result.result_tbd Then
            If View_Input_Signals Then
                cmdDoIt_ReRun()
            ElseIf spec.Current_Result = Logic_result.result_netlisted_circuit Then
                ' A netlisted result goes through the full click path, which resets globals and
                ' the result kind, while a synthesized one only reruns with the current globals.
                cmdDoIt_Click(Me, Nothing)
            ElseIf spec.Current_Result = Logic_result.result_synthesized_circuit Then
                cmdDoIt_ReRun()
            ElseIf spec.Current_Result = Logic_result.result_input_signals Then
                ' Input-signal results are cleared instead of redrawn.
                txtResult.Text = ""
            End If
        End If
    End Sub

#End Region

#Region "txtEquation and txtResult Event Routines"

    Private Sub txtEquation_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEquation.Enter
        txtEquation_InFocus = True
        Me.mnuCut.Visible = True
        Me.mnuPaste.Visible = True
    End Sub

    Private Sub txtEquation_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEquation.Leave
        txtEquation_InFocus = False
    End Sub

    Private Sub txtResult_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResult.Enter
        txtResult_InFocus = True
        Me.mnuCut.Visible = False
        Me.mnuPaste.Visible = False
    End Sub

    Private Sub txtResult_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResult.Leave
        txtResult_InFocus = False
    End Sub

    Private Sub txtEquation_KeyDown(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEquation.KeyDown
        Dim KeyCode As Short = e.KeyCode
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Insert
                ' Ctrl+Insert and Shift+Insert are left to the text box, so only a bare Insert key
                ' toggles insert/overwrite.
                If (My.Computer.Keyboard.CtrlKeyDown = False) And (My.Computer.Keyboard.ShiftKeyDown = False) Then
                    Insert_Mode = Not Insert_Mode
                    If Insert_Mode Then
                        StatusBar_Insert.Text = "Insert"
                    Else
                        StatusBar_Insert.Text = "Overwrite"
                    End If
                End If

            Case System.Windows.Forms.Keys.Tab
                ' The Tab keystroke is dropped and TabSize spaces are typed in its place, so the
                ' spec never holds tab characters from this key.
                e.SuppressKeyPress = True
                My.Computer.Keyboard.SendKeys(Space(TabSize))
        End Select
    End Sub

#End Region

#Region "Do It Routines"

    Private Sub cmdDoIt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDoIt.Click
        Syn_First_run = True
        ' Resetting the result kind to result_tbd lets cmdDoIt_ReRun classify the new circuit as
        ' netlisted or synthesized after SYN_2.
        spec.Current_Result = Logic_result.result_tbd
        Initialize_SYN_Globals_Rerun()
        cmdDoIt_ReRun()
    End Sub

    Private Sub cmdDoIt_ReRun()
        On Error GoTo ErrorHandler

        Dim i As Integer
        Dim CollStr As String

        Dim BufRec As BufferRecord_h.BufferRecord
        BufRec.Construct_StringBuilders(e_h.apptool.SYN)

        ' Reentry guard: DoEvents below can process another click while a run is active, and the
        ' disabled button makes that click return here.
        If cmdDoIt.Enabled = False Then Exit Sub

        cmdDoIt.Enabled = False
        ' Grey marks the run in progress; DoEvents repaints the button before the long synthesis
        ' blocks the UI thread.
        cmdDoIt.BackColor = System.Drawing.Color.FromArgb(CType(224, Integer), CType(224, Integer), CType(224, Integer))
        System.Windows.Forms.Application.DoEvents()

        mnuSaveOutput.Enabled = True
        mnuPrintOutput.Enabled = True

        ' Slot 1 records this tool as the active application and slot 54 the current spec path
        ' before the config is written out.
        Str_Config(0) = ""
        Str_Config(1) = apptool.SYN.ToString
        If Rqmts_Spec_File_Name <> "" Then
            Str_Config(54) = CStr(Rqmts_Spec_File_Name)
        End If

        Save_Config()

        CollStr = txtEquation.Text
        ' The text box line breaks are LF only; they become CRLF before the text reaches the
        ' parser, and each tab becomes a single space.
        CollStr = VB.Replace(CollStr, vbLf, vbCrLf)
        CollStr = VB.Replace(CollStr, Chr(9), " ")   'replace tabs with 1 space

        SYN_Header = VB.Format(VB.Today, "") & "   " & Rqmts_Spec_File_Name

        ' Both string builders and the pending character count are emptied so output from an
        ' earlier run is not carried into this one.
        BufRec.StrBuffer.Remove(0, BufRec.StrBuffer.Length)
        BufRec.StrBuf_char_count = 0
        BufRec.StrBuf_All.Remove(0, BufRec.StrBuf_All.Length)
        Set_Put_Line_Mode(BufRec)
        sy_put_line_mgr(BufRec, SYN_Header)
        sy_put_line_mgr(BufRec, "")

        ' Timing starts after the header is buffered and before spec setup, so the measured time
        ' covers spec initialization and both synthesis passes.
        QueryPerformanceCounter(QPC1)

        txtResultText_is_not_Empty = False
        spec.Initialize(apptool.SYN)
        ' spec.Initialize runs first so the option copies below are not overwritten by its
        ' defaults.
        spec.in_str = CollStr

        spec.HW_Mode = HW_Mode
        spec.View_Input_Signals = View_Input_Signals
        spec.Boolean_Equation = Boolean_Equation_Display
        spec.Boolean_FormatC = Boolean_FormatC
        spec.Netlist = Netlist_Display
        spec.Logic_Circuit = Logic_Circuit_Display
        spec.Circuit_Zoom_Count = 0
        spec.Expand_Hex = Expand_Hex

        spec.Timing_Format = Timing_Format
        spec.Waveform_CmdLine_SW = False    'use timing value and not cmd line wav value
        ' Net effect: any Timing_Format from 0 to 3 becomes the print mode unchanged, and 4 (or
        ' any other value) maps to 3; for example optWave4 gives Timing_Format 4 and
        ' Waveform_print_mode 3.
        If spec.View_Input_Signals = True And (spec.Timing_Format >= 1 And spec.Timing_Format <= 3) Then
            spec.Waveform_print_mode = spec.Timing_Format
        Else
            If spec.Timing_Format >= 0 And spec.Timing_Format <= 3 Then
                spec.Waveform_print_mode = spec.Timing_Format
            Else
                spec.Waveform_print_mode = 3
            End If
        End If

        spec.Option_ON(11) = True 'Prevent Extended Signal Names to speed up processing

        SYN_1(spec, BufRec)

        SYN_2(spec, BufRec, QPC1)

        txtResultText_is_not_Empty = True

        Waveform_print_mode = spec.Waveform_print_mode
        ' A plotted circuit whose kind is still result_tbd is classified here; Result_Redraw later
        ' uses this kind to pick a full rerun or a light one.
        If spec.Current_Result = Logic_result.result_tbd And spec.Circuit_Plotted Then
            If spec.NETLIST_Section_SIM_or_SYN_rerun Then
                spec.Current_Result = Logic_result.result_netlisted_circuit
            Else
                spec.Current_Result = Logic_result.result_synthesized_circuit
            End If
        End If

        If spec.Test_SW = False And View_Input_Signals = False Then
            ' Processing time is printed only for normal runs that do not just view input signals;
            ' the visit count is printed instead in test mode when no netlist section was rerun.
            If Syn_First_run Then Processing_Time = ProcessingTime(QPC1)
            sy_put_line_mgr(BufRec, Processing_Time)
        End If

        If (spec.Test_SW = True) And (spec.NETLIST_Section_SIM_or_SYN_rerun = False) Then
            sy_put_line_mgr(BufRec, "  " & FormatNumber(Visit_circuit_Count, 0))
        End If

        sy_put_line_mgr(BufRec, "")
        ' Text still held in StrBuffer is flushed into StrBuf_All before the whole output is
        ' shown; the error path below does the same so partial output is still displayed.
        If BufRec.StrBuf_char_count > 0 Then
            BufRec.StrBuf_All.Append(BufRec.StrBuffer.ToString)
        End If
        txtResult.Text = BufRec.StrBuf_All.ToString

        txtResult.Focus()

        cmdDoIt.Enabled = True
        ' Green marks the button ready again, and clearing Syn_First_run makes later option-driven
        ' reruns reuse the stored processing time.
        cmdDoIt.BackColor = System.Drawing.Color.FromArgb(CType(0, Integer), CType(255, Integer), CType(0, Integer))
        Syn_First_run = False

        'If using Waveform grid, put current results into txtResult_bounded_by_grid
        If spec.signal_last_line > 0 And (spec.Expand_Hex = False) Then
            Dim sLines() As String
            sLines = Split(txtResult.Text, vbLf)
            Dim sUnbounded As String = ""
            For i = 0 To UBound(sLines)
                ' signal_first_line and signal_last_line are 1-based rows while i is 0-based; with
                ' first 5 and last 7, indices 4 to 6 are kept and three grid lines result.
                If i > spec.signal_last_line - 1 Then
                    Exit For
                ElseIf i >= spec.signal_first_line - 1 Then
                    sUnbounded = sUnbounded & sLines(i) & vbLf
                End If
            Next
            ' Drops the LF appended after the last kept line, so the split does not yield an empty
            ' trailing entry.
            sUnbounded = Microsoft.VisualBasic.Left(sUnbounded, Microsoft.VisualBasic.Len(sUnbounded) - 1)
            txtResult_bounded_by_grid = Split(sUnbounded, vbLf)
        End If

        Exit Sub

ErrorHandler:
        MsgBox("SynWindow - " & Err.Description)
        ' Errors anywhere in the run land here: the message is shown, buffered output so far is
        ' displayed and the button is re-enabled so the user can run again.
        If BufRec.StrBuf_char_count > 0 Then
            BufRec.StrBuf_All.Append(BufRec.StrBuffer.ToString)
        End If
        txtResult.Text = BufRec.StrBuf_All.ToString
        txtResult.Focus()
        cmdDoIt.Enabled = True
        cmdDoIt.BackColor = System.Drawing.Color.FromArgb(CType(0, Integer), CType(255, Integer), CType(0, Integer))
        Syn_First_run = False

    End Sub

#End Region

#Region "Save Changes Query Routines"

    ''' <summary>
    ''' Prompts only when the spec differs from its last loaded or saved text; Yes saves and No
    ''' discards, returning False so the caller goes on, while Cancel, or a save that does not
    ''' complete, returns True.
    ''' </summary>
    Private Function Save_Changes_Query() As Boolean
        'returns whether cancel was chosen (cancel = true, no cancel = false) 
        'cancel = true means "abort the current program action which initiated this function query"
        Dim response As Integer
        If Spec_Text_after_Load_or_Save <> txtEquation.Text Then
            ' The form is shown and focused first so the prompt appears over this window, even
            ' when it was hidden.
            Me.Show()
            Me.Focus()
            response = CInt(MsgBox("Save changes to Input Specification?", MsgBoxStyle.YesNoCancel, " Logic Design"))
            If response = MsgBoxResult.Yes Then
                'call Save function
                mnuSave_Click(mnuSave, New System.EventArgs())
                If Spec_Text_after_Load_or_Save <> txtEquation.Text Then Return True
            ElseIf response = MsgBoxResult.No Then
                'proceed without saving edits
            ElseIf response = MsgBoxResult.Cancel Then
                'cancel selected
                Return True
            End If
        End If
        Return False
    End Function

#End Region

#Region "Printing and Clipboard Routines"

    Private Sub mnuPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPageSetup.Click, PageSetupToolStripButton.Click
        PageSetup(PageSetupDialog1, PrintDocument1)
    End Sub

    Private Sub PrintPreviewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        ' Toolbar buttons without the 2 suffix act on the input spec, and those with it act on the
        ' result text.
        PrintPreview(txtEquation, PrintPreviewDialog1, PrintDialog1, PrintDocument1)
    End Sub

    Private Sub PrintPreviewToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton2.Click
        PrintPreview(txtResult, PrintPreviewDialog1, PrintDialog1, PrintDocument1)
    End Sub

    Private Sub mnuPrintInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintInput.Click
        PrintTxt(txtEquation, PrintDialog1, PrintDocument1)
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        ' The whole toolbar is disabled for the duration of PrintTxt so no toolbar button can be
        ' pressed again until printing returns.
        ToolStrip1.Enabled = False
        PrintTxt(txtEquation, PrintDialog1, PrintDocument1)
        ToolStrip1.Enabled = True
    End Sub

    Private Sub mnuPrintOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintOutput.Click
        PrintTxt(txtResult, PrintDialog1, PrintDocument1)
    End Sub

    Private Sub PrintToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton2.Click
        ToolStrip1.Enabled = False
        PrintTxt(txtResult, PrintDialog1, PrintDocument1)
        ToolStrip1.Enabled = True
    End Sub


#End Region

#Region "Routines common to both txtequation and txtresult"

    Private Sub txtEquation_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtEquation.MouseUp
        Dim Button As Integer = eventArgs.Button
        ' Only a right-click sets up the shared context menu; Cut and Paste appear only for the
        ' spec box, and Paste is enabled only while that box has focus.
        If Button = System.Windows.Forms.MouseButtons.Right Then
            Mouse_over_txtEquation = True
            CutToolStripMenuItem.Visible = True
            CutToolStripMenuItem.Enabled = (txtEquation.SelectionLength > 0)
            CopyToolStripMenuItem.Enabled = (txtEquation.SelectionLength > 0)
            PasteToolStripMenuItem.Visible = True
            PasteToolStripMenuItem.Enabled = txtEquation_InFocus
        End If
    End Sub

    Private Sub txtResult_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtResult.MouseUp
        Dim Button As Integer = eventArgs.Button
        If Button = System.Windows.Forms.MouseButtons.Right Then
            ' Over the result box Cut and Paste are hidden, leaving Copy available when text is
            ' selected.
            Mouse_over_txtEquation = False
            CutToolStripMenuItem.Visible = False
            CopyToolStripMenuItem.Enabled = (txtResult.SelectionLength > 0)
            PasteToolStripMenuItem.Visible = False
        End If
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        mnuCut_Click(Me, Nothing)
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Dim Clipboard_Txt As String = ""
        ' The target box is chosen by the last right-click, not by focus; with nothing selected,
        ' an empty string is passed to Set_Clipboard.
        If Mouse_over_txtEquation Then
            If txtEquation.SelectionLength > 0 Then
                Clipboard_Txt = txtEquation.SelectedText
            End If
        Else
            If txtResult.SelectionLength > 0 Then
                Clipboard_Txt = txtResult.SelectedText
            End If
        End If
        Set_Clipboard(Clipboard_Txt)
    End Sub


    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        If Mouse_over_txtEquation Then
            txtEquation.SelectionStart = 0
            ' A length far beyond any expected text selects from the start to the end of the box.
            txtEquation.SelectionLength = 10000000
        Else
            txtResult.SelectionStart = 0
            txtResult.SelectionLength = 10000000
        End If
    End Sub


#End Region

#Region "Toolbar1 Code"

    Private Sub ComboBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.Click
        ' Any click on the combo opens its list right away rather than waiting for the arrow.
        ComboBox1.DroppedDown = True
    End Sub

    Private Sub ComboBox1_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.DropDownClosed
        ' Focus returns to the result box when the list closes, whether or not a new item was
        ' chosen.
        txtResult.Focus()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The form_loaded guard stops selection changes made while the list is being filled from
        ' switching forms; choosing this window's own entry, app_list(2), does nothing.
        If form_loaded Then
            Dim sel_form As String = CStr(ComboBox1.SelectedItem)
            If sel_form <> app_list(2) Then
                Show_Form(sel_form)
            End If
        End If
    End Sub

#End Region

#Region "txtEquation and txtResult selectionChanged Events"

    Private Sub txtEquation_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtEquation.SelectionChanged
        ' Line and column are shown 1-based; a caret at character 15 on a line starting at
        ' character 10 reads Col 6.
        StatusLabel1.Text = "Ln " & txtEquation.GetLineFromCharIndex(txtEquation.SelectionStart) + 1 & "   Col " & txtEquation.SelectionStart - txtEquation.GetFirstCharIndexOfCurrentLine() + 1

        CutToolStripButton.Enabled = txtEquation.SelectionLength > 0
        CopyToolStripButton.Enabled = txtEquation.SelectionLength > 0
    End Sub

    Private Sub txtResult_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtResult.SelectionChanged
        'This event fires with every keystroke, including the INSERT and HOME keys

        'Determine current row from character posn
        Dim Sel_st As Integer = txtResult.SelectionStart
        Dim row As Integer = txtResult.GetLineFromCharIndex(Sel_st) + 1
        Dim cur_line As Integer = txtResult.GetFirstCharIndexOfCurrentLine()
        Dim col As Integer = Sel_st - cur_line + 1
        ' Tic 1 is the column at spec.Tic_first_col; with Tic_first_col 20, column 23 gives tic 4,
        ' and columns left of it give zero or negative values.
        Dim Tic_position As Integer = col - spec.Tic_first_col + 1

        ' Probing happens only on rows inside the waveform grid, so other rows leave lblDecimal
        ' unchanged.
        If (row >= spec.signal_first_line And row <= spec.signal_last_line) Then
            Dim probe_record As Signal_Probe_Record.Probe_Record
            probe_record.Initialize()

            ' Converts the row into a 1-based signal index; with signal_first_line 5, row 7 is
            ' signal 3, whose source number is then looked up.
            Dim prnt_sig_idx As Integer = row - spec.signal_first_line + 1
            Dim src_num As Integer = spec.Print_Waveform_src_num(prnt_sig_idx)
            ' cur_line is a 0-based character index while Mid is 1-based, hence the +1; the
            ' current line is taken up to and including its LF.
            Dim Work As String = VB.Mid(txtResult.Text, cur_line + 1)
            Dim nlIdx As Integer = InStr(Work, vbLf)
            Dim Current_Row_line As String = VB.Left(Work, nlIdx)
            Dim Comp_char As Boolean = False

            ' A line that starts with a name gives the signal name as the text before its first
            ' space; a line that starts with a space takes the name from the line below it.
            If (Not VB.Left(Current_Row_line, 1) = " ") Then
                Dim Sp_Idx As Integer = InStr(Current_Row_line, " ")
                probe_record.Selected_Signal_Name = VB.Left(Current_Row_line, Sp_Idx - 1)
                ' A row counts as comparison bits when that phrase appears at or after the first
                ' tic column.
                Comp_char = InStr(VB.Mid(Current_Row_line, spec.Tic_first_col), "comparison bits") >= 1
            Else    'handle continuation line
                Dim Work2 As String = VB.Mid(Work, Len(Current_Row_line) + 1)
                nlIdx = InStr(Work2, vbLf)
                Dim Line As String = VB.Left(Work2, nlIdx)
                Dim Sp_Idx As Integer = InStr(Line, " ")
                probe_record.Selected_Signal_Name = VB.Left(Line, Sp_Idx - 1)
                Comp_char = InStr(VB.Mid(Line, spec.Tic_first_col), "comparison bits") >= 1
            End If

            lblDecimal.Text = Signal_Probe_Text(spec, probe_record, col, Tic_position, src_num, Current_Row_line, txtResult_bounded_by_grid, Comp_char)
        End If

        'Display current character position as LinexColumn
        StatusLabel3.Text = "Ln " & CStr(row) & "   Col " & CStr(col)
        StatusLabel6.Text = "tic "
        ' The tic number is appended only once the caret is inside the waveform columns.
        If col >= spec.Tic_first_col Then
            StatusLabel6.Text &= Tic_position
        End If

        CopyToolStripButton.Enabled = txtResult.SelectionLength > 0
    End Sub

#End Region

#Region "Recent Document"

    Private Sub mnuRecent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecent1.Click, mnuRecent2.Click, mnuRecent3.Click, mnuRecent4.Click, mnuRecent5.Click, mnuRecent6.Click, mnuRecent7.Click, mnuRecent8.Click, mnuRecent9.Click
        ' Item text is built by File_DropDown as the digit, two spaces, then the path, so skipping
        ' the first three characters leaves the file path.
        load_file(VB.Mid(sender.ToString, 4))
    End Sub

    Private Sub File_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles File.DropDownOpening
        Dim i As Integer
        'Delete any file names from Str_Config that do not exist
        For i = Recent_Doc_Start To Recent_Doc_Start + 9
            If Not File_Exists(Str_Config(i), False) Then
                Str_Config(i) = ""
            End If
        Next
        'Squeeze out any empty filenames, so most recent file appears first in list
        Flush_Empty_Docs(Recent_Doc_Start)

        Dim item As System.Windows.Forms.ToolStripItem
        Dim Recent_Name As String = ""
        For Each item In File.DropDownItems
            Dim item_name As String = item.Name
            ' For an item named mnuRecent3 this yields "3", which maps to slot Recent_Doc_Start +
            ' 2; CInt runs only after the mnuRecent prefix check, so other menu items are never
            ' converted.
            Recent_Name = Mid(item_name, 10)
            If VB.Left(item_name, 9) = "mnuRecent" Then
                If (Str_Config(Recent_Doc_Start + CInt(Recent_Name) - 1) <> "") Then
                    item.Visible = True
                    ' Slots still holding a path are shown as digit, two spaces and path, which is
                    ' the text mnuRecent_Click parses; empty slots hide their item.
                    item.Text = Recent_Name & "  " & Str_Config(Recent_Doc_Start + CInt(Recent_Name) - 1)
                Else
                    item.Visible = False
                End If
            End If
        Next item
    End Sub

#End Region

#Region "SynWindow Form_Load and txtEquation.text Change Routines"

    Private Sub txtEquation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEquation.TextChanged
        If form_loaded Then
            ' Save is enabled only while the text differs from the snapshot, so editing back to
            ' the saved text disables it again.
            Dim state As Boolean = Not (Spec_Text_after_Load_or_Save = txtEquation.Text)
            SaveToolStripButton.Enabled = state
            mnuSave.Enabled = state
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer also polls the toolbar and label states, so controls with no event of their
        ' own are updated on each tick.
        ComboBox1.Text = app_list(2) 'set dropdown box back to SYN after hide of frmStartup
#If Debug_Version = False Then
        Timer1_count += 1
        ' Equality tests make these happen once, on the fifth and tenth ticks, even though the
        ' count keeps rising.
        If Timer1_count = 5 Then
            FormStartup.Close()
        End If
        If Timer1_count = 10 Then
            TopMost = False
        End If
#End If
        SaveToolStripButton2.Enabled = txtResultText_is_not_Empty
        PrintPreviewToolStripButton2.Enabled = txtResultText_is_not_Empty
        PrintToolStripButton2.Enabled = txtResultText_is_not_Empty

        UnDoToolStripButton.Enabled = txtEquation.CanUndo
        ReDoToolStripButton.Enabled = txtEquation.CanRedo

        ' With the spec box focused only Paste is forced on, leaving Cut and Copy to
        ' txtEquation_SelectionChanged; with neither box focused all three are off.
        If txtEquation_InFocus Then
            PasteToolStripButton.Enabled = True
        ElseIf txtResult_InFocus Then
            CutToolStripButton.Enabled = False
            PasteToolStripButton.Enabled = False
        Else
            CutToolStripButton.Enabled = False
            CopyToolStripButton.Enabled = False
            PasteToolStripButton.Enabled = False
        End If

        'Display Decimal Value of current probe
        StatusLabel6.Visible = (spec.Waveform_print_mode > 0)
        lblDecimal.Visible = txtResultText_is_not_Empty And (spec.Waveform_print_mode > 0)
        lblProbe.Visible = txtResultText_is_not_Empty And (spec.Waveform_print_mode > 0)

        'Display Expand_Hex chk if a name group is in input or compare signal(s)
        cbExpandHex.Visible = spec.Input_or_CompareWd_has_name_group

        ' Format-only mode disables the Boolean equation box, and the C-format option is shown
        ' only while that box is enabled and checked.
        cbBooleanEqn.Enabled = (Not cbFormatOnly.Checked)
        cbFormatC.Visible = (cbBooleanEqn.Enabled And cbBooleanEqn.Checked)
    End Sub

#End Region

#Region "Searching Routines"

    Private Sub txtSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.Click
        ' Once the form is loaded, a click clears the search box unless First_click is set.
        If form_loaded And (Not First_click) Then
            txtSearch.Text = ""
        End If
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Every edit reruns the search over the result text; the form's search state and saved
        ' font size are passed along with the controls.
        textSearch(txtResult, txtSearch, lblSearchCount, form_loaded, First_click, fontSizeMem, Search_Count)
    End Sub

#End Region

#Region "Options Form Routines"

    Private Sub mnuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptions.Click
        ' Modal, so this window waits until the options dialog closes.
        frmOptions.ShowDialog()
    End Sub

#End Region

End Class
