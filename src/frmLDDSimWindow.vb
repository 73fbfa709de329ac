Option Strict Off
Option Explicit On
Friend Class frmLDDSimWindow
	Inherits System.Windows.Forms.Form

    Dim input_spec As String
	Dim QPC1 As Long
	Dim QPC2 As Long
	Dim SIM_Header As String = ""
	Dim Spec_Text_after_Load_or_Save As String = ""
	Dim Rqmts_Spec_File_Name As String = ""
	Dim HW_Mode As Boolean = True
    Dim View_Input_Signals As Boolean = False
    Dim View_Comments As Boolean = False
	Dim Boolean_Equation_Display As Boolean = False
    Dim Boolean_FormatC As Boolean = False
    Dim Netlist_Display As Boolean = False
	Dim Logic_Circuit_Display As Boolean = False
	Friend Circuit_Zoom_Cnt As Integer = 0
    Dim Expand_Hex As Boolean = False
	Dim Timing_Format As Integer = 0
	Dim Waveform_print_mode As Integer = 0

    Dim form_loaded As Boolean = False
	Dim txtResult_bounded_by_grid() As String
	Dim spec As New SpecRecord_h.SpecRecord
    Dim fontSizeMem As Single
	Dim First_click As Boolean = False
	Dim Search_Count As Integer

  ''' <summary>
  ''' Stores the spec text and file name, then simulates at once. The title shows only the file name
  ''' after its last backslash plus the Rd_only suffix, and only when the form has loaded and the
  ''' file exists; otherwise it is cleared. ReRun_Sim is called directly, so unlike Result_Redraw it
  ''' runs even before Load has finished.
  ''' </summary>
  Friend Sub Update_Spec_and_Simulate(ByRef spec As SpecRecord_h.SpecRecord, ByVal file_name As String)
    input_spec = spec.in_str
    Rqmts_Spec_File_Name = file_name
    If form_loaded And File_Exists(Rqmts_Spec_File_Name, True) Then
      Text = " " & Mid(Rqmts_Spec_File_Name, InStrRev(Rqmts_Spec_File_Name, "\") + 1) & Rd_only(Rqmts_Spec_File_Name)
    Else
      Text = ""
    End If
    ReRun_Sim()
  End Sub

  Private Sub mnuZoomDecrease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomDecrease.Click
    ' Each step takes 0.75 point off the remembered size, for example 9.75 to 9.0. The check stops
    ' shrinking once the current font is under 2 points.
    If txtResult.Font.SizeInPoints < 2 Then Exit Sub
    fontSizeMem -= 0.75!
    Dim f As New Font("Courier New", fontSizeMem, FontStyle.Regular)
    txtResult.Font = f
  End Sub

  ''' <summary>
  ''' Grows the output font by 0.75 point per call, from fontSizeMem rather than from the live font,
  ''' so the decrease and reset handlers stay in step with it. No upper bound is applied.
  ''' </summary>
  Private Sub mnuZoomIncrease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomIncrease.Click
    fontSizeMem += 0.75!
    Dim f As New Font("Courier New", fontSizeMem, FontStyle.Regular)
    txtResult.Font = f
  End Sub

  Private Sub mnuZoomNormal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuZoomNormal.Click
    ' Assigning 2.0 first makes the following 1.0 a change of value, so the RichTextBox zoom is
    ' reset even when the factor already reads 1.0.
    txtResult.ZoomFactor = 2.0!
    txtResult.ZoomFactor = 1.0!
    ' The base size is half of Font_Size_SessionFixed, for example 19.5 gives 9.75 points; the
    ' zoom handlers step from this value.
    fontSizeMem = Font_Size_SessionFixed / 2.0!
    Dim f As New Font("Courier New", fontSizeMem, FontStyle.Regular)
    txtResult.Font = f
  End Sub

  Private Sub frmLDDSimWindow_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    Dim WaveformIndex As String
    Dim M As Printing.Margins
    Dim SearchPath As String

    ' Window position and size come from configuration slots 175 to 178, which FormClosing writes
    ' back.
    Me.Left = Str_Config(175)
    Me.Top = Str_Config(176)
    Me.Width = Str_Config(177)
    Me.Height = Str_Config(178)

    ' Centres the probe label and the value label as a pair over the output box. With the designer
    ' widths 616, 54 and 106 and left edge 14: 308 - 80 + 14 = 242 for lblProbe, and 242 + 54 - 4
    ' = 292 for lblDecimal, so the two overlap by 4 pixels.
    lblProbe.Left = txtResult.Width \ 2 - (lblProbe.Width + lblDecimal.Width) \ 2 + txtResult.Left
    lblDecimal.Left = lblProbe.Left + lblProbe.Width - 4

    spec.ReDim_Arrays(e_h.apptool.SIM)

    ' Sets the starting font size before any output is shown.
    mnuZoomNormal_Click(Me, Nothing)
    txtResult.Text = ""

    ' Setting Checked here raises the CheckedChanged handlers, which write the config and call
    ' Result_Redraw. Result_Redraw does nothing until form_loaded is set at the end of Load, so
    ' restoring all options costs no simulation runs.
    cbFormatOnly.Checked = CBool(Str_Config(32))

    WaveformIndex = Str_Config(33)
    ' Slot 33 holds the Timing_Format number that optWave_0_thru_4_Click saved. The string "1"
    ' converts to True under Option Strict Off. Any other value leaves every radio button
    ' unchecked and Timing_Format at 0.
    Select Case WaveformIndex
        Case "0" : optWave0.Checked = "1"
        Case "1" : optWave1.Checked = "1"
        Case "2" : optWave2.Checked = "1"
        Case "3" : optWave3.Checked = "1"
        Case "4" : optWave4.Checked = "1"
    End Select
    Spec_Text_after_Load_or_Save = txtResult.Text

    cbComments.Checked = CBool(Str_Config(42))

    cbBooleanEqn.Checked = CBool(Str_Config(36))

    cbFormatC.Checked = CBool(Str_Config(37))

    cbNetlist.Checked = CBool(Str_Config(40))

    cbLogicCircuit.Checked = CBool(Str_Config(38))

    cbExpandHex.Checked = CBool(Str_Config(43))

    ' Slot 39 is compared with the text "True", which matches what CStr(HW_Mode) writes in the
    ' option handlers.
    If Str_Config(39) = "True" Then
      optHW.Checked = True
    Else : optSW.Checked = True
    End If

    'Note: Must set default margins in Page Setup AND assign to PrintDocument1
    If Dir(App_root & "\Examples\LDD-SIM", FileAttribute.Directory) <> "" Then
      ' Rqmts_Spec_File_Name is usually still empty here unless Update_Spec_and_Simulate ran
      ' before Load, so the examples folder is the usual starting directory.
      If Rqmts_Spec_File_Name = "" Then SearchPath = (App_root & "\Examples\LDD-SIM") Else SearchPath = System.IO.Path.GetDirectoryName(Rqmts_Spec_File_Name)
    Else : SearchPath = App_root
    End If
    CommonDialog1Save.InitialDirectory = SearchPath      'mnuSaveOutput_Click

    ' Margins are in hundredths of an inch, so 50 gives half an inch on every side.
    M = New Printing.Margins(50, 50, 50, 50)
    PrintDocument1.DefaultPageSettings.Margins = M

    frmLddViewSpec.TopMost = False

    Timer1.Enabled = True
    ' Must stay the last step of Load: handlers that test form_loaded skip their work until this
    ' point.
    form_loaded = True

  End Sub

  Private Sub mnuEdit_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.DropDownClosed
    If Not form_loaded Then Exit Sub
    txtResult.Select(txtResult.SelectionStart, Len(txtResult.SelectedText))
  End Sub

  Private Sub frmLDDSimWindow_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
    ' Before Load finishes, the labels are positioned by Load itself.
    If Not form_loaded Then Exit Sub

    lblProbe.Left = txtResult.Width \ 2 - (lblProbe.Width + lblDecimal.Width) \ 2 + txtResult.Left
    lblDecimal.Left = lblProbe.Left + lblProbe.Width - 4

  End Sub

  Private Sub frmLDDSimWindow_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    ' Bounds are saved only in the normal window state, so a minimized or maximized window does
    ' not overwrite the restored size.
    If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized And Me.WindowState <> System.Windows.Forms.FormWindowState.Maximized Then
      Str_Config(175) = CStr(Me.Left)
      Str_Config(176) = CStr(Me.Top)
      Str_Config(177) = CStr(Me.Width)
      Str_Config(178) = CStr(Me.Height)
    End If
    frmLddViewSpec.TopMost = True

  End Sub

  Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click, CopyToolStripButton.Click
    Dim s As String = ""
    ' With nothing selected an empty string is sent to Set_Clipboard.
    If txtResult.SelectionLength > 0 Then s = txtResult.SelectedText
    Set_Clipboard(s)

  End Sub

  Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
    txtResult.SelectionStart = 0
    txtResult.SelectionLength = Len(txtResult.Text)
  End Sub

  Private Sub SaveOutput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveOutput.Click

    On Error GoTo Save_error

    ' Circuit drawings and graphic waveforms (print mode 3) put Rich Text first in the filter
    ' list; otherwise plain text comes first.
    If Logic_Circuit_Display Or Waveform_print_mode = 3 Then
      CommonDialog1Save.Filter = "Rich Text Format (*.rtf)|*.rtf|Plain Text (*.txt)|*.txt"
    Else
      CommonDialog1Save.Filter = "Plain Text (*.txt)|*.txt|Rich Text Format (*.rtf)|*.rtf"
    End If
    CommonDialog1Save.FilterIndex = 1
    If CommonDialog1Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then
      Exit Sub
    End If

    Dim file_name As String = CommonDialog1Save.FileName
    ' FilterIndex is 1-based and the two list orders swap, so this test picks Rich Text in both
    ' cases: index 1 with graphics, or index 2 without.
    If (CommonDialog1Save.FilterIndex = 1 And (Logic_Circuit_Display Or Waveform_print_mode = 3)) Or (CommonDialog1Save.FilterIndex = 2 And Not (Logic_Circuit_Display Or Waveform_print_mode = 3)) Then
      ' A name that contains a dot but lacks the chosen extension gets it appended, for example
      ' "out.txt" saved as Rich Text becomes "out.txt.rtf".
      If InStr(CommonDialog1Save.FileName, ".") >= 1 And LCase(Strings.Right(CommonDialog1Save.FileName, 4)) <> ".rtf" Then file_name = file_name & ".rtf"
      txtResult.SaveFile(file_name, RichTextBoxStreamType.RichText)
    Else
      If InStr(CommonDialog1Save.FileName, ".") >= 1 And LCase(Strings.Right(CommonDialog1Save.FileName, 4)) <> ".txt" Then
        file_name = file_name & ".txt"
      End If
      txtResult.SaveFile(file_name, RichTextBoxStreamType.PlainText)
    End If

    Exit Sub

Save_error:
    ' The read-only attribute of the chosen file picks the message shown; any other error shows
    ' its description.
    If System.IO.File.Exists(file_name) AndAlso (GetAttr(file_name) And FileAttribute.ReadOnly) Then
      MsgBox("File is Read-Only")
    Else
      MsgBox("Save Error: " & Err.Description)
    End If

  End Sub

  Private Sub mnuSimHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
        Handles mnuSimHelp.Click, HelpToolStripButton.Click
    SS_Open_Help("doc_LDD_SIM.html", LDD_SIM_Help_PathName)
  End Sub

  Private Sub mnuPartData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPartData.Click
    Show_PartData()
  End Sub

  Private Sub mnuSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSupport.Click
    Tech_support("LDD")
  End Sub


  ''' <summary>
  ''' Input-only view has no simulation to show, so the hardware/software mode, comments, netlist
  ''' and circuit options are disabled while it is on.
  ''' </summary>
  Private Sub cbFormatOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFormatOnly.CheckedChanged
    View_Input_Signals = cbFormatOnly.Checked
    Str_Config(32) = View_Input_Signals
    Dim IsEnabled As Boolean = Not cbFormatOnly.Checked
    optHW.Enabled = IsEnabled
    optSW.Enabled = IsEnabled
    cbComments.Enabled = IsEnabled
    cbNetlist.Enabled = IsEnabled
    cbLogicCircuit.Enabled = IsEnabled

    Result_Redraw()

  End Sub

  Private Sub cbComments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbComments.CheckedChanged
    View_Comments = cbComments.Checked
    Str_Config(42) = CStr(cbComments.Checked)
    Result_Redraw()
  End Sub

  Private Sub cbBooleanEqn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBooleanEqn.CheckedChanged
    Boolean_Equation_Display = cbBooleanEqn.Checked
    Str_Config(36) = CStr(cbBooleanEqn.Checked)
    Result_Redraw()
  End Sub

  Private Sub cbFormatC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFormatC.CheckedChanged
    Boolean_FormatC = cbFormatC.Checked
    Str_Config(37) = CStr(cbFormatC.Checked)
    Result_Redraw()
  End Sub

  Private Sub cbNetlist_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNetlist.CheckedChanged
    Netlist_Display = cbNetlist.Checked
    Str_Config(40) = Netlist_Display
    Result_Redraw()
  End Sub

  Private Sub cbLogicCircuit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLogicCircuit.CheckedChanged
    Logic_Circuit_Display = cbLogicCircuit.Checked
    Str_Config(38) = CStr(cbLogicCircuit.Checked)
    Result_Redraw()
  End Sub

  Private Sub lblZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblZoomIn.Click
    ' Circuit_Zoom_Cnt stays within 0 to spec.Part_depth_Max; Timer1_Tick blanks the "+" and "-"
    ' labels at those limits.
    If Circuit_Zoom_Cnt >= spec.Part_depth_Max Then Exit Sub
    Circuit_Zoom_Cnt += 1
    Result_Redraw()
  End Sub

  Private Sub lblZoom100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblZoom100.Click
    Circuit_Zoom_Cnt = 0
    Result_Redraw()

  End Sub

  Private Sub lblZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblZoomOut.Click
    If Circuit_Zoom_Cnt <= 0 Then Exit Sub
    Circuit_Zoom_Cnt -= 1
    Result_Redraw()
  End Sub

  Private Sub cbExpandHex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExpandHex.CheckedChanged
    Expand_Hex = cbExpandHex.Checked
    Str_Config(43) = cbExpandHex.Checked
    Result_Redraw()
  End Sub

  Private Sub optHW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHW.CheckedChanged
    ' Switching radio buttons raises CheckedChanged on both the cleared and the set button, so
    ' only the newly checked one acts. This gives one re-simulation per switch.
    If optHW.Checked Then
      HW_Mode = True
      Str_Config(39) = CStr(HW_Mode)
      Result_Redraw()
    End If
  End Sub

  Private Sub optSW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSW.CheckedChanged
    If optSW.Checked Then
      HW_Mode = False
      Str_Config(39) = CStr(HW_Mode)
      Result_Redraw()
    End If
  End Sub

  Private Sub lblWaveform_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWaveform.Click
    frmLddSimWaveforms.ShowDialog()
  End Sub

  Private Sub lblOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOptions.Click
    frmLddSimOptions.ShowDialog()
  End Sub

  Private Sub optWave0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWave0.CheckedChanged
    If optWave0.Checked Then
      Timing_Format = 0
      optWave_0_thru_4_Click()
    End If
  End Sub

    Private Sub optWave1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWave1.CheckedChanged
        If optWave1.Checked Then
            Timing_Format = 1
            optWave_0_thru_4_Click()
        End If
    End Sub

  Private Sub optWave2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWave2.CheckedChanged
    If optWave2.Checked Then
      Timing_Format = 2
      optWave_0_thru_4_Click()
    End If
  End Sub

  Private Sub optWave3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWave3.CheckedChanged
    If optWave3.Checked Then
      Timing_Format = 3
      optWave_0_thru_4_Click()
    End If
  End Sub

  Private Sub optWave4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWave4.CheckedChanged
    If optWave4.Checked Then
      Timing_Format = 4
      optWave_0_thru_4_Click()
    End If
  End Sub

  ''' <summary>
  ''' Saves the chosen format number to slot 33, where Load reads it back, and re-simulates.
  ''' </summary>
  Private Sub optWave_0_thru_4_Click()
    Str_Config(33) = Timing_Format
    Result_Redraw()
  End Sub

  Private Sub Result_Redraw()
    ' Blocks the re-simulations that Load triggers while it restores the controls.
    If Not form_loaded Then Exit Sub
    ReRun_Sim()
  End Sub

  Private Sub txtResult_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResult.MouseEnter
    ' Moves focus to the output when the mouse enters it, unless the window is maximized or the
    ' search box is being typed into.
    If Not Me.WindowState = FormWindowState.Maximized And Not txtSearch.Focused Then txtResult.Focus()
  End Sub

  Private Sub ReRun_Sim()

    On Error GoTo Simulation_Error

    Dim R As BufferRecord_h.BufferRecord : R = New BufferRecord_h.BufferRecord
    Dim k As Integer
    Dim SS As String = ""

    ' A fresh buffer record is built for every run, so output from an earlier run never carries
    ' over.
    R.Construct_StringBuilders(e_h.apptool.SIM)

    SS = input_spec

    ' Bare line feeds become CR LF pairs, and tabs become single spaces.
    SS = Replace(SS, Chr(10), Chr(13) & Chr(10))
    SS = Replace(SS, vbTab, " ")

    SIM_Header = Format(Today) & "   " & Rqmts_Spec_File_Name
    R.StrBuffer.Remove(0, R.StrBuffer.Length) : R.StrBuf_char_count = 0
    R.StrBuf_All.Remove(0, R.StrBuf_All.Length)
    sy_put_line_mgr(R, SIM_Header)
    sy_put_line_mgr(R, "")
    ' Design comments are shown only for a full simulation. The row counter advances by the number
    ' of CR LF breaks in the comments, for example 2 for a three-line comment.
    If Not View_Input_Signals And View_Comments Then
      sy_put_line_mgr(R, spec_COMMENTS)
      Dim Txt() As String = Split(spec_COMMENTS, vbCrLf)
      R.text_io_row += UBound(Txt)
    End If

    ' QPC1 marks the start of the run; SIM_2 and ProcessingTime take it to report the elapsed
    ' time.
    QueryPerformanceCounter(QPC1)

    spec.Initialize(e_h.apptool.SIM)
    spec.in_str = SS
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
    ' Formats 0 to 3 pass through unchanged. Format 4 ("Input Spec") is sent as 3, and the
    ' simulation may replace it with the mode named in the spec options.
    If spec.View_Input_Signals And spec.Timing_Format >= 1 And spec.Timing_Format <= 3 Then
      spec.Waveform_print_mode = spec.Timing_Format
    ElseIf spec.Timing_Format >= 0 And spec.Timing_Format <= 3 Then
      spec.Waveform_print_mode = spec.Timing_Format
    Else
      spec.Waveform_print_mode = 3    'Force graphic
    End If

    spec.Option_ON(11) = True

    SIM_Main.SIM_1(spec, R)
    SIM_Main.SIM_2(spec, R, QPC1)
    ' Reads back the mode the simulation actually used; Save and Timer1_Tick depend on this value
    ' rather than on the radio button.
    Waveform_print_mode = spec.Waveform_print_mode

    If Not spec.Test_SW And Not View_Input_Signals Then sy_put_line_mgr(R, ProcessingTime(QPC1))

    ' Flushes any text still pending in the line buffer before the full output is displayed.
    If R.StrBuf_char_count > 0 Then R.StrBuf_All.Append(R.StrBuffer.ToString)
    txtResult.SelectionLength = 0
    txtResult.Text = R.StrBuf_All.ToString
    txtResult.Focus()

    If Logic_Circuit_Display Then
      ' InStr is 1-based and SelectionStart is 0-based, so k + 3 is the first character after " >>
      ' ". For example, a marker at position 10 selects from index 13 for the output name's
      ' length.
      k = InStr(txtResult.Text, " >> ")
      If k >= 1 Then
        txtResult.SelectionStart = k + 3
        txtResult.SelectionLength = Len(spec.Output_conn_name)
      End If
    End If

    ' With no signal rows, or with hex groups expanded, the grid is not rebuilt and keeps its
    ' value from an earlier run.
    If spec.signal_last_line <= 0 Or spec.Expand_Hex Then Exit Sub

    Dim txtBuffer() As String = Split(txtResult.Text, vbLf)
    Dim txtResult_bounded As String = ""

    'Put the signal containing rows into txtResult_bounded_by_grid() array
    For k = 0 To UBound(txtBuffer)
      If k > spec.signal_last_line - 1 Then Exit For
      If k >= spec.signal_first_line - 1 Then txtResult_bounded = txtResult_bounded & txtBuffer(k) & vbLf
    Next
    ' Drops the trailing line feed so Split does not add an empty last row.
    txtResult_bounded = Strings.Left(txtResult_bounded, Len(txtResult_bounded) - 1)
    txtResult_bounded_by_grid = Split(txtResult_bounded, vbLf)

    Exit Sub

Simulation_Error:
    ' After an error the partial output built so far is still flushed and shown.
    MsgBox("LddSimWindow - " & Err.Description)
    If R.StrBuf_char_count > 0 Then R.StrBuf_All.Append(R.StrBuffer.ToString)
    txtResult.Text = R.StrBuf_All.ToString
    txtResult.Focus()


  End Sub

  Private Sub mnuPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupToolStripButton.Click
    PageSetup(PageSetupDialog1, PrintDocument1)
  End Sub

  Private Sub PrintPreviewToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton2.Click
    PrintPreview(txtResult, PrintPreviewDialog1, PrintDialog1, PrintDocument1)
  End Sub

  Private Sub PrintToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton2.Click
    ' The toolbar is disabled while PrintTxt runs, so print buttons cannot start a second job.
    Me.ToolStrip1.Enabled = False
    PrintTxt(txtResult, PrintDialog1, PrintDocument1)
    Me.ToolStrip1.Enabled = True
  End Sub

  Private Sub txtResult_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtResult.MouseUp
    If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
      ' Before the context menu opens, its Copy item is enabled only when text is selected.
      CopyToolStripMenuItem.Enabled = txtResult.SelectionLength > 0
    End If
  End Sub

  Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
    Dim s As String = ""
    If txtResult.SelectionLength > 0 Then s = txtResult.SelectedText
    Set_Clipboard(s)

  End Sub

  Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
    txtResult.SelectionStart = 0
    txtResult.SelectionLength = 10000000
  End Sub

  ' Mono's RichTextBox does not raise SelectionChanged for mouse or key selections, so mouse and
  ' key releases run it too.
  Private Sub txtResult_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResult.SelectionChanged, txtResult.MouseUp, txtResult.KeyUp

    ' Converts the caret into a 1-based screen line and a 1-based column within that row.
    Dim Probe_col As Integer = txtResult.SelectionStart
    'Probe_line_number is actual line number on the txtResult.text screen
    Dim Probe_line_number As Integer = txtResult.GetLineFromCharIndex(Probe_col) + 1
    'Get_start_of_row is the position in txtResult.Text to the first character of the row containing the cursor
    Dim Get_start_of_row As Integer = txtResult.GetFirstCharIndexOfCurrentLine()
    'Make Probe_Col relative to start of row, where 1 = first character -- used to index into txtResult_bounded_by_grid()
    Probe_col = Probe_col - Get_start_of_row + 1

    ' Tic numbers count from spec.Tic_first_col. For example, with the first tic at column 12, a
    ' caret in column 15 is tic 4.
    Dim Selected_Signal_Tic_Num As Integer = Probe_col - spec.Tic_first_col + 1

    If Probe_line_number >= spec.signal_first_line And Probe_line_number <= spec.signal_last_line Then
      Dim Probe As Probe_Record : Probe = New Probe_Record
      Probe.Initialize()

      ' j is 1 for the first signal row and indexes the per-row waveform source table.
      Dim j As Integer = Probe_line_number - spec.signal_first_line + 1
      Dim Print_Waveform_src_num As Integer = spec.Print_Waveform_src_num(j)

      ' Get the selected row into a string (Dim Line_text = linefeed delimited string, including any comments on the row)
      Dim Get_CR As Integer
      ' Line_text runs from the row start up to and including its line feed.
      Dim Txt$ = Mid(txtResult.Text, Get_start_of_row + 1)
      Get_CR = InStr(Txt$, vbLf)
      Dim Line_text As String = Strings.Left(Txt$, Get_CR)

      Dim Compare_Wd_bit_cnt As Boolean = False
      Dim Sp As Integer

      ' A row that starts with a non-space carries the signal name itself. An indented row takes
      ' its name from the next line. Either name row is also searched for "comparison bits" past
      ' the first tic column.
      If Strings.Left(Line_text, 1) <> " " Then     'Does this line contain the Compare bit name ?
        Sp = InStr(Line_text, " ")
        Probe.Selected_Signal_Name = Strings.Left(Line_text, Sp - 1)
        Compare_Wd_bit_cnt = InStr(Mid(Line_text, spec.Tic_first_col), "comparison bits") >= 1
      Else
        Dim Remaining_Text$ = Mid(Txt$, Len(Line_text) + 1)  ' Will now get the rest of the rows including the one being probed
        Get_CR = InStr(Remaining_Text$, vbLf)
        Dim Name_line_text As String = Strings.Left(Remaining_Text$, Get_CR)
        Sp = InStr(Name_line_text, " ")
        Probe.Selected_Signal_Name = Strings.Left(Name_line_text, Sp - 1)
        Compare_Wd_bit_cnt = InStr(Mid(Name_line_text, spec.Tic_first_col), "comparison bits") >= 1
      End If

      lblDecimal.Text = Signal_Probe_Text( _
                        spec, Probe, _
                        Probe_col, _
                        Selected_Signal_Tic_Num, _
                        Print_Waveform_src_num, _
                        Line_text, _
                        txtResult_bounded_by_grid, Compare_Wd_bit_cnt)

    End If

    ' The status bar always shows the caret line and column; the tic number is added only when the
    ' caret is at or past the first tic column.
    StatusLabel3.Text = "Ln " & Probe_line_number & "   Col " & Probe_col
    StatusLabel6.Text = "tic "
    If Probe_col >= spec.Tic_first_col Then StatusLabel6.Text &= Selected_Signal_Tic_Num

  End Sub
  Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    ' Runs on every tick and brings controls in line with the latest selection and simulation
    ' results, which change outside any single event.
    mnuCopy.Enabled = txtResult.SelectionLength > 0
    CopyToolStripButton.Enabled = txtResult.SelectionLength > 0

    StatusLabel6.Visible = spec.Waveform_print_mode > 0

    ' Circuit zoom controls appear only when the circuit view is on and the design has MSI parts.
    Dim b As Boolean = Logic_Circuit_Display And spec.MSI_count > 0
    lblZoomIn.Visible = b
    lblZoom100.Visible = b
    lblZoomOut.Visible = b
    If Circuit_Zoom_Cnt >= spec.Part_depth_Max Then lblZoomIn.Text = "" Else lblZoomIn.Text = "+"
    If Circuit_Zoom_Cnt = 0 Then
      lblZoom100.Text = "100%" : lblZoomOut.Text = ""
    Else
      lblZoom100.Text = CStr(Circuit_Zoom_Cnt) : lblZoomOut.Text = "-"
    End If

    ' The probe labels are shown only when waveforms are printed, that is when the print mode is
    ' above 0.
    lblDecimal.Visible = spec.Waveform_print_mode > 0
    lblProbe.Visible = spec.Waveform_print_mode > 0

    cbExpandHex.Visible = spec.Input_or_CompareWd_has_name_group Or spec.Output_conn_input_count > 1
    ' The Boolean equation option needs no MSI parts, exactly one output input count, and a full
    ' simulation. The C-style operator box appears only when that option is both available and
    ' checked.
    cbBooleanEqn.Enabled = spec.MSI_count = 0 And spec.Output_conn_input_count = 1 And Not cbFormatOnly.Checked
    cbFormatC.Visible = cbBooleanEqn.Enabled And cbBooleanEqn.Checked

  End Sub

  Private Sub txtSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.Click
    If Not form_loaded Then Return
    ' Clears the "Search" prompt on click while First_click is still False.
    If Not First_click Then txtSearch.Text = ""
  End Sub

  Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
    ' Every edit reruns the search over the output; lblSearchCount shows the count, which its
    ' tooltip limits to 100 per search.
    textSearch(txtResult, txtSearch, lblSearchCount, form_loaded, First_click, fontSizeMem, Search_Count)
  End Sub

End Class
