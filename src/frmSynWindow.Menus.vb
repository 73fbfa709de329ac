Partial Friend Class frmSynWindow
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Load restores the window from saved settings in a fixed order: geometry first, then layout
	''' baselines, then the spec file or a sample spec, then the split bar, options, menus and
	''' dialogs. Form_Loaded is set only at the very end. Resize and the Edit menu's close handler
	''' test that flag, so they do nothing while these steps are still running.
	''' </summary>
	Private Sub frmSynWindow_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Syn window dimensions: (last location stored in file & updated each time window is renamed, closed or resized)
        Me.Left = CInt(str_Config(167))
        Me.Top = CInt(str_Config(168))
        Me.Width = CInt(str_Config(169))
        Me.Height = CInt(str_Config(170))

        ' Keeps this window above other windows, including while engineers copy from other
        ' applications.
        Me.TopMost = True

        'Window is resizeable. Initial location fo splt bar between spec & results
        Initial_window_Height = Me.Height
        ' These two values are the baselines for resizing. frmSynWindow_Resize changes the results
        ' pane by the difference between the current height and Initial_window_Height.
        Initial_txtEquation_Top = txtEquation.Top

        ' Centres the lblProbe and lblDecimal pair over txtResult. For example, with
        ' txtResult.Width 600 and Left 10, and label widths 100 and 140: 300 - 120 + 10 = 190.
        ' lblDecimal then starts at 190 + 100 - 4 = 286, overlapping the first label by 4 pixels.
        lblProbe.Left = (txtResult.Width \ 2) - ((lblProbe.Width + lblDecimal.Width) \ 2) + txtResult.Left
        lblDecimal.Left = lblProbe.Left + lblProbe.Width - 4

        ' Sizes the shared working arrays for the SYN tool before any spec is loaded or run.
        Call spec.ReDim_Arrays(apptool.SYN)

        txtEquation.AllowDrop = True
        Call mnuZoomNormal_Click(Me, Nothing)

        txtResult.Text = ""
        TxtResultText_is_not_Empty = False
        cbFormatOnly.Checked = CBool(Str_Config(52))
        ' Only the values "0" to "4" select a waveform option. CBool("1") evaluates to True. Any
        ' other stored value leaves the option buttons as the designer set them.
        Select Case Str_Config(53)
            Case "0"
                optWave0.Checked = CBool("1")
            Case "1"
                optWave1.Checked = CBool("1")
            Case "2"
                optWave2.Checked = CBool("1")
            Case "3"
                optWave3.Checked = CBool("1")
            Case "4"
                optWave4.Checked = CBool("1")
        End Select

        'Load design at start-up:
        If File_Exists(Str_Config(54), True) Then
            ' A spec file that is already open elsewhere is reported and not loaded. The stored
            ' start-up path and the current file name are both cleared, so the window starts as an
            ' unsaved new spec.
            If File_Is_Open(Str_Config(54)) Then
                Call Print_File_Open_Error(Str_Config(54), False)
                Str_Config(54) = ""
                Rqmts_Spec_File_Name = ""

            Else
                txtEquation.LoadFile(Str_Config(54), RichTextBoxStreamType.PlainText)
                Rqmts_Spec_File_Name = Str_Config(54)
                Update_Form_Caption(Me, Rqmts_Spec_File_Name, "SYN")
            End If
        End If

        ' This runs when no spec was loaded above, either because the stored file does not exist
        ' or because it is open elsewhere. The spec box then gets the built-in divide-by-2 sample,
        ' and the window gets the plain " SYN" caption with no file name.
        If Not File_Exists(Str_Config(54), True) Or File_Is_Open(Str_Config(54)) Then

            txtEquation.Text = _
                vbNewLine & _
                "' Divide by 2" & vbNewLine & vbNewLine & _
                "OPTIONS" & vbNewLine & _
                "PARTS  dff" & vbNewLine & vbNewLine & vbNewLine & _
                "IN_OUT_SIGNALS" & vbNewLine & _
                " 10MHz  __==__==__==__;    ' input signal" & vbNewLine & _
                " 5MHz   __====____====;    ' output signal" & vbNewLine & _
                "END_OF_SPEC"
            txtResult.Text = ""

            Rqmts_Spec_File_Name = ""
            Me.Text = " SYN"
        End If

        ' lblMoveFence_DragDrop_2 only acts while Move_Split_bar is True. Setting the flag here
        ' lets the saved split position in Str_Config(55) be applied without a mouse drag. The
        ' routine resets the flag itself, and the next line makes sure it ends False.
        Move_Split_bar = True
        Call lblMoveFence_DragDrop_2(CInt(Str_Config(55)))
        Move_Split_bar = False

        ' Snapshot of the spec text as it stands after loading. New, Open and both Save paths
        ' reset this snapshot to the current text.
        Spec_Text_after_Load_or_Save = txtEquation.Text

        ' Setting Checked raises each box's CheckedChanged handler only when the value actually
        ' changes. That handler writes the value back to Str_Config and calls Result_Redraw while
        ' txtResult is still empty.
        cbBooleanEqn.Checked = CBool(Str_Config(56))
        cbFormatC.Checked = CBool(Str_Config(57))
        cbNetlist.Checked = CBool(Str_Config(60))
        cbLogicCircuit.Checked = CBool(Str_Config(58))
        cbExpandHex.Checked = CBool(Str_Config(43))
        ' The setting is compared as a string because HW_SW_ReRun stores it with CStr(HW_Mode),
        ' which writes "True" or "False". Checking an option raises HW_SW_ReRun. That call cannot
        ' start cmdDoIt_Click here, because txtResult was cleared above.
        If Str_Config(59) = "True" Then
            optHW.Checked = True
        Else
            optSW.Checked = True
        End If

        ' Save and the output commands start disabled, because the loaded text matches its file
        ' and no result exists yet.
        SaveToolStripButton.Enabled = False
        mnuSave.Enabled = False
        mnuSaveOutput.Enabled = False
        mnuPrintOutput.Enabled = False

        Dim Init_DialogDirectory As String
        ' The dialogs start in the current spec's folder only when the Examples\Synthesis folder
        ' exists. If that folder is missing, they start in App_root even when a spec is loaded.
        If Dir(App_root & "\Examples\Synthesis", FileAttribute.Directory) <> "" Then
            If Rqmts_Spec_File_Name = "" Then
                Init_DialogDirectory = App_root & "\Examples\Synthesis"
            Else
                Init_DialogDirectory = IO.Path.GetDirectoryName(Rqmts_Spec_File_Name)
            End If
        Else
            Init_DialogDirectory = App_root
        End If


        CommonDialog1Open.InitialDirectory = Init_DialogDirectory
        CommonDialog1Save.InitialDirectory = Init_DialogDirectory


        StatusBar_Insert.Text = " Insert "

        mnuAboutSS.Text = mnuAboutSS.Text & "  v5.5.5"

        Dim Margins_NoInch As System.Drawing.Printing.Margins
        ' Margins are in hundredths of an inch, so each printed edge gets half an inch.
        Margins_NoInch = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        PrintDocument1.DefaultPageSettings.Margins = Margins_NoInch

        spec.Current_Result = Logic_result.result_tbd

        Dim programList() As String = {"Boolean Minimizer", "Logic Designer - Draw", "Logic Simulator", "Permutation Generator", "Random Generator"}
        ComboBox1.Items.AddRange(programList)

        lblNewVersion.Visible = New_Version_Available

        ' This handler is removed again in FormClosing, on the path where cmdDoIt is enabled.
        AddHandler txtEquation.LinkClicked, AddressOf Link_Clicked

        Timer1.Enabled = True

        ' Set last, so that resize and menu handlers fired during the steps above return early.
        Form_Loaded = True
    End Sub

    ''' <summary>
    ''' Only the first dropped item is used. Folders are ignored. A file that is not plain ASCII is
    ''' refused with a message. An accepted file goes through load_file, which performs the
    ''' open-elsewhere check and the save-changes prompt.
    ''' </summary>
    Private Sub txtEquation_DragDrop(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtEquation.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim MyFiles() As String

            ' Assign the files to an array.
            MyFiles = e.Data.GetData(DataFormats.FileDrop)

            ' Dropping a folder does nothing, so the folder path is never handed to File_is_ASCII
            ' or load_file.
            If IO.Directory.Exists(MyFiles(0)) Then Exit Sub

            If File_is_ASCII(MyFiles(0)) Then
                e.Effect = DragDropEffects.None
                Call load_file(MyFiles(0))
            Else
                e.Effect = DragDropEffects.None 'override default cursor icon "move" (suggesting cut) to "no drop" icon instead
                MsgBox("File must be standard ASCII text format")
            End If
            ' After a drop from another application, brings this window to the front by its
            ' caption and returns the caret to the spec box.
            AppActivate(Me.Text) : txtEquation.Focus()
        Else
            ' Drags that do not carry files, such as dragged text, get the Move effect.
            e.Effect = System.Windows.Forms.DragDropEffects.Move
        End If
    End Sub

    Private Sub lblSplit_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblSplit.MouseMove
        lblSplit.Cursor = Cursors.SizeNS
    End Sub

    ''' <summary>
    ''' Starts an OLE drag that carries the label itself. lblMoveFence accepts only Label data, and
    ''' the flag set here lets its drop move the split bar.
    ''' </summary>
    Private Sub lblSplit_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblSplit.MouseDown
        Move_Split_bar = True

        lblSplit.DoDragDrop(lblSplit, DragDropEffects.Copy)
    End Sub

    Private Sub lblMoveFence_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblMoveFence.DragOver
        ' Any drag not carrying a Label, such as files or text, shows the no-drop cursor over the
        ' fence.
        If e.Data.GetDataPresent(GetType(Label)) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub lblMoveFence_DragDrop(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblMoveFence.DragDrop
        Dim Y_Mouse As Integer

        ' Converts the drop point from screen coordinates toward the form's layout. For example,
        ' e.Y 500 with Me.Top 100 and a menu 24 high gives 376 as the new split position.
        Y_Mouse = e.Y - Me.Top - MainMenu1.Height
        Call lblMoveFence_DragDrop_2(Y_Mouse)
    End Sub

    ''' <summary>
    ''' Re-lays out both panes around one split position. It is shared by the mouse drop and by
    ''' Load, and it is guarded by Move_Split_bar so that only a flagged request moves anything. The
    ''' position is saved to Str_Config(55), and the resize baselines are reset to the new layout.
    ''' </summary>
    Private Sub lblMoveFence_DragDrop_2(ByVal Y_Mouse As Integer)
        If Move_Split_bar Then
            Dim new_Location As Integer = Y_Mouse

            'Apply the change
            lblSplit.Top = new_Location
            ' With new_Location 300 and Initial_txtEquation_Top 60, the spec box becomes 300 - 24
            ' - 60 + 2 = 218 high. The labels and search box above are placed relative to the same
            ' position.
            txtEquation.Height = new_Location - 24 - Initial_txtEquation_Top + 2
            lblOutput.Top = new_Location + 2
            lblDecimal.Top = new_Location - 8
            txtSearch.Top = new_Location - 8
            lblSearchCount.Top = new_Location - 8
            lblProbe.Top = new_Location - 12

            txtResult.Top = new_Location + 24
            ' The results pane fills the rest of the window. For example, a window 700 high with
            ' the split at 300 gives 700 - 42 - 300 - 50 = 308. That height and the window height
            ' become the new baselines for frmSynWindow_Resize.
            txtResult.Height = Me.Height - 42 - new_Location - 50
            Initial_txtResult_Height = txtResult.Height
            Initial_window_Height = Me.Height

            ' Saved so that Load restores the same split next time.
            Str_Config(55) = CStr(lblSplit.Top)

            Move_Split_bar = False

            txtEquation.Refresh()
            txtResult.Refresh()
        End If
    End Sub

    Private Sub frmSynWindow_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        ' Setting Width and Height during Load raises Resize before the baselines exist, so this
        ' early exit is required.
        If Not Form_Loaded Then Exit Sub

        Update_Form_Caption(Me, Rqmts_Spec_File_Name, "SYN")

        ' The results pane grows or shrinks by the same amount as the window. For example,
        ' baselines of 308 and 700 with the window now at 650 give 258. If the window shrinks by
        ' more than the baseline pane height, the height is left unchanged rather than set
        ' negative.
        If Initial_txtResult_Height + CInt(Me.Height) - Initial_window_Height >= 0 Then
            txtResult.Height = Initial_txtResult_Height + CInt(Me.Height) - Initial_window_Height
        End If

        lblProbe.Left = (txtResult.Width \ 2) - ((lblProbe.Width + lblDecimal.Width) \ 2) + txtResult.Left
        lblDecimal.Left = lblProbe.Left + lblProbe.Width - 4

        txtResult.Refresh()
    End Sub

    Private Sub frmSynWindow_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Geometry is saved only in the normal state, so a minimized or maximized size never
        ' becomes the restored size at the next start.
        If Not (WindowState = FormWindowState.Minimized) And Not (WindowState = FormWindowState.Maximized) Then
            Str_Config(167) = CStr(Me.Left)
            Str_Config(168) = CStr(Me.Top)
            Str_Config(169) = CStr(Me.Width)
            Str_Config(170) = CStr(Me.Height)
        End If

        Dim Retry_Unload As Boolean = False
        ' Save_Changes_Query returning True means the user cancelled, and that cancels the close.
        ' Settings are written only when the close goes ahead.
        If cmdDoIt.Enabled Then
            Retry_Unload = Save_Changes_Query()

            If Not Retry_Unload Then
                Call Save_Config()
                RemoveHandler txtEquation.LinkClicked, AddressOf Link_Clicked
            End If
        Else
            ' When cmdDoIt is disabled, this handler always cancels the close and only sets
            ' Fall_thru_and_Terminate to True.
            Retry_Unload = True
            spec.Fall_thru_and_Terminate = True
        End If

        eventArgs.Cancel = Retry_Unload
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click, UnDoToolStripButton.Click
        txtEquation.Undo()
    End Sub

    Private Sub mnuRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRedo.Click, ReDoToolStripButton.Click
        txtEquation.Redo()
    End Sub

    Private Sub mnuEdit_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.DropDownOpened
        'windows XP cut & paste "ghosting" solution: (http://msdn.microsoft.com/msdnmag/issues/04/04/CQA/)

        mnuUndo.Enabled = txtEquation.CanUndo
        mnuRedo.Enabled = txtEquation.CanRedo

        ' The focus flags decide which pane the edit commands act on. The results pane only offers
        ' Copy and Select All.
        If txtEquation_InFocus Then
            mnuCut.Enabled = txtEquation.SelectionLength > 0
            mnuCopy.Enabled = txtEquation.SelectionLength > 0
            mnuPaste.Enabled = True
            mnuSelectAll.Enabled = True
        ElseIf txtResult_InFocus = True Then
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
        If Form_Loaded Then txtEquation.Select(txtEquation.SelectionStart, Len(txtEquation.SelectedText)) '(to take care of any windows "ghosting" problem)
    End Sub

    ''' <summary>
    ''' Cut works only in the spec pane. It copies through Set_Clipboard, and replacing the
    ''' selection with an empty string removes the text. With no selection, nothing happens.
    ''' </summary>
    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click, CutToolStripButton.Click
        Dim Txt As String = ""
        If txtEquation.SelectionLength > 0 Then
            Txt = txtEquation.SelectedText
            Call Set_Clipboard(Txt)
            txtEquation.SelectedText = ""
        End If
    End Sub

    ''' <summary>
    ''' Txt stays empty when neither pane has focus or nothing is selected, and Set_Clipboard is
    ''' still called with it.
    ''' </summary>
    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click, CopyToolStripButton.Click
        Dim Txt As String = ""
        If txtEquation_InFocus Then
            If txtEquation.SelectionLength > 0 Then
                Txt = txtEquation.SelectedText
            End If
        ElseIf txtResult_InFocus Then
            If txtResult.SelectionLength > 0 Then
                Txt = txtResult.SelectedText
            End If
        End If

        Call Set_Clipboard(Txt)
    End Sub

    ''' <summary>
    ''' Paste always targets the spec pane, whichever pane has focus.
    ''' </summary>
    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click, PasteToolStripMenuItem.Click, PasteToolStripButton.Click
        'Paste the text in the clipboard: (if nothing in the clipboard,text is cleared instead - resulting in a "cut" operation)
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

    Private Sub mnuComb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuComb.Click
        Dim dialog_open As New OpenFileDialog

        'Set up the dialog
        Dim Directory_MRU_Open As String
        ' Each example-category command builds a fresh dialog in its own examples subfolder,
        ' falling back to App_root when that folder is missing. It then shares the open path in
        ' menu_OpenFile.
        If Dir(App_root & "\Examples\Synthesis\Combinational", FileAttribute.Directory) <> "" Then
            Directory_MRU_Open = App_root & "\Examples\Synthesis\Combinational"
        Else
            Directory_MRU_Open = App_root
        End If

        dialog_open.InitialDirectory = Directory_MRU_Open

        'Invoke and wait for the menu call
        Call menu_OpenFile(dialog_open)
    End Sub

    Private Sub mnuSync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSync.Click
        Dim dialog_open As New OpenFileDialog

        'Set up the dialog
        Dim Directory_MRU_Open As String
        If Dir(App_root & "\Examples\Synthesis\Synchronous", FileAttribute.Directory) <> "" Then
            Directory_MRU_Open = App_root & "\Examples\Synthesis\Synchronous"
        Else
            Directory_MRU_Open = App_root
        End If

        dialog_open.InitialDirectory = Directory_MRU_Open

        'Invoke and wait for the menu call
        Call menu_OpenFile(dialog_open)
    End Sub

    Private Sub mnuAsync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAsync.Click
        Dim dialog_open As New OpenFileDialog

        'Set up the dialog
        Dim Directory_MRU_Open As String
        If Dir(App_root & "\Examples\Synthesis\Asynchronous", FileAttribute.Directory) <> "" Then
            Directory_MRU_Open = App_root & "\Examples\Synthesis\Asynchronous"
        Else
            Directory_MRU_Open = App_root
        End If

        dialog_open.InitialDirectory = Directory_MRU_Open

        'Invoke and wait for the menu call
        Call menu_OpenFile(dialog_open)
    End Sub

    Private Sub mnuS_A_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuS_A.Click
        Dim dialog_open As New OpenFileDialog

        'Set up the dialog
        Dim Directory_MRU_Open As String
        If Dir(App_root & "\Examples\Synthesis\Synchronous with Async Preset-Clear-Clk", FileAttribute.Directory) <> "" Then
            Directory_MRU_Open = App_root & "\Examples\Synthesis\Synchronous with Async Preset-Clear-Clk"
        Else
            Directory_MRU_Open = App_root
        End If

        dialog_open.InitialDirectory = Directory_MRU_Open

        'Invoke and wait for the menu call
        Call menu_OpenFile(dialog_open)
    End Sub

    Private Sub mnuNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNew.Click, NewToolStripButton.Click
        If Save_Changes_Query() Then
            Exit Sub 'User requested cancel
        End If

        txtEquation.SelectionLength = 0
        txtEquation.Text = _
            vbNewLine & _
            "' design comments" & vbNewLine & vbNewLine & _
            "OPTIONS" & vbNewLine & _
            "PARTS" & vbNewLine & vbNewLine & vbNewLine & _
            "IN_OUT_SIGNALS" & vbNewLine & _
            " In_1  0101;  ' input #1" & vbNewLine & _
            " In_2  0011;  ' input #2" & vbNewLine & _
            " Out   0001;  ' output signal" & vbNewLine & _
            "END_OF_SPEC"

        Spec_Text_after_Load_or_Save = txtEquation.Text
        txtResult.SelectionLength = 0
        txtResult.Text = ""
        TxtResultText_is_not_Empty = False
        SaveToolStripButton.Enabled = False
        mnuSave.Enabled = False
        spec.Current_Result = Logic_result.result_tbd
        mnuSaveOutput.Enabled = False
        mnuPrintOutput.Enabled = False

        Rqmts_Spec_File_Name = ""
        Me.Text = " SYN"
        lblDecimal.Text = "Signal name & state/value"

        txtEquation.Focus()
    End Sub

    Private Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click, OpenToolStripButton.Click
        Call menu_OpenFile(CommonDialog1Open)
    End Sub

    ''' <summary>
    ''' Shared by Open and the example commands. The filter is reset to all files on every call.
    ''' Errors from the dialog, the ASCII check or load_file are reported through Err.Description
    ''' instead of propagating.
    ''' </summary>
    Private Sub menu_OpenFile(ByRef openDialog As OpenFileDialog)
        ' Common open file dialog box for various sources

        On Error GoTo CancelOpen

        openDialog.Filter = "All Files (*.*)|*.*"

        'Display the Open dialog box
        If openDialog.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        Else
            If File_is_ASCII(openDialog.FileName) Then
                ' Remembers the chosen folder on the dialog object. For CommonDialog1Open this
                ' carries over to the next Open; the example dialogs are discarded after one use.
                openDialog.InitialDirectory = IO.Path.GetDirectoryName(openDialog.FileName)
                Call load_file(openDialog.FileName)
            Else
                MsgBox("File must be standard ASCII text format")
            End If
        End If

        Exit Sub

        'Error handler
