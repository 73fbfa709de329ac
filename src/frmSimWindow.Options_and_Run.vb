Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Drawing.Printing

Partial Friend Class frmSimWindow
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Str_Config slot 40 keeps the netlist setting; Result_Redraw re-runs only if there is already
    ''' a result to redraw.
    ''' </summary>
    Private Sub cbNetlist_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbNetlist.CheckedChanged

        Netlist_Display = cbNetlist.Checked
        'Required to retain value after compile
        Str_Config(40) = CStr(Netlist_Display)
        Result_Redraw()

    End Sub


    ''' <summary>
    ''' Same pattern as the netlist option, using Str_Config slot 38.
    ''' </summary>
    Private Sub cbLogicCircuit_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbLogicCircuit.CheckedChanged
        Logic_Circuit_Display = cbLogicCircuit.Checked
        'Required to retain value after compile
        Str_Config(38) = CStr(cbLogicCircuit.Checked)
        Result_Redraw()

    End Sub

    Private Sub lblZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblZoomIn.Click
        ' Zooming in stops at spec.Part_depth_Max, and no redraw happens once the limit is
        ' reached.
        If Circuit_Zoom_Cnt < spec.Part_depth_Max Then
            Circuit_Zoom_Cnt += 1
            Result_Redraw()
        End If

    End Sub

    Private Sub lblZoom100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblZoom100.Click
        Circuit_Zoom_Cnt = 0
        Result_Redraw()
    End Sub

    ''' <summary>
    ''' Zooming out stops at 0, which is the 100% view.
    ''' </summary>
    Private Sub lblZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblZoomOut.Click
        If Circuit_Zoom_Cnt > 0 Then
            Circuit_Zoom_Cnt -= 1
            Result_Redraw()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the netlist option, using Str_Config slot 43.
    ''' </summary>
    Private Sub cbExpandHex_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbExpandHex.CheckedChanged
        Expand_Hex = cbExpandHex.Checked
        'Required to retain value after compile
        Str_Config(43) = CStr(cbExpandHex.Checked)
        Result_Redraw()
    End Sub

    Private Sub optHW_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optHW.CheckedChanged
        ' CheckedChanged fires for both the newly checked and the newly unchecked radio button, so
        ' this guard makes a switch between optHW and optSW save and redraw only once.
        If optHW.Checked Then
            HW_Mode = True
            'Required to retain value after compile
            Str_Config(39) = CStr(HW_Mode)
            Result_Redraw()
        End If
    End Sub

    Private Sub optSW_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSW.CheckedChanged
        If optSW.Checked Then
            HW_Mode = False
            'Required to retain value after compile
            Str_Config(39) = CStr(HW_Mode)
            Result_Redraw()
        End If
    End Sub

    ''' <summary>
    ''' Each optWave handler acts only for its checked button, sets Timing_Format and then calls the
    ''' shared save-and-redraw routine.
    ''' </summary>
    Private Sub optWave0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWave0.CheckedChanged
        If optWave0.Checked Then
            Timing_Format = 0
            optWave_0_thru_4_Click()
        End If
    End Sub

    Private Sub optWave1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWave1.CheckedChanged
        If optWave1.Checked Then
            Timing_Format = 1
            optWave_0_thru_4_Click()
        End If
    End Sub

    Private Sub optWave2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWave2.CheckedChanged
        If optWave2.Checked Then
            Timing_Format = 2
            optWave_0_thru_4_Click()
        End If
    End Sub

    Private Sub optWave3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWave3.CheckedChanged
        If optWave3.Checked Then
            Timing_Format = 3
            optWave_0_thru_4_Click()
        End If
    End Sub

    Private Sub optWave4_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optWave4.CheckedChanged
        If optWave4.Checked Then
            Timing_Format = 4
            optWave_0_thru_4_Click()
        End If
    End Sub

    Private Sub optWave_0_thru_4_Click()
        'stores the timing format - logic value or time
        Str_Config(33) = CStr(Timing_Format)
        Result_Redraw()
    End Sub

    ''' <summary>
    ''' Redraws only when the form is loaded, no run is in progress (cmdDoIt enabled) and a result
    ''' exists. With input signals shown it re-runs without resetting Current_Result; a
    ''' netlisted-circuit result goes through cmdDoIt_Click, which resets it to result_tbd; an
    ''' input-signals result only clears txtResult; any other result is left as it is.
    ''' </summary>
    Private Sub Result_Redraw()
        If form_loaded AndAlso cmdDoIt.Enabled AndAlso spec.Current_Result <> e_h.Logic_result.result_tbd Then
            If View_Input_Signals Then
                cmdDoIt_ReRun()
            ElseIf spec.Current_Result = e_h.Logic_result.result_netlisted_circuit Then
                cmdDoIt_Click(Me, Nothing)
            ElseIf spec.Current_Result = e_h.Logic_result.result_input_signals Then
                txtResult.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Cut and Paste menu items are shown while the spec editor has focus; txtResult_Enter
    ''' hides them for the result box.
    ''' </summary>
    Private Sub txtEquation_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEquation.Enter
        txtEquation_InFocus = True
        mnuCut.Visible = True
        mnuPaste.Visible = True

    End Sub
    Private Sub txtEquation_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEquation.Leave
        txtEquation_InFocus = False
    End Sub

    Private Sub txtResult_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResult.Enter
        txtResult_InFocus = True
        mnuCut.Visible = False
        mnuPaste.Visible = False

    End Sub
    Private Sub txtResult_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResult.Leave
        txtResult_InFocus = False
    End Sub

    Private Sub txtEquation_KeyDown(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEquation.KeyDown
        ' Insert without Ctrl or Shift switches between Insert and Overwrite on the status bar;
        ' Ctrl+Insert and Shift+Insert pass through unchanged.
        If e.KeyCode = Keys.Insert Then
            If Not (My.Computer.Keyboard.CtrlKeyDown Or My.Computer.Keyboard.ShiftKeyDown) Then
                Insert_Mode = Not Insert_Mode
                If Insert_Mode Then
                    StatusBar_Insert.Text = "Insert"
                Else
                    StatusBar_Insert.Text = "Overwrite"
                End If
            End If
        ElseIf e.KeyCode = Keys.Tab Then
            ' The Tab keypress is suppressed and TabSize spaces are sent in its place, so typing
            ' never puts a tab character into the spec.
            e.SuppressKeyPress = True
            My.Computer.Keyboard.SendKeys(Space(TabSize))
        End If
    End Sub


    ''' <summary>
    ''' Starts a run from the user: resetting the result to result_tbd and clearing the undo/redo
    ''' flag lets the text be pushed onto UndoRedoStack.
    ''' </summary>
    Private Sub cmdDoIt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDoIt.Click
        spec.Current_Result = e_h.Logic_result.result_tbd
        Call_from_UndoRedo = False

        cmdDoIt_ReRun()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Starts a run while the user steps through history; the flag stops cmdDoIt_ReRun from pushing
    ''' the restored text again.
    ''' </summary>
    Private Sub cmdDoIt_Click_UnDo_ReDo()
        spec.Current_Result = e_h.Logic_result.result_tbd
        Call_from_UndoRedo = True
        cmdDoIt_ReRun()

    End Sub

    ''' <summary>
    ''' Runs one simulation from start to finish: it updates the undo history, greys out cmdDoIt,
    ''' saves the config, cleans up the spec text, fills spec with the form options, calls SIM_1 and
    ''' SIM_2, shows the buffer, and rebuilds the probe grid. With frmSimWindow_Loading True it also
    ''' resets the result state and leaves SIM_Header unchanged.
    ''' </summary>
    Private Sub cmdDoIt_ReRun(Optional ByVal frmSimWindow_Loading As Boolean = False)

        Dim k As Int32
        Dim tempString As String
        Dim tempString_num, Strt_Pos As Integer
        Dim tempString1(-1) As String
        Dim Buffer As BufferRecord_h.BufferRecord
        Dim Msg As String

        On Error GoTo FormErrorHandler

        If frmSimWindow_Loading Then
            spec.Current_Result = e_h.Logic_result.result_tbd
            Call_from_UndoRedo = False
        End If

        ' Example of a push with UBound 3: the stack [A,B,C,D] plus new text E becomes [E,A,B,C],
        ' and D is lost.
        If Call_from_UndoRedo = False Then
            If Spec_Text_after_DoIt <> txtEquation.Text Then
                For k = UBound(UndoRedoStack) To 1 Step -1
                    UndoRedoStack(k) = UndoRedoStack(k - 1)
                Next
                UndoRedoStack(0) = txtEquation.Text
            End If
        End If
        ' Updated on the undo/redo path as well, so a later normal run compares against the text
        ' that was restored.
        Spec_Text_after_DoIt = txtEquation.Text

        Buffer = New BufferRecord_h.BufferRecord
        Buffer.Construct_StringBuilders(e_h.apptool.SIM)

        ' Guard against a second run starting while one is in progress; the undo push and
        ' Spec_Text_after_DoIt above already happen before this check.
        If cmdDoIt.Enabled = False Then Exit Sub

        ' set command button and form to defaults
        cmdDoIt.Enabled = False
        ' The button turns grey and DoEvents repaints it before the long simulation blocks the UI
        ' thread; any click handled during DoEvents finds cmdDoIt disabled.
        cmdDoIt.BackColor = System.Drawing.Color.FromArgb(CType(CType(&HE0, Byte), Integer), CType(CType(&HE0, Byte), Integer), CType(CType(&HE0, Byte), Integer))
        System.Windows.Forms.Application.DoEvents()
        mnuSaveOutput.Enabled = True
        mnuPrintOutput.Enabled = True

        'saves current tool <--> registry stores tool name to be loaded on next startup 
        Str_Config(1) = "SIM"
        'updates registry only if new file loaded
        If Rqmts_Spec_File_Name <> "" Then Str_Config(34) = Rqmts_Spec_File_Name
        ' stores last file name to be loaded on next startup
        Save_Config()

        ' RichTextBox separates lines with LF only, so each LF becomes CR/LF, and tabs become
        ' single spaces before the text goes to spec.in_str.
        tempString = txtEquation.Text
        tempString = VB.Replace(tempString, Chr(10), Chr(13) + Chr(10)) 'CR/LF in place of lf
        tempString = VB.Replace(tempString, Chr(9), " ") 'remove tabs if present
        'create header string which contains rsqmts_spec_file_name in waveform for "save as" default file name

        If Not frmSimWindow_Loading Then SIM_Header = CStr(VB.Format(Today, "")) & "   " & Rqmts_Spec_File_Name

        'beginning of results display
        'clear holdover buffer from last event
        Buffer.StrBuffer.Remove(0, Buffer.StrBuffer.Length)
        ' The buffer is new for each run, so clearing it here only sets its counters and builders
        ' to a known empty state before the header line is written.
        Buffer.StrBuf_char_count = 0
        Buffer.StrBuf_All.Remove(0, Buffer.StrBuf_All.Length)
        'print header line with date and file name
        sy_put_line_mgr(Buffer, SIM_Header)
        sy_put_line_mgr(Buffer, "") 'linefeed

        ' txtResultText_is_not_Empty stays False until SIM_2 returns, so Timer1 keeps the output
        ' save and print buttons disabled during a run and after a failed one.
        QueryPerformanceCounter(QPC1)
        txtResultText_is_not_Empty = False

        ' --------------------------------------- LOGIC STARTS HERE  ---------------------------------------------


        spec.Initialize(e_h.apptool.SIM)


        ' spec.Initialize runs first and the form options are assigned after it, so SIM_1 and
        ' SIM_2 see the settings shown on the form.
        spec.in_str = tempString
        spec.HW_Mode = HW_Mode
        spec.View_Input_Signals = View_Input_Signals
        spec.Boolean_Equation = Boolean_Equation_Display
        spec.Boolean_FormatC = Boolean_FormatC
        spec.Netlist = Netlist_Display
        spec.Logic_Circuit = Logic_Circuit_Display
        spec.Circuit_Zoom_Count = Circuit_Zoom_Cnt
        spec.Expand_Hex = Expand_Hex
        spec.Timing_Format = Timing_Format
        spec.Waveform_CmdLine_SW = False
        ' Formats 0 to 3 pass through unchanged, and format 4 or any value out of range becomes 3;
        ' Timing_Format 4, for example, gives Waveform_print_mode 3.
        If spec.View_Input_Signals And spec.Timing_Format >= 1 And spec.Timing_Format <= 3 Then
            spec.Waveform_print_mode = spec.Timing_Format
        ElseIf spec.Timing_Format >= 0 And spec.Timing_Format <= 3 Then
            spec.Waveform_print_mode = spec.Timing_Format
        Else
            spec.Waveform_print_mode = 3 'add timings
        End If

        spec.Option_ON(11) = True

        'Main part of logic that generates results for simulation of logic equation
        SIM_Main.SIM_1(spec, Buffer)
        SIM_Main.SIM_2(spec, Buffer, QPC1)

        'end of results display

        txtResultText_is_not_Empty = True
        Waveform_print_mode = spec.Waveform_print_mode 'set value in form global only if no syntax errors

        ' A run that leaves the result undecided but has plotted a circuit with the netlist rerun
        ' flag set is marked as a netlisted circuit, so a later option change redraws it through
        ' cmdDoIt_Click.
        If spec.Current_Result = e_h.Logic_result.result_tbd And spec.Circuit_Plotted AndAlso spec.NETLIST_Section_SIM_or_SYN_rerun Then
            spec.Current_Result = e_h.Logic_result.result_netlisted_circuit
        End If

        ' put processing time in results
        If Not (spec.Test_SW Or View_Input_Signals) Then sy_put_line_mgr(Buffer, ProcessingTime(QPC1))
        'move results to output text window
        If Buffer.StrBuf_char_count > 0 Then Buffer.StrBuf_All.Append(Buffer.StrBuffer.ToString)
        txtResult.SelectionLength = 0
        txtResult.Text = Buffer.StrBuf_All.ToString
        txtResult.Focus()
        'preset selection bar to output variable if netlist twin used in traces
        If Logic_Circuit_Display Then
            ' InStr is 1-based and SelectionStart is 0-based, so +3 lands just after the marker: "
            ' >> " found at position 10 covers characters 10 to 13, and index 13 is the first
            ' character after it; the selection then covers the output connection name.
            Strt_Pos = InStr(txtResult.Text, " >> ")
            If Strt_Pos >= 1 Then
                txtResult.SelectionStart = Strt_Pos + 3
                txtResult.SelectionLength = Len(spec.Output_conn_name)
            End If
        End If

        'reset command button
        cmdDoIt.Enabled = True
        cmdDoIt.BackColor = System.Drawing.Color.FromArgb(CType(CType(&H0, Byte), Integer), CType(CType(&HFF, Byte), Integer), CType(CType(&H0, Byte), Integer))
        ' Keeps result lines signal_first_line to signal_last_line (1-based) of the LF-split text;
        ' with first 5 and last 8, indexes 4 to 7 are kept and the loop stops at index 8. The
        ' trailing LF is removed before the split so the grid has exactly four entries. When hex
        ' expansion is on or signal_last_line is 0, the previous grid stays.
        If spec.signal_last_line > 0 And Not spec.Expand_Hex Then
            tempString1 = Split(txtResult.Text, Chr(10))
            tempString = ""
            For tempString_num = 0 To UBound(tempString1)
                If tempString_num <= spec.signal_last_line - 1 Then
                    If tempString_num >= spec.signal_first_line - 1 Then
                        tempString = tempString & tempString1(tempString_num) & Chr(10)
                    End If
                Else
                    Exit For
                End If
            Next
            tempString = VB.Left(tempString, Len(tempString) - 1)
            txtResult_bounded_by_grid = Split(tempString, Chr(10))
        End If

        Exit Sub

' Any runtime error in the run ends up here: the message is shown, whatever the buffer holds so
' far is displayed, and cmdDoIt is made usable again so the user can edit the spec and retry.
FormErrorHandler:

        Msg = "SimWindow - " & Err.Description
        MsgBox(Msg)
        If Buffer.StrBuf_char_count > 0 Then Buffer.StrBuf_All.Append(Buffer.StrBuffer.ToString)
        txtResult.Text = Buffer.StrBuf_All.ToString
        txtResult.Focus()
        cmdDoIt.Enabled = True

        cmdDoIt.BackColor = System.Drawing.Color.FromArgb(CType(CType(&H0, Byte), Integer), CType(CType(&HFF, Byte), Integer), CType(CType(&H0, Byte), Integer))


    End Sub

    ''' <summary>
    ''' Returns True when the user chooses Cancel, or when a chosen save does not complete, telling
    ''' the caller to abort; Yes saves through mnuSave_Click and No discards. There is no prompt
    ''' when the editor matches the last loaded or saved text.
    ''' </summary>
    Private Function Save_Changes_Query() As Boolean

        Dim response As Integer
        If Spec_Text_after_Load_or_Save <> txtEquation.Text Then
            ' The form is shown and focused first so the prompt appears over this window.
            Me.Show()
            Me.Focus()
            response = MsgBox("Save changes to Input Specification?", MsgBoxStyle.YesNoCancel, " Simulation")
            If response = MsgBoxResult.Yes Then
                mnuSave_Click(mnuSave, New System.EventArgs())
                If Spec_Text_after_Load_or_Save <> txtEquation.Text Then Return True

            ElseIf response = MsgBoxResult.No Then
                'do nothing

            ElseIf response = MsgBoxResult.Cancel Then
                Return True
            End If
        End If
        Return False

    End Function

    Private Sub mnuPageSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPageSetup.Click, PageSetupToolStripButton.Click
        PageSetup(PageSetupDialog1, PrintDocument1)
    End Sub

    ''' <summary>
    ''' Previews the spec editor; PrintPreviewToolStripButton2 previews the result box.
    ''' </summary>
    Private Sub PrintPreviewToolStripButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview(txtEquation, PrintPreviewDialog1, PrintDialog1, PrintDocument1)
    End Sub
    Private Sub PrintPreviewToolStripButton2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintPreviewToolStripButton2.Click
        PrintPreview(txtResult, PrintPreviewDialog1, PrintDialog1, PrintDocument1)
    End Sub

    Private Sub mnuPrintInput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintInput.Click
        PrintTxt(txtEquation, PrintDialog1, PrintDocument1)
    End Sub
    ''' <summary>
    ''' The toolbar is disabled while printing so that no toolbar button can be clicked until
    ''' PrintTxt returns.
    ''' </summary>
    Private Sub PrintToolStripButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintToolStripButton.Click
        ToolStrip1.Enabled = False
        PrintTxt(txtEquation, PrintDialog1, PrintDocument1)
        ToolStrip1.Enabled = True
    End Sub

    Private Sub mnuPrintOutput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintOutput.Click
        PrintTxt(txtResult, PrintDialog1, PrintDocument1)
    End Sub

    Private Sub PrintToolStripButton2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintToolStripButton2.Click
        ToolStrip1.Enabled = False
        PrintTxt(txtResult, PrintDialog1, PrintDocument1)
        ToolStrip1.Enabled = True
    End Sub

    ''' <summary>
    ''' Records that the context menu acts on the spec editor; Cut and Copy are enabled only when
    ''' text is selected, and Paste only while the editor has focus.
    ''' </summary>
    Private Sub txtEquation_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtEquation.MouseUp
        If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
            Mouse_over_txtEquation = True
            CutToolStripMenuItem.Visible = True
            CutToolStripMenuItem.Enabled = txtEquation.SelectionLength > 0
            CopyToolStripMenuItem.Enabled = txtEquation.SelectionLength > 0
            PasteToolStripMenuItem.Visible = True
            PasteToolStripMenuItem.Enabled = txtEquation_InFocus 'paste always possible so long as txtEquation has cursor.
        End If
    End Sub
    ''' <summary>
    ''' Records that the context menu acts on the result box; Cut and Paste are hidden for it.
    ''' </summary>
    Private Sub txtResult_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtResult.MouseUp
        If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
            Mouse_over_txtEquation = False
            CutToolStripMenuItem.Visible = False
            CopyToolStripMenuItem.Enabled = txtResult.SelectionLength > 0
            PasteToolStripMenuItem.Visible = False
        End If
    End Sub


    Private Sub CutToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CutToolStripMenuItem.Click
        mnuCut_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Copies from whichever box was last right-clicked; with no selection an empty string is
    ''' passed to Set_Clipboard.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Dim txt As String = ""

        If Mouse_over_txtEquation Then
            If txtEquation.SelectionLength > 0 Then txt = txtEquation.SelectedText
        Else
            If txtResult.SelectionLength > 0 Then txt = txtResult.SelectedText
        End If
        Set_Clipboard(txt)
    End Sub

    ''' <summary>
    ''' Starts at 0 with a length far above any normal spec or result, so the whole text of the last
    ''' right-clicked box is selected.
    ''' </summary>
    Private Sub SelectAllToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        If Mouse_over_txtEquation = True Then
            txtEquation.SelectionStart = 0
            txtEquation.SelectionLength = 10000000
        Else
            txtResult.SelectionStart = 0
            txtResult.SelectionLength = 10000000

        End If
    End Sub
    ''' <summary>
    ''' A single click opens the application list.
    ''' </summary>
    Private Sub ComboBox1_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ComboBox1.Click
        ComboBox1.DroppedDown = True
    End Sub

    Private Sub ComboBox1_DropDownClosed(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ComboBox1.DropDownClosed
        txtResult.Focus()
    End Sub

    ''' <summary>
    ''' app_list(3) is this window's own entry, so picking it does nothing; the form_loaded check
    ''' ignores selection changes made while the form is loading.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim ComboBox1Text As String

        If form_loaded Then
            ComboBox1Text = CStr(ComboBox1.SelectedItem)
            If ComboBox1Text <> app_list(3) Then 'going to another form
                ' display new form and hide simulation window
                Show_Form(ComboBox1Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' GetLineFromCharIndex is 0-based, hence +1; the column is the caret index minus the index of
    ''' the line's first character plus 1, so caret 25 on a line starting at 20 gives Col 6.
    ''' </summary>
    Private Sub txtEquation_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEquation.SelectionChanged

        'Get Column and Line data from function call just like in VB6

        StatusLabel1.Text = "Ln " & CStr(txtEquation.GetLineFromCharIndex(txtEquation.SelectionStart) + 1) _
            & "   Col " & CStr(txtEquation.SelectionStart - txtEquation.GetFirstCharIndexOfCurrentLine + 1)

        CutToolStripButton.Enabled = txtEquation.SelectionLength > 0
        CopyToolStripButton.Enabled = txtEquation.SelectionLength > 0
    End Sub
    ''' <summary>
    ''' Works out the line, column and tic of the caret in the result box. When the line lies inside
    ''' the signal range of the last run, it reads the signal name from the text and shows the probe
    ''' text from Signal_Probe_Text in lblDecimal.
    ''' </summary>
    Private Sub txtResult_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResult.SelectionChanged
        Dim StartPos As Integer
        Dim StartLine As Integer
        Dim StartLineFirstCharIndex As Integer
        Dim StartCol As Integer
        Dim ticCol As Integer
        Dim probe_record As Signal_Probe_Record.Probe_Record
        Dim Signal_comparison_bits As Boolean

        StartPos = txtResult.SelectionStart
        StartLine = txtResult.GetLineFromCharIndex(StartPos) + 1
        StartLineFirstCharIndex = txtResult.GetFirstCharIndexOfCurrentLine
        StartCol = StartPos - StartLineFirstCharIndex + 1
        ' Tic 1 is the column spec.Tic_first_col; with Tic_first_col 12, column 15 is tic 4.
        ticCol = (StartCol - spec.Tic_first_col) + 1

        'put probe data in lbldecimal.text
        If StartLine >= spec.signal_first_line And StartLine <= spec.signal_last_line Then
            'looking at selected signal_name within bounds of last sigling name param section
            probe_record = New Signal_Probe_Record.Probe_Record
            ' A new probe record is made for each selection change, so no values carry over from
            ' an earlier probe.
            probe_record.Initialize()

            'used to lookup source num in Print_Waveform_src_num(Waveform_Row)
            Dim Waveform_Row As Integer = StartLine - spec.signal_first_line + 1
            Dim Waveform_src_num As Integer = spec.Print_Waveform_src_num(Waveform_Row)

            ' Mid is 1-based while the line index is 0-based, hence +1; the text starts at the
            ' caret line and result_name_line keeps its trailing LF.
            Dim tempString As String = Mid(txtResult.Text, StartLineFirstCharIndex + 1)
            Dim LFPos As Integer = InStr(tempString, Chr(10))
            Dim result_name_line As String = VB.Left(tempString, LFPos)
            Signal_comparison_bits = False
            ' A line that does not start with a space holds the signal name before its first
            ' space; otherwise the name is read the same way from the next line. In either case
            ' "comparison bits" text at or after the tic column marks the row as comparison bits.
            If VB.Left(result_name_line, 1) <> " " Then 'signal_name line if bsub_idx lower bound digits
                Dim SpacePos As Integer = InStr(result_name_line, " ")

                probe_record.Selected_Signal_Name = VB.Left(result_name_line, SpacePos - 1)
                Signal_comparison_bits = InStr(Mid(result_name_line, spec.Tic_first_col), "comparison bits") >= 1
            Else 'bits under signal_names are in this line
                tempString = Mid(tempString, Len(result_name_line) + 1)
                LFPos = InStr(tempString, Chr(10))
                Dim result_bits_line As String = VB.Left(tempString, LFPos)
                Dim SpacePos As Integer = InStr(result_bits_line, " ")

                probe_record.Selected_Signal_Name = VB.Left(result_bits_line, SpacePos - 1)
                Signal_comparison_bits = InStr(Mid(result_bits_line, spec.Tic_first_col), "comparison bits") >= 1
            End If
            lblDecimal.Text = Signal_Probe_Record.Signal_Probe_Text(spec, probe_record, StartCol, ticCol, Waveform_src_num, result_name_line, txtResult_bounded_by_grid, Signal_comparison_bits)

        End If


        ' The line number is 1-based and the column is measured from the start of the caret's
        ' line.
        StatusLabel3.Text = "Ln " & CStr(StartLine) _
            & "   Col " & CStr(StartCol)

        'check for simulation waveform line number, beyond start of simulation input spec

        StatusLabel6.Text = "tic "
        ' The tic number is shown only when the caret is at or to the right of the first tic
        ' column; otherwise the label reads just "tic ".
        If StartCol >= spec.Tic_first_col Then
            StatusLabel6.Text &= CStr(ticCol)
        End If

        ' Copy stays enabled only while result text is selected.
        CopyToolStripButton.Enabled = txtResult.SelectionLength > 0
    End Sub

    Private Sub mnuRecent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecent1.Click, mnuRecent2.Click, mnuRecent3.Click, mnuRecent4.Click, mnuRecent5.Click, mnuRecent6.Click, mnuRecent7.Click, mnuRecent8.Click, mnuRecent9.Click
        ' The item text has the form "N  path", so Mid from character 4 skips the digit and two
        ' spaces; "3  C:\a.txt" gives "C:\a.txt". This holds because only single-digit items 1 to
        ' 9 are handled.
        load_file(Mid(sender.ToString, 4))
    End Sub

    ''' <summary>
    ''' Before the File menu opens, slots whose file no longer exists are blanked and
    ''' Flush_Empty_Docs shifts the rest up. Each mnuRecentN item then shows "N  path" from slot 111
    ''' + N - 1, or is hidden if that slot is empty; mnuRecent2, for example, reads slot 112.
    ''' </summary>
    Private Sub File_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles File.DropDownOpening
        Dim k As Int32
        Dim Display_File_Name As String
        Dim lblDocItem As System.Windows.Forms.ToolStripItem

        'remove un-loadable names from shift-rotate lists
        For k = Recent_Doc_Start To 120
            If Not File_Exists(Str_Config(k), False) Then Str_Config(k) = ""
        Next

        'remove empty names from array & shift up into it's space
        Flush_Empty_Docs(Recent_Doc_Start)
        Display_File_Name = ""
        For Each lblDocItem In Me.File.DropDownItems
            If VB.Left(lblDocItem.Name, 9) = "mnuRecent" Then 'special handling
                Display_File_Name = Mid(lblDocItem.Name, 10)
                If Str_Config(Recent_Doc_Start + CInt(Display_File_Name) - 1) <> "" Then
                    lblDocItem.Visible = True
                    lblDocItem.Text = Display_File_Name & "  " & Str_Config(Recent_Doc_Start + CInt(Display_File_Name) - 1)
                Else
                    lblDocItem.Visible = False
                End If

            End If
        Next
    End Sub

    Private Sub txtEquation_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEquation.TextChanged
        If form_loaded Then
            Dim test_doc_status As Boolean

            ' Save is enabled only while the editor differs from the last loaded or saved text, so
            ' typing an edit and then undoing it by hand disables Save again.
            test_doc_status = Spec_Text_after_Load_or_Save <> txtEquation.Text
            SaveToolStripButton.Enabled = test_doc_status
            mnuSave.Enabled = test_doc_status
        End If

    End Sub

    ''' <summary>
    ''' Polls shared state on each tick. The tick counter closes FormStartup on the 5th tick and
    ''' clears TopMost on the 10th; each fires once because the counter keeps rising. ComboBox1 is
    ''' reset to this window's own entry each time.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ComboBox1.Text = app_list(3)
        Timer1_count += 1
        If Timer1_count = 5 Then FormStartup.Close()
        If Timer1_count = 10 Then TopMost = False

        'update buttons on toolstrip
        SaveToolStripButton2.Enabled = txtResultText_is_not_Empty
        PrintPreviewToolStripButton2.Enabled = txtResultText_is_not_Empty
        PrintToolStripButton2.Enabled = txtResultText_is_not_Empty

        ' AndAlso stops UndoRedoStack(DoPtr + 1) from being read when DoPtr is already at UBound.
        mnuUndo.Enabled = (DoPtr < UBound(UndoRedoStack) AndAlso UndoRedoStack(DoPtr + 1) <> "")
        UnDoToolStripButton.Enabled = mnuUndo.Enabled
        mnuRedo.Enabled = (DoPtr > 0)
        ReDoToolStripButton.Enabled = mnuRedo.Enabled

        ' With neither text box focused, all clipboard buttons are disabled; with the spec editor
        ' focused, Paste is always enabled and Cut and Copy follow the selection handler.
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

        StatusLabel6.Visible = spec.Waveform_print_mode > 0

        Dim NetList_vis As Boolean
        ' Zoom controls are shown only when circuit display is on and the last run reported MSI
        ' parts.
        NetList_vis = Logic_Circuit_Display And spec.MSI_count > 0
        lblZoomIn.Visible = NetList_vis
        lblZoom100.Visible = NetList_vis
        lblZoomOut.Visible = NetList_vis

        ' An empty label text hides the "+" at the maximum zoom and the "-" at 0; between the two,
        ' the middle label shows the zoom step.
        If Circuit_Zoom_Cnt >= spec.Part_depth_Max Then
            lblZoomIn.Text = ""
        Else
            lblZoomIn.Text = "+"
        End If

        If Circuit_Zoom_Cnt = 0 Then
            lblZoom100.Text = "100%"
            lblZoomOut.Text = ""
        Else
            lblZoom100.Text = CStr(Circuit_Zoom_Cnt)
            lblZoomOut.Text = "-"
        End If

        lblDecimal.Visible = spec.Waveform_print_mode > 0
        lblProbe.Visible = spec.Waveform_print_mode > 0
        ' Hex expansion applies only when a name group is present or the output connection has
        ' more than one input.
        cbExpandHex.Visible = spec.Input_or_CompareWd_has_name_group Or spec.Output_conn_input_count > 1

        ' Boolean equations are offered only when there are no MSI parts, the output connection
        ' has a single input and format-only is off; the C-format option appears only when
        ' equations are both enabled and checked.
        cbBooleanEqn.Enabled = (spec.MSI_count = 0 And spec.Output_conn_input_count = 1 And Not cbFormatOnly.Checked)
        cbFormatC.Visible = (cbBooleanEqn.Enabled And cbBooleanEqn.Checked)

    End Sub

    Private Sub txtSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.Click
        ' The search box is cleared on a click only after the form has loaded and while
        ' First_click is False.
        If form_loaded And Not First_click Then
            txtSearch.Text = ""
        End If
    End Sub

    Private Sub mnuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptions.Click
        My.Forms.frmOptions.ShowDialog()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Each change to the search text runs the search again on txtResult, passing this form's
        ' search count, first-click flag and stored font size to textSearch.
        textSearch(txtResult, txtSearch, lblSearchCount, form_loaded, First_click, fontSizeMem, Search_Count)
    End Sub


End Class
