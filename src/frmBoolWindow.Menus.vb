Partial Friend Class frmBoolWindow
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Runs each time the Edit menu opens. Undo and Redo always follow txtEquation, whichever pane
    ''' has focus. The other items follow the focus flags that the Enter and Leave handlers below
    ''' keep up to date.
    ''' </summary>
    Private Sub mnuEdit_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.DropDownOpened
        mnuUndo.Enabled = txtEquation.CanUndo
        mnuRedo.Enabled = txtEquation.CanRedo

        ' In the equation pane, Cut and Copy need a non-empty selection, while Paste and Select
        ' All are always offered.
        If txtEquation_InFocus Then
            mnuCut.Enabled = txtEquation.SelectionLength > 0
            mnuCopy.Enabled = txtEquation.SelectionLength > 0
            mnuPaste.Enabled = True
            mnuSelectAll.Enabled = True

        ElseIf txtResult_InFocus Then
            mnuCut.Enabled = False
            mnuCopy.Enabled = txtResult.SelectionLength > 0
            mnuPaste.Enabled = False
            mnuSelectAll.Enabled = True

        Else
            mnuCut.Enabled = False
            mnuCopy.Enabled = False
            mnuPaste.Enabled = False
            mnuSelectAll.Enabled = False
        End If
    End Sub
    Private Sub mnuEdit_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.DropDownClosed
        ' Reselects txtEquation's own selection start and length after the menu closes. The
        ' form_loaded guard keeps this from running before the form has finished loading.
        If form_loaded Then txtEquation.Select(txtEquation.SelectionStart, Len(txtEquation.SelectedText))
    End Sub
    ''' <summary>
    ''' Cut always works on txtEquation, whichever pane has focus, and does nothing when the
    ''' selection is empty. The context menu's Cut also comes here through
    ''' CutToolStripMenuItem_Click.
    ''' </summary>
    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click, CutToolStripButton.Click
        Dim get_clip_str As String
        ' Cut text from the text box to the clipboard
        get_clip_str = ""
        If txtEquation.SelectionLength > 0 Then
            get_clip_str = txtEquation.SelectedText()
            ' The text goes to the clipboard before the selection is cleared, because clearing
            ' SelectedText removes it from the pane.
            Set_Clipboard(get_clip_str)
            txtEquation.SelectedText = ""
        End If
    End Sub
    ''' <summary>
    ''' Copy picks its source pane from the focus flags rather than the mouse position. The context
    ''' menu uses Mouse_over_txtEquation instead, in CopyToolStripMenuItem_Click.
    ''' </summary>
    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click, CopyToolStripButton.Click
        Dim get_clip_str As String
        ' Copies text into the clipboard
        get_clip_str = ""
        If txtEquation_InFocus Then
            If txtEquation.SelectionLength > 0 Then
                get_clip_str = txtEquation.SelectedText()
            End If
        ElseIf txtResult_InFocus Then
            If txtResult.SelectionLength > 0 Then
                get_clip_str = txtResult.SelectedText()
            End If
        End If
        Set_Clipboard(get_clip_str)
    End Sub
    ''' <summary>
    ''' Paste always targets txtEquation. It replaces the current selection, or inserts at the caret
    ''' when nothing is selected. The menu, context menu and toolbar all share this handler.
    ''' </summary>
    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click, PasteToolStripMenuItem.Click, PasteToolStripButton.Click
        'Paste the contents of the Clipboard into the text box.
        txtEquation.SelectedText = Clipboard.GetText
    End Sub
    ''' <summary>
    ''' Selects from character 0 for Len(Text) characters in whichever pane has focus. When neither
    ''' focus flag is set, nothing is selected.
    ''' </summary>
    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        'Select the entire text.
        If txtEquation_InFocus Then
            txtEquation.SelectionStart = 0
            txtEquation.SelectionLength = Len(txtEquation.Text)
        ElseIf txtResult_InFocus Then
            txtResult.SelectionStart = 0
            txtResult.SelectionLength = Len(txtResult.Text)
        End If
    End Sub
    ''' <summary>
    ''' Opens the file dialog in the Examples\Boolean folder under App_root when Dir reports that
    ''' folder exists, and in App_root otherwise. A fresh dialog is used, so the directory
    ''' remembered by CommonDialog1Open is left as it was.
    ''' </summary>
    Private Sub mnuExamples_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExamples.Click
        Dim CD As New System.Windows.Forms.OpenFileDialog()
        Dim example_path As String
        If Dir((App_root & "\Examples\Boolean"), vbDirectory) <> "" Then
            example_path = App_root & "\Examples\Boolean"
        Else
            example_path = App_root
        End If
        CD.InitialDirectory = example_path
        menu_OpenFile(CD)
    End Sub
    Private Sub mnuNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNew.Click, NewToolStripButton.Click
        ' Save_Changes_Query returns True when the user cancels or the save does not complete, so New stops before touching
        ' the text.
        If Save_Changes_Query() Then Exit Sub
        ' Fills the input pane with a starter specification: a comment line, one equation ended by
        ' ";", and a truth table whose last row ends with ";".
        txtEquation.SelectionLength = 0
        txtEquation.Text = "" & vbCrLf & "' design comments" & vbCrLf & "" & vbCrLf & " F = A or B;" & vbCrLf & "" & vbCrLf & " A B : F" & vbCrLf & " 0 x   0" & vbCrLf & " x 0   0" & vbCrLf & " 1 1   1;"
        ' Recording the template as the saved baseline means an untouched template never counts as
        ' unsaved changes in Save_Changes_Query.
        Spec_Text_after_Load_or_Save = txtEquation.Text
        txtResult.SelectionLength = 0
        txtResult.Text = ""
        txtResultText_is_not_Empty = False
        ' Save stays disabled, and output save and print stay off until the next run of cmdDoIt
        ' turns them back on.
        SaveToolStripButton.Enabled = False
        mnuSave.Enabled = False
        mnuSaveOutput.Enabled = False
        mnuPrintOutput.Enabled = False
        ' Clearing the file name sends the next Save through the Save As path in
        ' mnuSaveInput_Click.
        Rqmts_Spec_File_Name = ""
        Me.Text = " BEQ"
        txtEquation.Focus()
    End Sub
    Private Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click, OpenToolStripButton.Click
        menu_OpenFile(CommonDialog1Open)
    End Sub
    ''' <summary>
    ''' Shared by Open and Examples. The filter shows all files, but only files that File_is_ASCII
    ''' accepts are loaded. Any runtime error in the dialog or the load lands in ErrorHandler and is
    ''' shown as a message.
    ''' </summary>
    Private Sub menu_OpenFile(ByRef openDialog As System.Windows.Forms.OpenFileDialog)
        On Error GoTo ErrorHandler
        ' File Open dialog
        openDialog.Filter = "All Files (*.*)|*.*"
        If openDialog.ShowDialog() = DialogResult.Cancel Then
            Exit Sub 'Cancel was selected.
        End If
        ' Obtain name of file from common dialog box
        If File_is_ASCII(openDialog.FileName) Then
            'This is an ascii file
            openDialog.InitialDirectory = System.IO.Path.GetDirectoryName(openDialog.FileName)
            load_file(openDialog.FileName)
        Else
            'This is not purely an ascii file
            MsgBox("File must be standard ASCII text format")
        End If
        ' Keeps a normal return from falling through into the error handler.
        Exit Sub