CancelOpen:
        MsgBox("Open Error: " + Err.Description)
    End Sub

    ''' <summary>
    ''' Loads a spec into the editor and makes it the current document. Results are cleared, the
    ''' save and output commands are disabled, and the path is stored for the next start-up and in
    ''' the recent-documents list.
    ''' </summary>
    Private Sub load_file(ByVal file_name As String)
        If File_Is_Open(file_name) Then
            Call Print_File_Open_Error(file_name, True)
            Exit Sub
        End If

        ' The open-elsewhere check comes first, so the user is not asked about unsaved changes for
        ' a file that cannot be loaded. A True result here means cancel.
        If Save_Changes_Query() Then Exit Sub
        'User requested cancel

        txtEquation.LoadFile(file_name, RichTextBoxStreamType.PlainText)
        Spec_Text_after_Load_or_Save = txtEquation.Text
        txtResult.SelectionLength = 0
        txtResult.Text = ""
        TxtResultText_is_not_Empty = False

        SaveToolStripButton.Enabled = False
        mnuSave.Enabled = False
        mnuSaveOutput.Enabled = False
        mnuPrintOutput.Enabled = False
        Rqmts_Spec_File_Name = file_name

        Update_Form_Caption(Me, Rqmts_Spec_File_Name, "SYN")

        ' Str_Config(54) is the path that Load reopens at start-up.
        Str_Config(54) = Rqmts_Spec_File_Name
        Call Add_Recent_Doc(Rqmts_Spec_File_Name, Recent_Doc_Start)

        lblDecimal.Text = "Signal name & state/value"
    End Sub

    Private Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSave.Click, SaveToolStripButton.Click
        ' With a current file name, saves in place. Otherwise it falls through to Save As, which
        ' also sets the name and caption.
        If Rqmts_Spec_File_Name <> "" Then
            'Save directly (w/o dialog) to RQMTS_SPEC_FILE_NAME:
            On Error GoTo Save_Error

            txtEquation.SaveFile(Rqmts_Spec_File_Name, RichTextBoxStreamType.PlainText)

            Spec_Text_after_Load_or_Save = txtEquation.Text
            SaveToolStripButton.Enabled = False
            mnuSave.Enabled = False

        Else
            Call mnuSaveInput_Click(mnuSaveInput, New System.EventArgs())
        End If

        Exit Sub

Save_Error:
        ' GetAttr returns a bit mask, and a non-zero And with ReadOnly chooses the read-only
        ' message over the general error text.
        If IO.File.Exists(Rqmts_Spec_File_Name) AndAlso (GetAttr(Rqmts_Spec_File_Name) And FileAttribute.ReadOnly) <> 0 Then
            MsgBox("File is Read-Only")
        Else
            MsgBox("Save Error: " & Err.Description)
        End If
    End Sub

    Private Sub mnuSaveInput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveInput.Click
        On Error GoTo cancel_save_input

        CommonDialog1Save.Filter = "Plain Text (*.txt)|*.txt"

        'Display the save dialog box

        If CommonDialog1Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        'If cancel pressed in save dialog box, do nothing and exit

        If InStr(CommonDialog1Save.FileName, ".") >= 1 And LCase(Strings.Right(CommonDialog1Save.FileName, 4)) <> ".txt" Then 'filename has a period, but not in right place

            ' ".txt" is added only when the name already contains a period but does not end in
            ' ".txt", compared case-insensitively. For example, "spec.v" becomes "spec.v.txt",
            ' while "Spec.TXT" is kept as it is.
            CommonDialog1Save.FileName = CommonDialog1Save.FileName & ".txt"
        End If

        txtEquation.SaveFile(CommonDialog1Save.FileName, RichTextBoxStreamType.PlainText)

        Spec_Text_after_Load_or_Save = txtEquation.Text
        SaveToolStripButton.Enabled = False
        mnuSave.Enabled = False
        Rqmts_Spec_File_Name = CommonDialog1Save.FileName

        Update_Form_Caption(Me, Rqmts_Spec_File_Name, "SYN")

        Str_Config(54) = Rqmts_Spec_File_Name
        Call Add_Recent_Doc(Rqmts_Spec_File_Name, Recent_Doc_Start)

        Exit Sub

cancel_save_input:
        If IO.File.Exists(CommonDialog1Save.FileName) AndAlso (GetAttr(CommonDialog1Save.FileName) And FileAttribute.ReadOnly) <> 0 Then
            MsgBox("File is Read-Only")
        Else
            MsgBox("Save Error: " & Err.Description)
        End If
    End Sub

    Private Sub mnuSaveOutput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveOutput.Click, SaveToolStripButton2.Click
        Dim Save_file_name As String

        On Error GoTo cancel_save_output

        ' When a circuit drawing is shown or Waveform_print_mode is 3, RTF is listed first so that
        ' it is the default choice. Otherwise plain text comes first.
        If Logic_Circuit_Display Or Waveform_print_mode = 3 Then
            CommonDialog1Save.Filter = "Rich Text Format (*.rtf)|*.rtf|Plain Text (*.txt)|*.txt"
        Else
            CommonDialog1Save.Filter = "Plain Text (*.txt)|*.txt|Rich Text Format (*.rtf)|*.rtf"
        End If

        CommonDialog1Save.FilterIndex = 1

        'Display the save dialog box

        If CommonDialog1Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        '    If cancel pressed in save dialog box, do nothing and exit
        Save_file_name = CommonDialog1Save.FileName

        ' Because And binds tighter than Or, this picks RTF whenever the user chose the RTF entry:
        ' index 1 in the circuit/waveform order, or index 2 in the plain-text-first order. For
        ' example, with no circuit shown, mode 0 and index 2, the output is saved as RTF.
        If CommonDialog1Save.FilterIndex = 1 And (Logic_Circuit_Display Or Waveform_print_mode = 3) Or CommonDialog1Save.FilterIndex = 2 And (Not (Logic_Circuit_Display Or Waveform_print_mode = 3)) Then

            'RICH TEXT FORMAT (LOGIC CIRCUIT OR WAVEFORM SELECTIONS)
            If InStr(CommonDialog1Save.FileName, ".") >= 1 And LCase(Strings.Right(CommonDialog1Save.FileName, 4)) <> ".rtf" Then 'filename has a period, but not in right place
                Save_file_name = Save_file_name & ".rtf"
            End If

            ' Rich text keeps the formatting of drawings and waveforms. The plain-text path below
            ' saves only the characters.
            txtResult.SaveFile(Save_file_name, RichTextBoxStreamType.RichText)

            Exit Sub
        End If

        'PLAIN TEXT FORMAT (WHITESPACE FORMAT)
        If InStr(CommonDialog1Save.FileName, ".") >= 1 And LCase(Strings.Right(CommonDialog1Save.FileName, 4)) <> ".txt" Then 'filename has a period, but not in right place
            Save_file_name = Save_file_name & ".txt"
        End If

        txtResult.SaveFile(Save_file_name, RichTextBoxStreamType.PlainText)

        Exit Sub

cancel_save_output:
        If IO.File.Exists(Save_file_name) AndAlso (GetAttr(Save_file_name) And FileAttribute.ReadOnly) <> 0 Then
            MsgBox("File is Read-Only")
        Else
            MsgBox("Save Error: " & Err.Description)
        End If
    End Sub

    Private Sub mnuSynHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSynHelp.Click, HelpToolStripButton.Click
        SS_Open_Help("doc_SYN.html", SYN_Help_PathName)
    End Sub

    Private Sub mnuPartData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPartData.Click
        Call Show_PartData()
    End Sub

    Private Sub mnuMetastability_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMetastability.Click
        Call Show_Metastable_Help()
    End Sub

    Private Sub mnuWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWeb.Click
        Open_Web_Home()
    End Sub

    Private Sub mnuUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdates.Click, lblNewVersion.LinkClicked
        Open_Web_Download()
    End Sub

    Private Sub mnuSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSupport.Click
        Call Tech_support("SYN")
    End Sub

    Private Sub mnuOverview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOverview.Click
        Call Show_Overview()
    End Sub

    Private Sub mnuCredits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCredits.Click
        Call Credits_SS()
    End Sub

    Private Sub mnuAboutSS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAboutSS.Click
        Call About_SS()
    End Sub

    ''' <summary>
    ''' Format-only viewing disables the hardware/software, netlist and circuit options while it is
    ''' checked. The value is stored as "True" or "False" and read back in Load with CBool.
    ''' </summary>
    Private Sub cbFormatOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFormatOnly.CheckedChanged
        View_Input_Signals = cbFormatOnly.Checked
        Str_Config(52) = CStr(View_Input_Signals)
        optHW.Enabled = Not cbFormatOnly.Checked
        optSW.Enabled = Not cbFormatOnly.Checked
        cbNetlist.Enabled = Not cbFormatOnly.Checked
        cbLogicCircuit.Enabled = Not cbFormatOnly.Checked

        Call Result_Redraw()
    End Sub

    Private Sub cbBooleanEqn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbBooleanEqn.CheckedChanged
        Boolean_Equation_Display = cbBooleanEqn.Checked
        Str_Config(56) = CStr(cbBooleanEqn.Checked)
        Call Result_Redraw()
    End Sub

    Private Sub cbFormatC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFormatC.CheckedChanged
        Boolean_FormatC = cbFormatC.Checked
        Str_Config(57) = CStr(cbFormatC.Checked)
        Call Result_Redraw()
    End Sub

    Private Sub cbNetlist_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNetlist.CheckedChanged
        Netlist_Display = cbNetlist.Checked
        Str_Config(60) = CStr(Netlist_Display)
        Call Result_Redraw()
    End Sub

    Private Sub cbLogicCircuit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLogicCircuit.CheckedChanged
        Logic_Circuit_Display = cbLogicCircuit.Checked
        Str_Config(58) = CStr(cbLogicCircuit.Checked)
        Call Result_Redraw()
    End Sub

    Private Sub cbExpandHex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbExpandHex.CheckedChanged
        Expand_Hex = cbExpandHex.Checked
        Str_Config(43) = CStr(cbExpandHex.Checked)
        Call Result_Redraw()
    End Sub

    ''' <summary>
    ''' When the radio pair changes, both handlers fire, but only the one becoming checked passes
    ''' its If, so the rerun happens once.
    ''' </summary>
    Private Sub optHW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHW.CheckedChanged
        If optHW.Checked Then
            HW_Mode = True
            HW_SW_ReRun()
        End If
    End Sub

    Private Sub optSW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSW.CheckedChanged
        If optSW.Checked Then
            HW_Mode = False
            HW_SW_ReRun()
        End If
    End Sub

    ''' <summary>
    ''' Stores the mode, then updates the results. The display is only redrawn when both software
    ''' glitch flags are set; otherwise synthesis is rerun through cmdDoIt_Click.
    ''' </summary>
    Private Sub HW_SW_ReRun()
        Str_Config(59) = CStr(HW_Mode)
        If spec.Glitches_allowed_SW And spec.OUT_Glitch_allowed_SW Then
            Call Result_Redraw()
        Else
            ' The rerun happens only when results are already showing, so switching modes on an
            ' empty results pane starts nothing.
            If txtResult.Text <> "" Then Call cmdDoIt_Click(Me, Nothing)
        End If
    End Sub

End Class
