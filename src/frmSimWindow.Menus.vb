Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmSimWindow
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each click makes both text boxes 0.75 point smaller. The guard checks the size before
    ''' shrinking, so the floor is reached in steps: from 2.25 points a click gives 1.5, and the
    ''' next click exits because 1.5 is below 2.
    ''' </summary>
    Private Sub mnuZoomDecrease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomDecrease.Click
        Dim new_font As Font

        ' fontSizeMem and the box font stay equal, because every zoom handler builds the new font
        ' from fontSizeMem in points, the default unit of the Font constructor.
        If txtEquation.Font.SizeInPoints < 2 Then Exit Sub
        fontSizeMem = fontSizeMem - 0.75
        new_font = New Font("Courier New", fontSizeMem, FontStyle.Regular)
        txtEquation.Font = new_font
        txtResult.Font = new_font
    End Sub

    ''' <summary>
    ''' There is no upper limit, so each click adds 0.75 point to the shared fontSizeMem and
    ''' reapplies Courier New to both boxes.
    ''' </summary>
    Private Sub mnuZoomIncrease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomIncrease.Click
        Dim new_font As Font

        fontSizeMem = fontSizeMem + 0.75
        new_font = New Font("Courier New", fontSizeMem, FontStyle.Regular)
        txtEquation.Font = new_font
        txtResult.Font = new_font
    End Sub

    ''' <summary>
    ''' Restores the starting size. ZoomFactor goes back to 1.0 so that only the font size sets the
    ''' scale, and the size is half of Font_Size_SessionFixed, so 20 gives a 10-point font. Form
    ''' load also calls this to set the first font.
    ''' </summary>
    Private Sub mnuZoomNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomNormal.Click
        Dim new_font As Font

        txtEquation.ZoomFactor = 2.0#    'bug in rich textbox control - must toggle zoom factor
        txtEquation.ZoomFactor = 1.0#
        txtResult.ZoomFactor = 2.0#    'bug in rich textbox control - must toggle zoom factor
        txtResult.ZoomFactor = 1.0#
        fontSizeMem = Font_Size_SessionFixed / 2
        new_font = New Font("Courier New", fontSizeMem, FontStyle.Regular)
        txtEquation.Font = new_font
        txtResult.Font = new_font
    End Sub

    ''' <summary>
    ''' Resets the spec history. Slot 0 holds the current text and DoPtr points at it, while every
    ''' higher slot is blanked. mnuUndo stops at the first blank slot, so after this call there is
    ''' nothing to undo until slot 1 is filled.
    ''' </summary>
    Private Sub Initialize_UndoRedo()
        Dim i As Integer

        DoPtr = 0
        For i = 1 To UBound(UndoRedoStack)
            UndoRedoStack(i) = ""
        Next i
        UndoRedoStack(0) = txtEquation.Text
        Spec_Text_after_DoIt = txtEquation.Text

    End Sub
    ''' <summary>
    ''' Restores the window bounds from Str_Config slots 163 to 166, which FormClosing writes back.
    ''' It then loads the last spec file or an example, sets up undo, the splitter and the options,
    ''' and only at the end sets form_loaded, so Resize and the Edit menu handlers ignore events
    ''' raised during setup.
    ''' </summary>
    Private Sub frmSimWindow_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim scratch As String
        Dim paperMargins As Drawing.Printing.Margins

        Me.Left = Str_Config(163)
        Me.Top = Str_Config(164)
        Me.Width = Str_Config(165)
        Me.Height = Str_Config(166)
        Me.TopMost = True
        initial_window_Height = Me.Height
        initial_txtEquation_Top = txtEquation.Top
        ' Centres the lblProbe and lblDecimal pair over txtResult. With a width of 600, Left 10
        ' and label widths of 100 and 200, lblProbe.Left is 300 - 150 + 10 = 160 and
        ' lblDecimal.Left is 256, so the pair overlaps by 4 pixels.
        lblProbe.Left = (txtResult.Width \ 2) - ((lblProbe.Width + lblDecimal.Width) \ 2) + txtResult.Left
        lblDecimal.Left = lblProbe.Left + lblProbe.Width - 4

        spec.ReDim_Arrays(apptool.SIM)
        txtEquation.AllowDrop = True
        ' Called before any text is loaded so that the file or example text appears in the session
        ' font.
        mnuZoomNormal_Click(Me, Nothing)
        txtResult.Text = ""
        txtResultText_is_not_Empty = False
        cbFormatOnly.Checked = Str_Config(32)
        ' Slot 33 picks one of the five waveform buttons. A value outside 0 to 4 leaves the
        ' buttons as they are. With Option Strict Off, the string "1" converts to True.
        Select Case Str_Config(33)
            Case "0"
                optWave0.Checked = "1"
            Case "1"
                optWave1.Checked = "1"
            Case "2"
                optWave2.Checked = "1"
            Case "3"
                optWave3.Checked = "1"
            Case "4"
                optWave4.Checked = "1"
        End Select

        ' A file still held open elsewhere is reported, and its name is cleared from the config so
        ' it is not offered again.
        If File_Exists(Str_Config(34), True) Then
            If File_Is_Open(Str_Config(34)) Then
                Print_File_Open_Error(Str_Config(34), False)
                Str_Config(34) = ""
                Rqmts_Spec_File_Name = ""
            Else
                txtEquation.LoadFile(Str_Config(34), RichTextBoxStreamType.PlainText)
                Rqmts_Spec_File_Name = Str_Config(34)
                Update_Form_Caption(Me, Rqmts_Spec_File_Name, "SIM")
            End If
        End If
        ' Runs when the configured file could not be loaded, whether it is missing or open
        ' elsewhere. The built-in two-input AND example then fills the editor, with no file name
        ' attached.
        If Not (File_Exists(Str_Config(34), True)) Or File_Is_Open(Str_Config(34)) Then
            txtEquation.Text = vbCrLf & "' 2-input AND Simulation" & vbCrLf & vbCrLf & "OPTIONS waveform_1" & vbCrLf & "PARTS     and  output" & vbCrLf & "NETLIST   1,2    3" & vbCrLf & vbCrLf & "IN_OUT_SIGNALS" & vbCrLf & " A  0101;  'input #1" & vbCrLf & " B  0011;  'input #2" & vbCrLf & " C  0001;  'comparison word" & vbCrLf & "END_OF_SPEC"
            Rqmts_Spec_File_Name = ""
            Me.Text = " SIM"
        End If

        ' Must follow the text assignment so that slot 0 of the history holds the text actually
        ' shown.
        Initialize_UndoRedo()

        ' lblMoveFence_DragDrop_2 does nothing unless Move_Split_bar is set, so the flag is raised
        ' around the call that applies the saved splitter position from slot 35.
        Move_Split_bar = True
        lblMoveFence_DragDrop_2(Str_Config(35))
        Move_Split_bar = False

        ' Records the text as it stood after loading, which later tells whether the spec has been
        ' edited.
        Spec_Text_after_Load_or_Save = txtEquation.Text

        ' Assigning Checked raises each box's CheckedChanged handler whenever the state changes,
        ' so these lines can already trigger Result_Redraw during load.
        cbBooleanEqn.Checked = Str_Config(36)
        cbFormatC.Checked = Str_Config(37)
        cbNetlist.Checked = Str_Config(40)
        cbLogicCircuit.Checked = Str_Config(38)
        cbExpandHex.Checked = Str_Config(43)
        If Str_Config(39) = "True" Then
            optHW.Checked = True
        Else
            optSW.Checked = True
        End If

        ' No save or output actions are offered until there is something to save.
        SaveToolStripButton.Enabled = False
        mnuSave.Enabled = False
        mnuSaveOutput.Enabled = False
        mnuPrintOutput.Enabled = False
        ' Dialogs start in the spec file's folder when a file is loaded, otherwise in the LDD-SIM
        ' examples folder. If that folder is absent, they start in the application root.
        If Dir(App_root & "\Examples\LDD-SIM", FileAttribute.Directory) <> "" Then
            If Rqmts_Spec_File_Name = "" Then
                scratch = App_root & "\Examples\LDD-SIM"
            Else
                scratch = System.IO.Path.GetDirectoryName(Rqmts_Spec_File_Name)
            End If
        Else
            scratch = App_root
        End If
        CommonDialog1Open.InitialDirectory = scratch
        CommonDialog1Save.InitialDirectory = scratch

        StatusBar_Insert.Text = " Insert "
        mnuAboutSS.Text = mnuAboutSS.Text & "  v5.5.5"

        ' Margins are in hundredths of an inch, so each printed margin is half an inch.
        paperMargins = New Drawing.Printing.Margins(50, 50, 50, 50)
        PrintDocument1.DefaultPageSettings.Margins = paperMargins

        ' Marks that no simulation result exists yet for the loaded spec.
        spec.Current_Result = e_h.Logic_result.result_tbd
        Dim items() As String = {"Boolean Minimizer", "Logic Designer - Draw", "Logic Designer - Auto", _
            "Permutation Generator", "Random Generator"}
        ComboBox1.Items.AddRange(items)
        lblNewVersion.Visible = New_Version_Available

        ' This handler is attached in code, not by a Handles clause, and FormClosing detaches it.
        AddHandler txtEquation.LinkClicked, AddressOf Link_Clicked
        Timer1.Enabled = True

        form_loaded = True
    End Sub

    ''' <summary>
    ''' Only the first dropped path is used, and folders are ignored. A file must pass File_is_ASCII
    ''' before load_file sees it. Data that is not a file drop gets the Move effect instead.
    ''' </summary>
    Private Sub txtEquation_DragDrop(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtEquation.DragDrop
        Dim filename As String

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            filename = CType(e.Data.GetData(DataFormats.FileDrop), String())(0)
            If Not (System.IO.Directory.Exists(filename)) Then
                If File_is_ASCII(filename) Then
                    e.Effect = DragDropEffects.None
                    load_file(filename)
                Else
                    e.Effect = DragDropEffects.None
                    MsgBox("File must be standard ASCII text format")
                End If
                ' Brings this window forward by its caption after the drop, since the drag came
                ' from another program.
                AppActivate(Me.Text)
                txtEquation.Focus()
            End If
        Else
            e.Effect = DragDropEffects.Move
        End If
    End Sub


    Private Sub lblSplit_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblSplit.MouseMove
        lblSplit.Cursor = Cursors.SizeNS
    End Sub


    ''' <summary>
    ''' Starts the splitter drag with the label itself as the drag data. lblMoveFence accepts only
    ''' Label data, and the raised flag lets the drop move the splitter.
    ''' </summary>
    Private Sub lblSplit_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblSplit.MouseDown
        Move_Split_bar = True
        lblSplit.DoDragDrop(lblSplit, DragDropEffects.Copy)
    End Sub

    Private Sub lblMoveFence_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblMoveFence.DragOver
        If e.Data.GetDataPresent(GetType(Label)) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' DragEventArgs.Y is in screen coordinates. Subtracting the form's top and the menu height
    ''' turns it into a vertical position inside the form.
    ''' </summary>
    Private Sub lblMoveFence_DragDrop(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblMoveFence.DragDrop
        lblMoveFence_DragDrop_2(e.Y - Me.Top - MainMenu1.Height)
    End Sub
    ''' <summary>
    ''' Lays out both text boxes around the splitter at Y_Mouse. With new_Y 300 and txtEquation at
    ''' Top 60, the editor becomes 218 high and the result box starts at 324. In an 800-high window
    ''' the result box is 800 - 42 - 300 - 50 = 408 high.
    ''' </summary>
    Private Sub lblMoveFence_DragDrop_2(ByVal Y_Mouse As Integer)
        If Move_Split_bar Then
            Dim new_Y As Integer

            new_Y = Y_Mouse
            lblSplit.Top = new_Y
            txtEquation.Height = new_Y - 24 - initial_txtEquation_Top + 2
            lblOutput.Top = new_Y + 2
            lblDecimal.Top = new_Y - 8
            txtSearch.Top = new_Y - 8
            lblSearchCount.Top = new_Y - 8
            lblProbe.Top = new_Y - 12
            txtResult.Top = new_Y + 24
            txtResult.Height = Me.Height - 42 - new_Y - 50
            ' These two values are the baseline that frmSimWindow_Resize measures window growth
            ' from, so they must be taken again after every splitter move.
            initial_txtResult_Height = txtResult.Height
            initial_window_Height = Me.Height
            ' Saving the position in slot 35 lets the next form load restore the splitter.
            Str_Config(35) = lblSplit.Top
            Move_Split_bar = False

            txtEquation.Refresh()
            txtResult.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Only the result box tracks the window height: its height is the stored baseline plus the
    ''' change in window height. With a baseline of 408 at 800, shrinking the window to 300 would
    ''' give -92, so the height is left unchanged.
    ''' </summary>
    Private Sub frmSimWindow_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        If form_loaded Then
            Update_Form_Caption(Me, Rqmts_Spec_File_Name, "SIM")
            If initial_txtResult_Height + Me.Height - initial_window_Height >= 0 Then
                txtResult.Height = initial_txtResult_Height + Me.Height - initial_window_Height
            End If
            lblProbe.Left = (txtResult.Width \ 2) - ((lblProbe.Width + lblDecimal.Width) \ 2) + txtResult.Left
            lblDecimal.Left = lblProbe.Left + lblProbe.Width - 4

            txtResult.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Bounds are saved only in the normal window state, so the next session does not reopen at
    ''' minimised or maximised dimensions.
    ''' </summary>
    Private Sub frmSimWindow_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim cancel As Boolean

        If Me.WindowState <> FormWindowState.Minimized And Me.WindowState <> FormWindowState.Maximized Then
            Str_Config(163) = Me.Left
            Str_Config(164) = Me.Top
            Str_Config(165) = Me.Width
            Str_Config(166) = Me.Height
        End If

        ' Save_Changes_Query returns True when the close should be cancelled. The config is
        ' written only when the window really closes.
        cancel = Save_Changes_Query()
        If cancel = False Then Save_Config()
        If cancel = False Then RemoveHandler txtEquation.LinkClicked, AddressOf Link_Clicked
        eventArgs.Cancel = cancel
    End Sub

    ''' <summary>
    ''' These two items use the rich text box's own edit-level undo. mnuUndo and mnuRedo instead
    ''' walk UndoRedoStack.
    ''' </summary>
    Private Sub mnuUndoEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndoEdit.Click
        txtEquation.Undo()
    End Sub

    Private Sub mnuRedoEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRedoEdit.Click
        txtEquation.Redo()
    End Sub
    ''' <summary>
    ''' Undo moves DoPtr to a higher slot and loads that text. It stops at the last slot or at a
    ''' blank slot, which marks the end of the recorded history.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click, UnDoToolStripButton.Click
        If DoPtr < UBound(UndoRedoStack) Then
            If UndoRedoStack(DoPtr + 1) <> "" Then
                DoPtr += 1
                txtEquation.Text = UndoRedoStack(DoPtr)
                cmdDoIt_Click_UnDo_ReDo()
                txtEquation.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Redo moves back toward slot 0, the newest text. Each step reloads the spec and reruns it
    ''' through cmdDoIt_Click_UnDo_ReDo.
    ''' </summary>
    Private Sub mnuRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRedo.Click, ReDoToolStripButton.Click
        If DoPtr > 0 Then
            DoPtr -= 1
            txtEquation.Text = UndoRedoStack(DoPtr)
            cmdDoIt_Click_UnDo_ReDo()
            txtEquation.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The clipboard items follow whichever box last had focus. The result box never allows paste,
    ''' because paste always writes into the editor.
    ''' </summary>
    Private Sub mnuEdit_DropDownOpened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.DropDownOpened
        mnuUndoEdit.Enabled = txtEquation.CanUndo
        mnuRedoEdit.Enabled = txtEquation.CanRedo
        mnuUndo.Enabled = DoPtr < UBound(UndoRedoStack) AndAlso UndoRedoStack(DoPtr + 1) <> ""
        mnuRedo.Enabled = DoPtr > 0

        If txtEquation_InFocus Then
            mnuCut.Enabled = (txtEquation.SelectionLength > 0)
            mnuCopy.Enabled = (txtEquation.SelectionLength > 0)
            mnuPaste.Enabled = True
            mnuSelectAll.Enabled = True
        ElseIf txtResult_InFocus Then
            mnuCut.Enabled = False
            mnuCopy.Enabled = (txtResult.SelectionLength > 0)
            mnuPaste.Enabled = False
            mnuSelectAll.Enabled = True
        Else
            mnuCut.Enabled = False
            mnuCopy.Enabled = False
            mnuPaste.Enabled = False
            mnuSelectAll.Enabled = False
        End If
    End Sub

    Private Sub mnuEdit_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.DropDownClosed
        If form_loaded Then
            txtEquation.Select(txtEquation.SelectionStart, Len(txtEquation.SelectedText))
        End If
    End Sub

    ''' <summary>
    ''' Cut works only on the editor: the selected text goes to the clipboard and is then deleted.
    ''' </summary>
    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click, CutToolStripButton.Click
        Dim temp_contents As String

        temp_contents = ""
        If txtEquation.SelectionLength > 0 Then
            temp_contents = txtEquation.SelectedText
            Set_Clipboard(temp_contents)
            txtEquation.SelectedText = ""
        End If
    End Sub
    ''' <summary>
    ''' The copy source is chosen by the focus flags. When nothing is selected, an empty string is
    ''' passed to Set_Clipboard.
    ''' </summary>
    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click, CopyToolStripButton.Click
        Dim temp_contents As String

        temp_contents = ""
        If txtEquation_InFocus Then
            If txtEquation.SelectionLength > 0 Then
                temp_contents = txtEquation.SelectedText
            End If
        ElseIf txtResult_InFocus Then
            If txtResult.SelectionLength > 0 Then
                temp_contents = txtResult.SelectedText
            End If
        End If
        Set_Clipboard(temp_contents)
    End Sub
    ''' <summary>
    ''' Paste replaces the editor's current selection, or inserts at the caret when nothing is
    ''' selected.
    ''' </summary>
    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click, PasteToolStripMenuItem.Click, PasteToolStripButton.Click
        txtEquation.SelectedText = Clipboard.GetText
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        If txtEquation_InFocus Then
            txtEquation.SelectionStart = 0
            txtEquation.SelectionLength = Len(txtEquation.Text)
        ElseIf txtResult_InFocus Then
            txtResult.SelectionStart = 0
            txtResult.SelectionLength = Len(txtResult.Text)
        End If
    End Sub

    Private Sub mnuSSI_Examples_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSSI_Examples.Click
        OpenExamples("SSI")
    End Sub
    Private Sub mnuMSI_Examples_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMSI_Examples.Click
        OpenExamples("MSI")
    End Sub
    Private Sub mnuComputer_Examples_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuComputer_Examples.Click
        OpenExamples("Computer")
    End Sub
    ''' <summary>
    ''' Builds a new dialog each time, so browsing the examples never changes the folder remembered
    ''' by CommonDialog1Open. If the named subfolder under Examples\LDD-SIM is missing, the dialog
    ''' opens at the application root.
    ''' </summary>
    Private Sub OpenExamples(ByVal ExPath As String)
        Dim openDialog As OpenFileDialog
        Dim scratch As String

        openDialog = New OpenFileDialog
        If (Dir(App_root & "\Examples\LDD-SIM\" & ExPath, FileAttribute.Directory) <> "") Then
            scratch = App_root & "\Examples\LDD-SIM\" & ExPath
        Else
            scratch = App_root
        End If
        openDialog.InitialDirectory = scratch
        menu_OpenFile(openDialog)
    End Sub

    Private Sub mnuNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNew.Click, NewToolStripButton.Click
        If Not Save_Changes_Query() Then
            txtEquation.SelectionLength = 0
            txtEquation.Text = vbCrLf & "' simulation comments" & vbCrLf & vbCrLf & "OPTIONS " & vbCrLf & "PARTS     and  output" & vbCrLf & "NETLIST   1,2    3" & vbCrLf & vbCrLf & "IN_OUT_SIGNALS" & vbCrLf & " A  0101;  ' input #1" & vbCrLf & " B  0011;  ' input #2" & vbCrLf & " C  0001;  ' comparison word" & vbCrLf & "END_OF_SPEC"
            Initialize_UndoRedo()
            Spec_Text_after_Load_or_Save = txtEquation.Text
            txtResult.SelectionLength = 0
            txtResult.Text = ""
            txtResultText_is_not_Empty = False
            SaveToolStripButton.Enabled = False
            mnuSave.Enabled = False
            spec.Current_Result = e_h.Logic_result.result_tbd
            mnuSaveOutput.Enabled = False
            mnuPrintOutput.Enabled = False
            Rqmts_Spec_File_Name = ""
            Me.Text = " SIM"
            lblDecimal.Text = "Signal name & state/value"
            cmdDoIt_Click(Me, Nothing)
            txtEquation.Focus()
        End If
    End Sub

    Private Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click, OpenToolStripButton.Click
        menu_OpenFile(CommonDialog1Open)
    End Sub
    ''' <summary>
    ''' ByRef lets a successful open store the file's folder in the dialog passed in. For
    ''' CommonDialog1Open, that means the next Open starts there.
    ''' </summary>
    Private Sub menu_OpenFile(ByRef openDialog As OpenFileDialog)
        Dim response As Integer
        Dim flag As Boolean

        On Error GoTo openERR
        openDialog.Filter = "All Files (*.*)|*.*"
        response = openDialog.ShowDialog()
        If response = DialogResult.Cancel Then
            Exit Sub
        ElseIf StrComp(LCase(System.IO.Path.GetExtension(openDialog.FileName)), ".html", CompareMethod.Text) = 0 Then
            Shell_Open(openDialog.FileName)
        Else
            flag = File_is_ASCII(openDialog.FileName)
            If flag Then
                openDialog.InitialDirectory = System.IO.Path.GetDirectoryName(openDialog.FileName)
                load_file(openDialog.FileName)
            Else
                MsgBox("File must be standard ASCII text format")
            End If
        End If

        Exit Sub
' Catches errors from the dialog, from Process.Start and from loading, and reports them in a
' message box instead of letting them escape the handler.
openERR:
        MsgBox("Open Error: " & Err.Description)
    End Sub
    ''' <summary>
    ''' The file is checked for being open elsewhere before the user is asked about unsaved changes.
    ''' A True answer from Save_Changes_Query cancels the load. After loading, the new name, recent
    ''' list and history are set before cmdDoIt_Click simulates the new spec.
    ''' </summary>
    Private Sub load_file(ByVal file_name As String)
        If File_Is_Open(file_name) Then
            Print_File_Open_Error(file_name, True)
        Else
            If Not Save_Changes_Query() Then
                txtEquation.LoadFile(file_name, RichTextBoxStreamType.PlainText)
                Spec_Text_after_Load_or_Save = txtEquation.Text
                txtResult.SelectionLength = 0
                txtResult.Text = ""
                txtResultText_is_not_Empty = False
                SaveToolStripButton.Enabled = False
                mnuSave.Enabled = False
                mnuSaveOutput.Enabled = False
                mnuPrintOutput.Enabled = False
                Rqmts_Spec_File_Name = file_name
                Update_Form_Caption(Me, Rqmts_Spec_File_Name, "SIM")
                Str_Config(34) = Rqmts_Spec_File_Name
                Add_Recent_Doc(Rqmts_Spec_File_Name, Recent_Doc_Start)
                Initialize_UndoRedo()
                Circuit_Zoom_Cnt = 0
                lblZoom100.Text = "100%"
                lblDecimal.Text = "Signal name & state/value"
                cmdDoIt_Click(Me, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A spec with no file name yet goes through Save As.
    ''' </summary>
    Private Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSave.Click, SaveToolStripButton.Click
        'Save
        On Error GoTo ErrorHandler
        If Rqmts_Spec_File_Name <> "" Then
            txtEquation.SaveFile(Rqmts_Spec_File_Name, RichTextBoxStreamType.PlainText)
            Spec_Text_after_Load_or_Save = txtEquation.Text
            SaveToolStripButton.Enabled = False
            mnuSave.Enabled = False
        Else
            mnuSaveInput_Click(mnuSaveInput, New System.EventArgs())
        End If
        Exit Sub

        'Error Handler
ErrorHandler:
        ' A save error on a read-only file gets its own message. All other errors show the system
        ' description.
        If System.IO.File.Exists(Rqmts_Spec_File_Name) AndAlso (GetAttr(Rqmts_Spec_File_Name) And FileAttribute.ReadOnly) = FileAttribute.ReadOnly Then
            MsgBox("File is Read-Only")
        Else
            MsgBox("Save Error: " & Err.Description)
        End If
    End Sub

    ''' <summary>
    ''' Save As adds .txt only when the name already contains a dot and does not end in .txt. So
    ''' circuit.v becomes circuit.v.txt, while notes.TXT stays as it is because the check uses
    ''' LCase.
    ''' </summary>
    Private Sub mnuSaveInput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveInput.Click
        'Save As
        On Error GoTo ErrorHandler


        CommonDialog1Save.Filter = "Plain Text (*.txt)|*.txt"
        If CommonDialog1Save.ShowDialog = DialogResult.Cancel Then Exit Sub

        If InStr(CommonDialog1Save.FileName, ".") >= 1 And LCase(VB.Right(CommonDialog1Save.FileName, 4)) <> ".txt" Then
            CommonDialog1Save.FileName = CommonDialog1Save.FileName & ".txt"
        End If
        txtEquation.SaveFile(CommonDialog1Save.FileName, RichTextBoxStreamType.PlainText)

        Spec_Text_after_Load_or_Save = txtEquation.Text
        SaveToolStripButton.Enabled = False
        mnuSave.Enabled = False

        ' The file is now the current spec, so the caption, the slot 34 config entry used at next
        ' load and the recent list all follow it.
        Rqmts_Spec_File_Name = CommonDialog1Save.FileName
        Update_Form_Caption(Me, Rqmts_Spec_File_Name, "SIM")
        Str_Config(34) = Rqmts_Spec_File_Name
        Add_Recent_Doc(Rqmts_Spec_File_Name, Recent_Doc_Start)

        Exit Sub

        'Error Handler
ErrorHandler:
        If System.IO.File.Exists(CommonDialog1Save.FileName) AndAlso (GetAttr(CommonDialog1Save.FileName) And FileAttribute.ReadOnly) = FileAttribute.ReadOnly Then
            MsgBox("File is Read-Only")
        Else
            MsgBox("Save Error: " & Err.Description)
        End If
    End Sub
    ''' <summary>
    ''' Circuit drawings and waveform mode 3 list Rich Text first, and other output lists Plain Text
    ''' first. FilterIndex 1 then means the format best suited to the current display.
    ''' </summary>
    Private Sub mnuSaveOutput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveOutput.Click, SaveToolStripButton2.Click
        'Save Output
        Dim fname As String

        On Error GoTo ErrorHandler

        If Logic_Circuit_Display Or Waveform_print_mode = 3 Then
            CommonDialog1Save.Filter = "Rich Text Format (*.rtf)|*.rtf|Plain Text (*.txt)|*.txt"
        Else
            CommonDialog1Save.Filter = "Plain Text (*.txt)|*.txt|Rich Text Format (*.rtf)|*.rtf"
        End If
        CommonDialog1Save.FilterIndex = 1
        If CommonDialog1Save.ShowDialog = DialogResult.Cancel Then Exit Sub

        fname = CommonDialog1Save.FileName
        ' Picks rich text whenever the chosen entry is the RTF one in either ordering. For
        ' example, with no circuit display, mode 0 and FilterIndex 2, the output is saved as rich
        ' text and .rtf is added to a dotted name without that ending.
        If (CommonDialog1Save.FilterIndex = 1 And (Logic_Circuit_Display Or Waveform_print_mode = 3)) _
                Or (CommonDialog1Save.FilterIndex = 2 And Not (Logic_Circuit_Display Or Waveform_print_mode = 3)) Then
            If InStr(CommonDialog1Save.FileName, ".") >= 1 And LCase(VB.Right(CommonDialog1Save.FileName, 4)) <> ".rtf" Then
                fname = fname & ".rtf"
            End If
            txtResult.SaveFile(fname, RichTextBoxStreamType.RichText)
        Else
            If InStr(CommonDialog1Save.FileName, ".") >= 1 And LCase(VB.Right(CommonDialog1Save.FileName, 4)) <> ".txt" Then
                fname = fname & ".txt"
            End If
            txtResult.SaveFile(fname, RichTextBoxStreamType.PlainText)
        End If

        Exit Sub

ErrorHandler:
        If System.IO.File.Exists(fname) AndAlso (GetAttr(fname) And FileAttribute.ReadOnly) = FileAttribute.ReadOnly Then
            MsgBox("File is Read-Only")
        Else
            MsgBox("Save Error: " & Err.Description)
        End If
    End Sub
    Private Sub mnuSimHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSimHelp.Click, HelpToolStripButton.Click
        SS_Open_Help("doc_SIM.html", SIM_Help_PathName)
    End Sub

    Private Sub mnuPartData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPartData.Click
        Show_PartData()
    End Sub
    Private Sub mnuComputer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuComputer.Click
        Show_Computer_Help()
    End Sub
    Private Sub mnuMetastability_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMetastability.Click
        Show_Metastable_Help()
    End Sub
    Private Sub mnuWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWeb.Click
        Open_Web_Home()
    End Sub
    ''' <summary>
    ''' Handles both the Updates menu item and the new-version link, which load shows only when
    ''' New_Version_Available is set.
    ''' </summary>
    Private Sub mnuUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdates.Click, lblNewVersion.LinkClicked
        Open_Web_Download()
    End Sub
    Private Sub mnuSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSupport.Click
        Tech_support("SIM")
    End Sub
    Private Sub mnuOverview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOverview.Click
        Show_Overview()
    End Sub

    Private Sub mnuCredits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCredits.Click
        Credits_SS()
    End Sub

    Private Sub mnuAboutSS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAboutSS.Click
        About_SS()
    End Sub

    ''' <summary>
    ''' When only the input signals are viewed, the hardware/software choice and the netlist and
    ''' circuit options are disabled. The state is stored in slot 32, which load reads back, and the
    ''' result is redrawn at once.
    ''' </summary>
    Private Sub cbFormatOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFormatOnly.CheckedChanged
        Dim temp As Boolean
        View_Input_Signals = cbFormatOnly.Checked
        Str_Config(32) = View_Input_Signals
        temp = Not (cbFormatOnly.Checked)
        optHW.Enabled = temp
        optSW.Enabled = temp
        cbNetlist.Enabled = temp
        cbLogicCircuit.Enabled = temp
        Result_Redraw()
    End Sub
    ''' <summary>
    ''' Each display option is stored in its own Str_Config slot for the next load and takes effect
    ''' at once through Result_Redraw.
    ''' </summary>
    Private Sub cbBooleanEqn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBooleanEqn.CheckedChanged
        Boolean_Equation_Display = cbBooleanEqn.Checked
        Str_Config(36) = cbBooleanEqn.Checked
        Result_Redraw()
    End Sub

    Private Sub cbFormatC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFormatC.CheckedChanged
        Boolean_FormatC = cbFormatC.Checked
        Str_Config(37) = cbFormatC.Checked
        Result_Redraw()
    End Sub


End Class