ErrorHandler:
        MsgBox("menu_OpenFile Error: " & Err.Description)
    End Sub
    ''' <summary>
    ''' The order matters. First the file is checked for being open elsewhere, then the user is
    ''' asked about unsaved edits, and only then is the text replaced. Asking first lets the current
    ''' text still be saved before LoadFile overwrites txtEquation.
    ''' </summary>
    Private Sub load_file(ByVal file_name As String)
        If File_Is_Open(file_name) Then
            Print_File_Open_Error(file_name, True)
            Exit Sub
        End If
        If Save_Changes_Query() Then Exit Sub
        ' User chose Yes or No; and did not choose Cancel,
        ' load earlier Spec file, set Spec view to bottom of file
        txtEquation.LoadFile(file_name, RichTextBoxStreamType.PlainText)
        ' The freshly loaded text becomes the baseline that Save_Changes_Query compares against,
        ' so a file just loaded is not seen as changed.
        Spec_Text_after_Load_or_Save = txtEquation.Text
        ' Output from the previous specification is cleared, and its save and print actions are
        ' disabled along with Save.
        txtResult.SelectionLength = 0
        txtResult.Text = ""
        txtResultText_is_not_Empty = False
        SaveToolStripButton.Enabled = False
        mnuSave.Enabled = False
        mnuSaveOutput.Enabled = False
        mnuPrintOutput.Enabled = False
        Rqmts_Spec_File_Name = file_name
        Call Update_Form_Caption(Me, Rqmts_Spec_File_Name, "BEQ")
        ' Slot 7 of Str_Config holds the input file name. cmdDoIt also writes this slot before
        ' calling Save_Config.
        Str_Config(7) = Rqmts_Spec_File_Name
        Add_Recent_Doc((Rqmts_Spec_File_Name), (Recent_Doc_Start))
        txtResult.Focus()
    End Sub
    ''' <summary>
    ''' With a known file name, the text is overwritten in place as plain text. The baseline is then
    ''' reset and Save is disabled. With no name yet, the Save As handler is called instead.
    ''' </summary>
    Private Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSave.Click, SaveToolStripButton.Click
        On Error GoTo ErrorHandler
        If Rqmts_Spec_File_Name <> "" Then
            txtEquation.SaveFile(Rqmts_Spec_File_Name, RichTextBoxStreamType.PlainText)
            Spec_Text_after_Load_or_Save = txtEquation.Text
            SaveToolStripButton.Enabled = False
            mnuSave.Enabled = False
        Else
            ' save Spec Rqmts file
            mnuSaveInput_Click(mnuSaveInput, New System.EventArgs())
        End If
        Exit Sub
ErrorHandler:
        ' On failure, the read-only attribute of the target file is checked so the user gets a
        ' specific message instead of the raw error text.
        If System.IO.File.Exists(Rqmts_Spec_File_Name) AndAlso (GetAttr((Rqmts_Spec_File_Name)) And vbReadOnly) = vbReadOnly Then
            MsgBox("File is Read-Only")
        Else
            MsgBox("Save Error: " & Err.Description)
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Save As for the input pane. After a successful write, the chosen name becomes the current
    ''' document. That updates the caption, the config slot and the recent-document list.
    ''' </summary>
    Private Sub mnuSaveInput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveInput.Click
        ' Save current Spec file
        On Error GoTo ErrorHandler
        CommonDialog1Save.Filter = "Plain Text (*.txt)|*.txt"
        If CommonDialog1Save.ShowDialog() = DialogResult.Cancel Then
            Exit Sub 'Cancel was selected.
        End If
        ' Appends ".txt" only when the name already contains a dot but does not end in ".txt",
        ' ignoring case. For example, "logic.v" becomes "logic.v.txt", while "Logic.TXT" and
        ' "logic" are left as they are.
        If InStr(CommonDialog1Save.FileName, ".") >= 1 And LCase(Strings.Right(CommonDialog1Save.FileName, 4)) <> ".txt" Then
            CommonDialog1Save.FileName = CommonDialog1Save.FileName & ".txt"
        End If
        txtEquation.SaveFile((CommonDialog1Save.FileName), RichTextBoxStreamType.PlainText)
        ' Resets the baseline and disables Save, the same as a plain Save does.
        Spec_Text_after_Load_or_Save = txtEquation.Text
        SaveToolStripButton.Enabled = False
        mnuSave.Enabled = False
        Rqmts_Spec_File_Name = (CommonDialog1Save.FileName)
        Call Update_Form_Caption(Me, Rqmts_Spec_File_Name, "BEQ")
        Str_Config(7) = Rqmts_Spec_File_Name
        Add_Recent_Doc((Rqmts_Spec_File_Name), (Recent_Doc_Start))
        Exit Sub
ErrorHandler:
        If System.IO.File.Exists(CommonDialog1Save.FileName) AndAlso (GetAttr((CommonDialog1Save.FileName)) And vbReadOnly) = vbReadOnly Then
            MsgBox("File is Read-Only")
        Else
            MsgBox("Save Error: " & Err.Description)
        End If
    End Sub
    ''' <summary>
    ''' Saves the result pane using the same dialog and the same ".txt" rule. It does not change
    ''' Rqmts_Spec_File_Name or the baseline, so saving output never marks the input as saved.
    ''' </summary>
    Private Sub mnuSaveOutput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveOutput.Click, SaveToolStripButton2.Click
        ' Save Output file
        On Error GoTo ErrorHandler
        CommonDialog1Save.Filter = "Plain Text (*.txt)|*.txt"
        If CommonDialog1Save.ShowDialog() = DialogResult.Cancel Then
            Exit Sub 'Cancel was selected.
        End If
        If InStr(CommonDialog1Save.FileName, ".") >= 1 And LCase(Strings.Right(CommonDialog1Save.FileName, 4)) <> ".txt" Then
            CommonDialog1Save.FileName = CommonDialog1Save.FileName & ".txt"
        End If
        txtResult.SaveFile(CommonDialog1Save.FileName, RichTextBoxStreamType.PlainText)
        Exit Sub
ErrorHandler:
        If System.IO.File.Exists(CommonDialog1Save.FileName) AndAlso (GetAttr((CommonDialog1Save.FileName)) And vbReadOnly) = vbReadOnly Then
            MsgBox("File is Read-Only")
        Else
            MsgBox("Save Error: " & Err.Description)
        End If
    End Sub
    ''' <summary>
    ''' Opens the help page named doc_BEQ.html through SS_Open_Help. The web, support, overview,
    ''' credits and about items below each hand off to one shared routine.
    ''' </summary>
    Private Sub mnuBoolHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBoolHelp.Click, HelpToolStripButton.Click
        SS_Open_Help("doc_BEQ.html", BEQ_Help_PathName)
    End Sub
    Private Sub mnuWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWeb.Click
        Open_Web_Home()
    End Sub
    ''' <summary>
    ''' The lblNewVersion link and the Updates menu item open the same download page.
    ''' </summary>
    Private Sub mnuUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdates.Click, lblNewVersion.LinkClicked
        Open_Web_Download()
    End Sub
    Private Sub mnuSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSupport.Click
        Tech_support("BEQ")
    End Sub
    Private Sub mnuOverview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOverview.Click
        Call Show_Overview()
    End Sub
    Private Sub mnuCredits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCredits.Click
        Credits_SS()
    End Sub
    Private Sub mnuAboutSS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAboutSS.Click
        About_SS()
    End Sub
    ''' <summary>
    ''' Each option checkbox copies its state into a bq_ global and into a numbered Str_Config slot.
    ''' cmdDoIt reads the globals to build the output header and the SpecRecord. The slots reach
    ''' disk only when cmdDoIt calls Save_Config.
    ''' </summary>
    Private Sub cbInComments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbInComments.CheckedChanged
        bq_DISPLAY_COMMENTS = cbInComments.Checked
        Str_Config(6) = bq_DISPLAY_COMMENTS
    End Sub
    Private Sub cbInputEqn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbInputEqn.CheckedChanged
        bq_DISPLAY_EQN_or_TT = cbInputEqn.Checked
        Str_Config(11) = bq_DISPLAY_EQN_or_TT
    End Sub
    Private Sub cbTruthTable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTruthTable.CheckedChanged
        bq_TRUTH_TABLE_OUTPUT_ful = cbTruthTable.Checked
        Str_Config(4) = bq_TRUTH_TABLE_OUTPUT_ful
    End Sub
    Private Sub cbMinimize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMinimize.CheckedChanged
        bq_MINIMIZE_EQUATION = cbMinimize.Checked
        Str_Config(2) = bq_MINIMIZE_EQUATION
    End Sub
    Private Sub cbInvert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbInvert.CheckedChanged
        bq_INVERT_EQUATION = cbInvert.Checked
        Str_Config(3) = bq_INVERT_EQUATION
    End Sub
    Private Sub cbAlign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAlign.CheckedChanged
        bq_ALIGN = cbAlign.Checked
        Str_Config(82) = bq_ALIGN
    End Sub
    Private Sub cbTruthTablePLA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTruthTablePLA.CheckedChanged
        bq_TRUTH_TABLE_OUTPUT_PLA = cbTruthTablePLA.Checked
        Str_Config(81) = bq_TRUTH_TABLE_OUTPUT_PLA
    End Sub
    Private Sub cbSynTable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSynTable.CheckedChanged
        bq_SYN_SPEC = cbSynTable.Checked
        Str_Config(9) = bq_SYN_SPEC
    End Sub
    Private Sub cbSortNames_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSortNames.CheckedChanged
        bq_SORT_SYMBOLS = cbSortNames.Checked
        Str_Config(5) = bq_SORT_SYMBOLS
    End Sub
    ''' <summary>
    ''' Accepts a number from 0 to 3. An empty box counts as 0, but the empty text is what goes into
    ''' the config slot. Any other entry shows a message and keeps the previous bq_OUTPUT_FORMAT.
    ''' For example, "2" sets 2, and "5" or "x" brings the prompt. "2.6" passes IsNumeric, and CInt
    ''' rounds it to 3, so it is accepted while the slot keeps "2.6".
    ''' </summary>
    Private Sub txtOutFormat_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOutFormat.TextChanged
        Dim Var As Integer
        If IsNumeric(txtOutFormat.Text) AndAlso Math.Abs(CDbl(txtOutFormat.Text)) <= Integer.MaxValue Then
            Var = CInt(txtOutFormat.Text)
            If Var >= 0 And Var <= 3 Then
                bq_OUTPUT_FORMAT = Var
                Str_Config(10) = txtOutFormat.Text
                Exit Sub
            End If
        ElseIf txtOutFormat.Text = "" Then
            bq_OUTPUT_FORMAT = 0
            Str_Config(10) = txtOutFormat.Text
            Exit Sub
        End If
        MsgBox("Please enter a number from 0 To 3")
    End Sub
    ''' <summary>
    ''' These focus flags are what the Edit menu, Copy and Select All use to choose a pane. Entering
    ''' the equation pane shows Cut and Paste again, after txtResult_Enter hid them.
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
    ''' <summary>
    ''' A plain Insert key, with neither Ctrl nor Shift held, toggles Insert_Mode and the status
    ''' label. Ctrl+Insert and Shift+Insert are left alone for their usual clipboard use.
    ''' </summary>
    Private Sub txtEquation_KeyDown(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEquation.KeyDown
        If e.KeyCode = Keys.Insert Then
            If Not My.Computer.Keyboard.CtrlKeyDown And Not My.Computer.Keyboard.ShiftKeyDown Then
                'Toggle the 'Insert' Property.
                Insert_Mode = Not Insert_Mode
                If Insert_Mode Then
                    StatusBar_Insert.Text = "Insert"
                Else
                    StatusBar_Insert.Text = "Overwrite"
                End If
            End If
        ElseIf e.KeyCode = Keys.Tab Then
            ' Suppressing the Tab key and sending TabSize spaces in its place means typing Tab
            ' inserts spaces, not a tab character.
            e.SuppressKeyPress = True
            Call My.Computer.Keyboard.SendKeys(Space(TabSize))
        End If
    End Sub
    ''' <summary>
    ''' The main run. It saves the settings, writes a header, chooses either the whole input or a
    ''' highlighted equation, fills a SpecRecord with the options and passes it to BEQ. It then
    ''' appends a summary, flushes the buffer to the output file and loads that file into the result
    ''' pane. Both the normal path and the error path close the file, reload the pane and re-enable
    ''' the button.
    ''' </summary>
    Private Sub cmdDoIt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDoIt.Click
        On Error GoTo ErrorHandler
        Dim reset_eqn_num As Integer = 1
        Dim subtitle As String = ""
        Dim programmed_min As min_option = min_option.NOT_SPECD
        spec = New SpecRecord
        Dim buf_rec As BufferRecord
        buf_rec = New BufferRecord
        buf_rec.Construct_StringBuilders(apptool.BEQ)
        ' The disabled button acts as a re-entry guard. The button turns grey, and DoEvents lets
        ' that repaint show before the long, blocking run starts.
        If Not cmdDoIt.Enabled Then Exit Sub
        cmdDoIt.Enabled = False
        cmdDoIt.BackColor = System.Drawing.Color.FromArgb(CType(224, System.Byte), CType(224, System.Byte), CType(224, System.Byte))
        My.Application.DoEvents()
        ' Output save and print become available as soon as a run starts.
        mnuSaveOutput.Enabled = True
        mnuPrintOutput.Enabled = True
        'The user has selected the switches
        Str_Config(1) = "BEQ"
        If Rqmts_Spec_File_Name <> "" Then Str_Config(7) = Rqmts_Spec_File_Name
        ' The options and the current file name in Str_Config are written to disk at the start of
        ' every run.
        Save_Config()      'save the most recent options, input, & output files 
        BEQ_Header = ""
        ' The header lists the active options in a fixed order. SORT is added only when minimize,
        ' invert or a truth table is on. For example, minimize plus sort gives "MINIMIZE SORT  ",
        ' while sort alone adds nothing.
        If bq_DISPLAY_COMMENTS Then BEQ_Header = BEQ_Header & "COMMENTS "
        If bq_DISPLAY_EQN_or_TT Then BEQ_Header = BEQ_Header & "INPUT-EQN/TT "
        If bq_MINIMIZE_EQUATION Then BEQ_Header = BEQ_Header & "MINIMIZE "
        If bq_INVERT_EQUATION Then BEQ_Header = BEQ_Header & "INVERT/MINIMIZE "
        If bq_TRUTH_TABLE_OUTPUT_PLA Or bq_TRUTH_TABLE_OUTPUT_ful Then BEQ_Header = BEQ_Header & "TRUTH-TABLE "
        If bq_MINIMIZE_EQUATION Or bq_INVERT_EQUATION Or bq_TRUTH_TABLE_OUTPUT_PLA Or bq_TRUTH_TABLE_OUTPUT_ful Then
            If bq_SORT_SYMBOLS Then BEQ_Header = BEQ_Header & "SORT  "
        End If
        If bq_SYN_SPEC Then
            ' Today's date and the input file name form the first header line, above the option
            ' list.
            BEQ_Header = Format(Today, "") & "   " & Rqmts_Spec_File_Name & vbCrLf & BEQ_Header
        Else
            BEQ_Header = Format(Today, "") & "   " & Rqmts_Spec_File_Name & vbCrLf & BEQ_Header
        End If
        ' A "Working..." placeholder is shown and refreshed at once, because the UI thread stays
        ' busy until BEQ returns.
        txtResult.Text = BEQ_Header & vbCrLf & vbCrLf & "Working... "
        txtResult.Refresh()
        ' FreeFile picks an unused file number. Opening in Output mode starts
        ' BEQ_Output_File_PathName over for this run.
        bq_Output_FileNumber = FreeFile()
        FileOpen(bq_Output_FileNumber, BEQ_Output_File_PathName, OpenMode.Output)
        ' Lines go into buf_rec through bq_put_line_mgr. Whatever is left in StrBuffer is printed
        ' to the file before it is closed.
        Call bq_put_line_mgr(buf_rec, BEQ_Header)
        Call bq_put_line_mgr(buf_rec, "")
        Dim first_50_input_chars As String
        Dim stop_loc As Integer

        ' get the 1st 50 chars of the Spec that will be used 
        ' as the subtitle for each output section
        first_50_input_chars = LCase(Strings.Left(txtEquation.Text, 50))
        stop_loc = InStr(first_50_input_chars, Chr(10))
        If stop_loc > 1 Then first_50_input_chars = Strings.Left((first_50_input_chars), (stop_loc - 1))
        If first_50_input_chars <> "" Then
            first_50_input_chars = Replace(first_50_input_chars, vbTab, "", 1, -1, vbBinaryCompare)
            first_50_input_chars = RTrim(first_50_input_chars)
        End If
        ' get Spec text into equation-at-a-time chunks for processing loop
        Dim sap As String = txtEquation.Text
        Dim line_number_offset As Integer = 0
        ' if partial selection use it as the Boolean Eqn/TT
        ' otherwise use the entire text of the Boolean input field.
        Dim selected_input_text As String
        If txtEquation.SelectionLength > 0 Then
            selected_input_text = txtEquation.SelectedText()
            ' A selection counts as a complete equation or truth table when it contains a ";" or a
            ' ".".
            Dim Entire_Eqn_or_Truth_Table_is_hilited As Boolean = ((InStr(selected_input_text, ";") >= 1) Or _
                                                               (InStr(selected_input_text, ".") >= 1))
            If selected_input_text <> "" Then
                ' Tabs become spaces and lone line feeds become CR LF pairs before the trial
                ' parse.
                selected_input_text = Replace(selected_input_text, vbTab, " ", 1, -1, vbBinaryCompare)
                selected_input_text = Replace(selected_input_text, vbLf, vbCrLf, 1, -1, vbBinaryCompare)
            End If
            ' Selections shorter than 4 characters are ignored, and the whole input is used
            ' instead.
            If Len(selected_input_text) >= 4 Then
                If Entire_Eqn_or_Truth_Table_is_hilited Then
                    'put only this highlighted text on line zero with the other comments
                    spec.Initialize(apptool.BEQ)
                    spec.in_str = selected_input_text
                    spec.line_number_offset = line_number_offset
                    Dim m As String = ""
                    Dim fname As String = ""
                    If Comment_Eqn_TT(spec, buf_rec, m, fname, False) <> "" Then
                        Call bq_put_line_mgr(buf_rec, "")
                        Call bq_put_line_mgr(buf_rec, "*** Only HIGH-LIGHTED text of the Input Window is used")
                        Call bq_put_line_mgr(buf_rec, "")
                        ' select the highlighted text for input eqn/TT 
                        sap = txtEquation.SelectedText()
                        ' Starts the line numbering at the selection's first line, so reported
                        ' line numbers match the input pane.
                        line_number_offset = txtEquation.GetLineFromCharIndex(txtEquation.SelectionStart)
                    End If
                Else
                    ' partially selected text is not an equation or truth table
                    ' user wants BEQ Comments & Misc Info to be displayed at top of result window
                    FileClose(bq_Output_FileNumber)
                    txtResult.Text = vbCrLf & _
                                     "The selected Equation/Truth Table does not include an ending "";"" or ""."" "
                    txtResult.Refresh()
                    cmdDoIt.Enabled = True
                    cmdDoIt.BackColor = System.Drawing.Color.FromArgb(CType(0, System.Byte), CType(255, System.Byte), CType(0, System.Byte))
                    Exit Sub
                End If
            End If
        End If
        ' The same normalising as for a selection: lone line feeds become CR LF and tabs become
        ' single spaces.
        If sap <> "" Then
            sap = Replace(sap, vbLf, vbCrLf, 1, -1, vbBinaryCompare)
            sap = Replace(sap, vbTab, " ", 1, -1, vbBinaryCompare)
        End If
        ' QPC1 holds the starting count that ProcessingTime uses for the elapsed time in the
        ' summary.
        Call QueryPerformanceCounter(QPC1)
        txtResultText_is_not_Empty = False

        ' process all the Boolean equations in the options' spec file
        'spec is the datastructure sent for processing to BEQ(spec)
        spec.Initialize(apptool.BEQ)
        spec.in_str = sap
        spec.line_number_offset = line_number_offset
        spec.COMMENT_LINES = bq_DISPLAY_COMMENTS
        spec.EQUATION_or_TT = bq_DISPLAY_EQN_or_TT
        spec.TRUTH_TABLE_full = bq_TRUTH_TABLE_OUTPUT_ful
        spec.MINIMIZE = bq_MINIMIZE_EQUATION
        spec.INVERT_MINIMIZE = bq_INVERT_EQUATION
        spec.ALIGN = bq_ALIGN
        spec.TRUTH_TABLE_PLA = bq_TRUTH_TABLE_OUTPUT_PLA
        spec.SYN_SPEC = bq_SYN_SPEC
        spec.SORT_NAMES = bq_SORT_SYMBOLS
        spec.OPERATOR_FORMAT = bq_OUTPUT_FORMAT

        ' The summary prints reset_eqn_num - 1. A value of 4 after BEQ returns reports "(3)", and
        ' s_null supplies the word ending for that count.
        Call BEQ(spec, buf_rec, reset_eqn_num, subtitle, programmed_min)
        txtResultText_is_not_Empty = True
        ' flush the buffer of output
        Call bq_put_line_mgr(buf_rec, (""))
        Call bq_put_line_mgr(buf_rec, " (" & reset_eqn_num - 1 & ") Boolean equation" & s_null(reset_eqn_num - 1) & " processed")
        Call bq_put_line_mgr(buf_rec, (ProcessingTime(QPC1)))
        ' Prints only when characters remain in the buffer. The pane is then reloaded from the
        ' closed file, so the result shows exactly what was written to disk.
        If buf_rec.StrBuf_char_count > 0 Then
            Print(bq_Output_FileNumber, (buf_rec.StrBuffer.ToString))
        End If
        FileClose(bq_Output_FileNumber)
        txtResult.LoadFile(BEQ_Output_File_PathName, RichTextBoxStreamType.PlainText)
        txtResult.Focus()
        cmdDoIt.Enabled = True
        cmdDoIt.BackColor = System.Drawing.Color.FromArgb(CType(0, System.Byte), CType(255, System.Byte), CType(0, System.Byte))
        Exit Sub

' Errors numbered 2000 skip the message box. All errors still flush the buffer, close the file,
' reload the result pane and re-enable the green button.
ErrorHandler:
        If Err.Number <> 2000 Then
            MsgBox("BEQ cmdDoIt_Click() ERROR - " & Err.Description)
        End If
        If buf_rec.StrBuf_char_count > 0 Then
            Print(bq_Output_FileNumber, (buf_rec.StrBuffer.ToString))
        End If
        FileClose(bq_Output_FileNumber)
        txtResult.LoadFile(BEQ_Output_File_PathName, RichTextBoxStreamType.PlainText)
        txtResult.Focus()
        cmdDoIt.Enabled = True
        cmdDoIt.BackColor = System.Drawing.Color.FromArgb(CType(0, System.Byte), CType(255, System.Byte), CType(0, System.Byte))
    End Sub
    ''' <summary>
    ''' Returns True when the user picks Cancel, or when a chosen save does not complete, which tells
    ''' the caller to stop. No returns False, and so does Yes once the save completes. Yes first runs
    ''' the normal Save path, which falls back to Save As when there is no file name yet.
    ''' </summary>
    Private Function Save_Changes_Query() As Boolean
        Dim msg As Short
        If Spec_Text_after_Load_or_Save <> txtEquation.Text Then
            '  Unsaved data. Prompt user to save or cancel load
            Me.Show() ' bring  window to the foreground
            Me.Focus()
            msg = MsgBox("Save changes to Input Equations?", MsgBoxStyle.YesNoCancel, " Boolean")
            If msg = MsgBoxResult.Yes Then
                mnuSave_Click(mnuSave, New System.EventArgs())
                If Spec_Text_after_Load_or_Save <> txtEquation.Text Then
                    Save_Changes_Query = True
                    Exit Function
                End If
            ElseIf msg = MsgBoxResult.Cancel Then
                Save_Changes_Query = True
                Exit Function
            End If
        End If
        ' user choose No - And did not choose Cancel, 
        Save_Changes_Query = False
    End Function
    ''' <summary>
    ''' Page setup, preview and printing all hand the chosen pane to shared helpers, together with
    ''' this form's print dialogs and document.
    ''' </summary>
    Private Sub mnuPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPageSetup.Click, PageSetupToolStripButton.Click
        PageSetup(PageSetupDialog1, PrintDocument1)
    End Sub
    Private Sub PrintPreviewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        PrintPreview((txtEquation), PrintPreviewDialog1, PrintDialog1, PrintDocument1)
    End Sub
    Private Sub PrintPreviewToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton2.Click
        PrintPreview((txtResult), PrintPreviewDialog1, PrintDialog1, PrintDocument1)
    End Sub
    Private Sub mnuPrintInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintInput.Click
        ' Print Input file if necessary
        PrintTxt((txtEquation), PrintDialog1, PrintDocument1)
    End Sub
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        ' The toolbar is disabled while PrintTxt runs, so no second toolbar action can start until
        ' printing returns. The menu versions do not do this.
        ToolStrip1.Enabled = False
        ' Print Input file if necessary
        PrintTxt((txtEquation), PrintDialog1, PrintDocument1)
        ToolStrip1.Enabled = True
    End Sub
    Private Sub mnuPrintOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintOutput.Click
        ' Print Output file if necessary
        PrintTxt((txtResult), PrintDialog1, PrintDocument1)
    End Sub
    Private Sub PrintToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton2.Click
        ToolStrip1.Enabled = False
        ' Print Output file if necessary
        PrintTxt((txtResult), PrintDialog1, PrintDocument1)
        ToolStrip1.Enabled = True
    End Sub
    ''' <summary>
    ''' A right-click records which pane the context menu belongs to, in Mouse_over_txtEquation. Cut
    ''' and Copy there need a selection, and Paste is enabled only while the equation pane has
    ''' focus.
    ''' </summary>
    Private Sub txtEquation_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtEquation.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Mouse_over_txtEquation = True
            CutToolStripMenuItem.Visible = True
            CutToolStripMenuItem.Enabled = txtEquation.SelectionLength > 0
            CopyToolStripMenuItem.Enabled = txtEquation.SelectionLength > 0
            PasteToolStripMenuItem.Visible = True
            PasteToolStripMenuItem.Enabled = txtEquation_InFocus
        End If
    End Sub
    ''' <summary>
    ''' In the result pane, the context menu hides Cut and Paste and offers Copy only when text is
    ''' selected.
    ''' </summary>
    Private Sub txtResult_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtResult.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Mouse_over_txtEquation = False
            CutToolStripMenuItem.Visible = False
            CopyToolStripMenuItem.Enabled = txtResult.SelectionLength > 0
            PasteToolStripMenuItem.Visible = False
        End If
    End Sub
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        ' The context menu's Cut uses the Edit menu's Cut, which always acts on txtEquation.
        mnuCut_Click(Me, Nothing)
    End Sub
    ''' <summary>
    ''' Unlike the Edit menu's Copy, this one picks its pane from the last right-click, not from the
    ''' focus flags.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Dim get_clip_str As String = ""
        If Mouse_over_txtEquation Then
            ' Copies text into the clipboard
            If txtEquation.SelectionLength > 0 Then
                get_clip_str = txtEquation.SelectedText()
            End If
        Else
            ' txtResult is in focus
            If txtResult.SelectionLength > 0 Then
                get_clip_str = txtResult.SelectedText()
            End If
        End If
        Set_Clipboard(get_clip_str)
    End Sub
End Class
