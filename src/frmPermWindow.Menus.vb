Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Drawing.Printing
Imports System.Text

Partial Friend Class frmPermWindow
    Inherits System.Windows.Forms.Form

#Region "Menu_View_Options"
    '*********** Menu "Edit" (options) *********************************
    Private Sub mnuZoomNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomNormal.Click
        ' Setting the zoom to 2 and then to 1 makes the reset a real change of value, so the box
        ' goes back to 100% whatever its stored factor was.
        txtResult.ZoomFactor = 2
        txtResult.ZoomFactor = 1
        ' The text size is half the session font size, so 20 gives 10 point Courier New;
        ' fontSizeMem keeps the size for other code in the class.
        fontSizeMem = Font_Size_SessionFixed / 2 ' ZoomFactor not working for xp
        Dim newFont As New System.Drawing.Font("Courier New", fontSizeMem, FontStyle.Regular)
        txtResult.Font = newFont
    End Sub
#End Region


    ''' <summary>
    ''' Window geometry comes from config slots 155 to 158, which frmPermWindow_FormClosing writes
    ''' back when the window closes in its normal state.
    ''' </summary>
    Private Sub frmPermWindow_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Left = CInt(Str_Config(155))
        Me.Top = CInt(Str_Config(156))
        Me.Width = CInt(Str_Config(157))
        Me.Height = CInt(Str_Config(158))
        Me.TopMost = True

        ' The snapshot array gets the same upper bound as Str_Config before
        ' Update__Spec_Text_after_Load_or_Save is first called.
        ReDim Spec_Text_after_Load_or_Save(UBound(Str_Config))

        Call mnuZoomNormal_Click(Me, Nothing)

        txtResult.Text = ""
        txtResultText_is_not_Empty = False

        Call Clear_PERM_Options()

        ' Str_Config(76) holds the last spec file name. If another process has that file open, the
        ' name is cleared so the default example below is used instead.
        If File_Exists(Str_Config(76), False) Then
            If File_Is_Open(Str_Config(76)) Then
                Print_File_Open_Error(Str_Config(76), False)
                Str_Config(76) = ""
                Rqmts_Spec_File_Name = ""
            Else
                ' enable_query is False here because nothing can be unsaved yet at startup.
                Call load_file(Str_Config(76), False)
                Rqmts_Spec_File_Name = Str_Config(76) 'keep track of the original file name
            End If
        End If

        ' This runs when no spec file was loaded, including the case above where slot 76 was just
        ' cleared. It builds the same default example as mnuNew_Click.
        If Not File_Exists(Str_Config(76), True) Or File_Is_Open(Str_Config(76)) Then

            Example_Description = "comments..." & vbLf
            txtPermBase.Text = "2" : txtPermBase_saved = txtPermBase.Text
            txtPermWidth.Text = "4"

            ' Checking and then unchecking makes CheckedChanged fire at least once, even when the
            ' box is already clear, so its handler runs and leaves the option off.
            cbCalculateOnly.Checked = True : cbCalculateOnly.Checked = False
            cbStart_0.Checked = True

            rb10MB.Checked = True

            Call Update__Spec_Text_after_Load_or_Save()
            ' Save stays disabled until the spec differs from the snapshot just taken.
            Me.SaveToolStripButton.Enabled = False : Me.mnuSave.Enabled = False
            txtResult.Text = Example_Description & vbLf & "Click " & Chr(34) & "Go" & Chr(34) & " to run this example"

            ' Output save and print stay off while the result box holds only the prompt text.
            Me.mnuSaveOutput.Enabled = False : Me.mnuPrintOutput.Enabled = False
            Me.SaveToolStripButton2.Enabled = False : Me.PrintPreviewToolStripButton2.Enabled = False : Me.PrintToolStripButton2.Enabled = False

            Rqmts_Spec_File_Name = "" : DoIt_Clicked = False
            txtResult.Focus()
        End If

        Dim init_start_dir As String
        ' Dir returns an empty string when the Examples folder is missing, so the dialogs then
        ' start in App_root. If a spec was loaded, they start in that spec's folder.
        If Dir(App_root & "\Examples\Permutation", FileAttribute.Directory) <> "" Then
            If Rqmts_Spec_File_Name = "" Then
                init_start_dir = App_root & "\Examples\Permutation"
            Else
                init_start_dir = System.IO.Path.GetDirectoryName(Rqmts_Spec_File_Name)
            End If
        Else
            init_start_dir = App_root
        End If
        CommonDialog1Open.InitialDirectory = init_start_dir
        CommonDialog1Save.InitialDirectory = init_start_dir

        mnuAboutSS.Text = mnuAboutSS.Text & "  v5.5.5"

        'setup printer page setup - 1/2 inch margins
        Dim i_margin As New Margins(50, 50, 50, 50) ' 100 = 1 inch margin
        PrintDocument1.DefaultPageSettings.Margins = i_margin

        ' fill the combo box
        Dim str_ComboItems() As String = New String() {"Boolean Minimizer", "Logic Designer - Draw", "Logic Designer - Auto", "Logic Simulator", "Random Generator"}
        ' These names are put into ComboBox1 at load time.
        ComboBox1.Items.AddRange(CType(str_ComboItems, Object()))

        ' lblNewVersion is shown only when New_Version_Available is set. Clicking it runs the same
        ' handler as the Updates menu.
        lblNewVersion.Visible = New_Version_Available

        Timer1.Enabled = True
        ' form_loaded is set last, so handlers that test it, such as mnuEdit_DropDownClosed, do
        ' nothing until Load has finished.
        form_loaded = True

    End Sub

#Region "Menu File"
    '*********** Form is closing, save __ config *********************************
    Private Sub frmPermWindow_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim Cancel As Boolean

        ' Geometry is saved only in the normal state, so a minimized or maximized size never
        ' becomes the next start size.
        If Not (Me.WindowState = System.Windows.Forms.FormWindowState.Minimized) And Not (Me.WindowState = System.Windows.Forms.FormWindowState.Maximized) Then
            ' save form position and size
            Str_Config(155) = CStr(Me.Left) : Str_Config(156) = CStr(Me.Top) : Str_Config(157) = CStr(Me.Width) : Str_Config(158) = CStr(Me.Height)
        End If

        Cancel = False

        If Not pm_DoIt_in_process Then
            ' Save_Changes_Query returns True when the user cancels. Config is written only when
            ' the close goes ahead.
            Cancel = Save_Changes_Query()
            If Not Cancel Then
                Call SubMain.Save_Config()
            End If
        Else
            ' While a run is in progress the close is refused and pm_Fall_thru_and_Terminate is
            ' set instead; nothing in this method closes the form later.
            Cancel = True
            pm_Fall_thru_and_Terminate = True
        End If

        eventArgs.Cancel = Cancel

    End Sub

    ''' <summary>
    ''' The map file is not read here. Only its path goes into Str_Config(71), which save_perm_file
    ''' writes as spec line Example_Descript_lines_Max + 17.
    ''' </summary>
    Private Sub mnuLoadMapFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoadMapFile.Click
        On Error GoTo Select_Error

        CommonDialog1Open.Filter = "All Files (*.*)|*.*"
        If Dir(App_root & "\MapFile", FileAttribute.Directory) <> "" Then
            CommonDialog1Open.InitialDirectory = App_root & "\MapFile"
        Else
            CommonDialog1Open.InitialDirectory = App_root
        End If
        If CommonDialog1Open.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' A file that fails the ASCII check leaves MapFile_Path and Str_Config(71) unchanged.
        If File_is_ASCII(CommonDialog1Open.FileName) Then
            MapFile_Path = CommonDialog1Open.FileName
            Str_Config(71) = MapFile_Path
        Else
            MsgBox("File must be standard ASCII text format")
        End If

        Exit Sub
Select_Error:
        MsgBox("Select Error: " & Err.Description)

    End Sub

    Private Sub mnuLoadNumberFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoadNumberFile.Click
        Dim read_error As Boolean
        Dim temp_path As String

        CommonDialog1Open.Filter = "All Files (*.*)|*.*"
        If Dir(App_root & "\NumberFile", FileAttribute.Directory) <> "" Then
            CommonDialog1Open.InitialDirectory = App_root & "\NumberFile"
        Else
            CommonDialog1Open.InitialDirectory = App_root
        End If
        If CommonDialog1Open.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        temp_path = CommonDialog1Open.FileName

        If File_is_ASCII(temp_path) Then
            ' Read_NumberFile counts the file's integer lines. When the number-file option is on,
            ' that count becomes the base; a file with 6 numbers gives base 6.
            Call Read_NumberFile(temp_path, read_error)

            If PERM_Option_NumberFile And Not read_error Then
                txtPermBase.Text = CStr(NumberFile_Line_count)
            End If

        Else
            MsgBox("File must be standard ASCII text format")
        End If

    End Sub

    ''' <summary>
    ''' ReadFile puts the file's lines into v from index 1 and returns the count in j. Non-blank
    ''' lines are counted; a non-numeric line stops with read_error set. For the lines "5", "", "-3"
    ''' the count is 2.
    ''' </summary>
    Private Sub Read_NumberFile(ByRef file_path As String, ByRef read_error As Boolean)
        Dim i, j As Integer
        Dim v() As String

        ' The result box is cleared first, so any earlier output is gone even when the read fails.
        txtResult.Text = ""

        On Error GoTo read_number_error

        NumberFile_Line_count = 0
        ' The line buffer has the same upper bound as PERM_Map_Array.
        j = 0 : ReDim v(UBound(PERM_Map_Array))

        If Not File_Exists(file_path, False) Then Exit Sub

        Call ReadFile(file_path, j, v)

        For i = 1 To j
            If Trim(v(i)) <> "" Then
                If Not IsNumeric(v(i)) Then
                    MsgBox("Line " & CStr(i) & " Error.  All lines in the Number File must be Integer Numbers")
                    read_error = True
                    Exit Sub
                Else
                    ' A value outside Int32 makes CInt raise an error, which lands in
                    ' read_number_error with i still naming the failing line.
                    If Not (CInt(v(i)) < System.Int32.MinValue Or CInt(v(i)) > System.Int32.MaxValue) Then
                        NumberFile_Line_count += 1
                    End If
                End If
            End If
        Next i

        If NumberFile_Line_count = 0 Then
            MsgBox("The Number File must have at least one non-blank line")
            read_error = True
            Exit Sub
        End If

        ' The path is stored in NumberFile_Path and config slot 72 only after a successful count,
        ' and save_perm_file writes it as the last spec field.
        NumberFile_Path = file_path : Str_Config(72) = NumberFile_Path

        Exit Sub

read_number_error:
        MsgBox("Error at line " & CStr(i) & " : All numbers must be in the range of " & CStr(System.Int32.MinValue) & " thru " & CStr(System.Int32.MaxValue))
        read_error = True

    End Sub

    Private Sub mnuComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuComments.Click
        frmPermComments.ShowDialog()
    End Sub

    Private Sub mnuEdit_DropDownOpened(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEdit.DropDownOpened
        ' Copy is enabled only when the user has selected text when the menu opens.
        mnuCopy.Enabled = (txtResult.SelectionLength > 0)
    End Sub
    Private Sub mnuEdit_DropDownClosed(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEdit.DropDownClosed
        If Not form_loaded Then Exit Sub
        ' Selecting the selection's own start and length again reapplies it after the menu
        ' closes.
        txtResult.Select(txtResult.SelectionStart, Len(txtResult.SelectedText))
    End Sub
    Private Sub mnuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopy.Click, CopyToolStripButton.Click
        Dim copy_string As String = ""
        If txtResult.SelectionLength > 0 Then copy_string = CStr(txtResult.SelectedText) 'Text only copy, empty when no selection
        ' With no selection an empty string goes to the clipboard.
        Call Set_Clipboard(copy_string)
    End Sub
    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        txtResult.SelectionStart = 0 : txtResult.SelectionLength = Len(txtResult.Text)
    End Sub

    Private Sub mnuExamples_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExamples.Click
        ' A new dialog is used each time, starting in the Examples folder when it exists.
        ' menu_OpenFile does the loading.
        Dim openDialog As New OpenFileDialog
        If Dir(App_root & "\Examples\Permutation", FileAttribute.Directory) <> "" Then
            openDialog.InitialDirectory = CStr(App_root & "\Examples\Permutation")
        Else
            openDialog.InitialDirectory = CStr(App_root)
        End If
        Call menu_OpenFile(openDialog)
    End Sub

    Private Sub mnuNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNew.Click, NewToolStripButton.Click

        ' If the user cancels the unsaved-changes prompt, the current spec is kept.
        If Save_Changes_Query() Then Exit Sub

        Call Clear_PERM_Options()

        ' These defaults match the no-file branch of frmPermWindow_Load: base 2, width 4,
        ' numbering from 0 and the 10 MB output size.
        Example_Description = "comments..." & vbLf
        txtPermBase.Text = "2" : txtPermBase_saved = txtPermBase.Text
        txtPermWidth.Text = "4"

        cbCalculateOnly.Checked = True : cbCalculateOnly.Checked = False
        cbStart_0.Checked = True

        rb10MB.Checked = True

        Call Update__Spec_Text_after_Load_or_Save()
        Me.SaveToolStripButton.Enabled = False : Me.mnuSave.Enabled = False
        txtResult.SelectionLength = 0
        txtResult.Text = Example_Description & vbLf & "Click " & Chr(34) & "Go" & Chr(34) & " to run this example"

        Me.mnuSaveOutput.Enabled = False : Me.mnuPrintOutput.Enabled = False
        Me.SaveToolStripButton2.Enabled = False : Me.PrintPreviewToolStripButton2.Enabled = False : Me.PrintToolStripButton2.Enabled = False

        Rqmts_Spec_File_Name = "" : DoIt_Clicked = False
        txtResult.Focus()

    End Sub

    Private Sub menu_OpenFile(ByRef openDialog As OpenFileDialog)
        On Error GoTo Select_Error

        openDialog.Filter = "All Files (*.*)|*.*"
        If openDialog.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        If File_is_ASCII(openDialog.FileName) Then
            openDialog.InitialDirectory = System.IO.Path.GetDirectoryName(openDialog.FileName) 'needed for save to .. other locations than the current folder.
            ' load_file is called with the query on, so unsaved edits are offered for saving
            ' before they are replaced.
            Call load_file(openDialog.FileName, True)
        Else
            MsgBox("File must be standard ASCII text format")
        End If

        Exit Sub
Select_Error:
        MsgBox("menu_OpenFile Error: " & Err.Description)

    End Sub

    Private Sub load_file(ByVal file_name As String, Optional ByVal enable_query As Boolean = True)
        Dim i, j, m, xi As Integer, temp_data As String, Cancel As Boolean
        Dim xa() As String
        Dim read_error As Boolean

        ' A file held open by another process is refused before any state changes.
        If File_Is_Open(file_name) Then Print_File_Open_Error(file_name, True) : Exit Sub

        If enable_query Then
            Cancel = Save_Changes_Query()
        Else
            Cancel = False
        End If

        If Not Cancel Then
            ' Slots 1 to 50 are blanked first, so fields missing from a short file read as empty
            ' strings, which turns the flags off.
            j = 0 : ReDim xa(50)
            For i = 1 To UBound(xa)
                xa(i) = ""
            Next i

            Call ReadFile(file_name, j, xa)

            ' The file goes into the recent list once it has been read, before its fields are
            ' checked.
            Call Add_Recent_Doc(file_name, Recent_Doc_Start)

            xi = 0
            ' The description keeps lines up to the last non-blank one within
            ' Example_Descript_lines_Max, so trailing blank lines are dropped and every kept line
            ' ends in vbLf.
            For i = 1 To Perm_Globals.Example_Descript_lines_Max
                If Trim(xa(i)) <> "" Then xi = i
            Next i

            Perm_Globals.Example_Description = ""
            For i = 1 To xi
                Perm_Globals.Example_Description = Example_Description & xa(i) & vbLf
            Next i

            ' Field positions are counted from the end of the description block, with m = Max -
            ' 10. If Max were 14, m would be 4, the base would be at xa(15) and the number-file
            ' flag at xa(23), matching the order save_perm_file writes.
            m = Example_Descript_lines_Max + 4 - 14

            ' The number-file flag is set before the field loop because the loop skips the stored
            ' base when the flag is on.
            cbNumberFile.Checked = (xa(m + 1 + 18) = "True")

            If File_Exists(xa(m + 1 + 27), False) Then
                NumberFile_Path = xa(m + 1 + 27) : Str_Config(72) = NumberFile_Path
                ' A readable number file replaces the base with its line count. A missing one
                ' clears the path in both the variable and slot 72.
                Call Read_NumberFile(NumberFile_Path, read_error)
                If cbNumberFile.Checked And Not read_error Then txtPermBase.Text = CStr(NumberFile_Line_count)
            Else
                NumberFile_Path = "" : Str_Config(72) = ""
            End If

            ' Slots m+11 to m+14 hold base, width, group count and sum limit. A value that is not
            ' numeric or out of range, such as base 1000 or width 0, leaves that box as it was. An
            ' empty group count or sum limit clears its box.
            For i = m + 11 To m + 14
                temp_data = xa(i)

                If i = (m + 11) And IsNumeric(temp_data) And Not cbNumberFile.Checked Then
                    If CDbl(temp_data) >= 1 And CDbl(temp_data) <= 999 Then
                        txtPermBase.Text = temp_data : txtPermBase_saved = temp_data
                    End If
                ElseIf i = m + 12 And IsNumeric(temp_data) Then
                    If CDbl(temp_data) >= 1 And CDbl(temp_data) <= 99 Then
                        txtPermWidth.Text = temp_data
                    End If
                ElseIf i = m + 13 Then
                    If temp_data = "" Then
                        txtGroups.Text = ""
                    ElseIf IsNumeric(temp_data) Then
                        If CLng(temp_data) >= 1 Then
                            txtGroups.Text = temp_data
                        End If
                    End If
                ElseIf i = m + 14 Then
                    If temp_data = "" Then
                        txtSumLimit.Text = ""
                    ElseIf IsNumeric(temp_data) Then
                        If Not (CLng(temp_data) < System.Int32.MinValue Or CLng(temp_data) > System.Int32.MaxValue) Then
                            txtSumLimit.Text = temp_data
                        End If
                    End If
                End If
            Next i

            ' After this step the offsets below count from Max - 9. Calculate-only, for example,
            ' is read from slot Max + 5.
            m = m + 1

            If File_Exists(xa(m + 26), False) Then
                MapFile_Path = xa(m + 26) : Str_Config(71) = MapFile_Path
            Else
                MapFile_Path = "" : Str_Config(71) = ""
            End If

            cbCalculateOnly.Checked = (xa(m + 14) = "True")
            cbMapNames.Checked = (xa(m + 15) = "True")
            cbStart_0.Checked = (xa(m + 16) = "True")
            cbStart_1.Checked = (xa(m + 17) = "True")

            ' One slot holds the sort mode as 1 to 4. Any other value, including an empty one,
            ' clears all four sort boxes.
            cbSort.Checked = (xa(m + 19) = "1")
            cbSortGroups.Checked = (xa(m + 19) = "2")
            cbRevSort.Checked = (xa(m + 19) = "3")
            cbRevSortGroups.Checked = (xa(m + 19) = "4")

            txtCustomMB.Text = xa(m + 20)

            cbUnique.Checked = (xa(m + 21) = "True")
            cbSum.Checked = (xa(m + 22) = "True")
            cbSpace.Checked = (xa(m + 23) = "True")
            cbAlign.Checked = (xa(m + 24) = "True")

            ' The output size is stored as a code from 0 to 3, one for each radio button. Code 0
            ' selects 10 MB.
            rb10MB.Checked = (xa(m + 25) = "0")
            rb50MB.Checked = (xa(m + 25) = "1")
            rb250MB.Checked = (xa(m + 25) = "2")
            rbCustomMB.Checked = (xa(m + 25) = "3")

            ' The loaded name becomes the Save target and is kept in slot 76, so the next startup
            ' reloads it.
            Rqmts_Spec_File_Name = file_name : Str_Config(76) = Rqmts_Spec_File_Name 'keep track of the original file name
            Call Update__Spec_Text_after_Load_or_Save()
            Me.SaveToolStripButton.Enabled = False : Me.mnuSave.Enabled = False
            txtResult.SelectionLength = 0
            txtResult.Text = Example_Description & vbLf & "Click " & Chr(34) & "Go" & Chr(34) & " to run this example"
            ' Unlike New, a loaded spec turns output save and print on straight away.
            Me.mnuSaveOutput.Enabled = True : Me.mnuPrintOutput.Enabled = True
            Me.SaveToolStripButton2.Enabled = True : Me.PrintPreviewToolStripButton2.Enabled = True : Me.PrintToolStripButton2.Enabled = True

            DoIt_Clicked = False
            txtResult.Focus()

        End If
    End Sub

    Private Sub save_perm_file(ByVal file_name As String)
        Dim i, xi, j As Integer, xa() As String, xa2() As String, ln As Integer

        ' The array always has 100 slots and slots 1 to 100 are written, so every spec file has
        ' 100 lines, blank after the last field. Slot 0 is never written.
        i = 1 : ReDim xa(100)
        For i = 0 To UBound(xa)
            xa(i) = ""
        Next i

        xa2 = Split(Example_Description, vbLf)
        xi = Example_Descript_lines_Max
        ' The description is split on vbLf and capped at Example_Descript_lines_Max lines. "a" &
        ' vbLf & "b" & vbLf splits into three pieces, the last one empty, so xi = 3.
        If UBound(xa2) < Example_Descript_lines_Max - 1 Then xi = UBound(xa2) + 1
        For i = 1 To xi
            xa(i) = xa2(i - 1)
        Next i

        ' Fields come from Str_Config, not from the controls, in the order load_file reads them:
        ' base, width, group count, sum limit, then the flags, sort code, custom size, output size
        ' code, map file and number file.
        j = Example_Descript_lines_Max + 1 : xa(j) = Str_Config(16) : j += 1 : xa(j) = Str_Config(17) : j += 1
        xa(j) = Str_Config(78) : j += 1 : xa(j) = Str_Config(79) : j += 1
        xa(j) = Str_Config(15) : j += 1 : xa(j) = Str_Config(19) : j += 1
        xa(j) = Str_Config(18) : j += 1 : xa(j) = Str_Config(73) : j += 1
        xa(j) = Str_Config(74) : j += 1 : xa(j) = Str_Config(12) : j += 1 : xa(j) = Str_Config(77) : j += 1
        xa(j) = Str_Config(14) : j += 1 : xa(j) = Str_Config(75) : j += 1
        xa(j) = Str_Config(21) : j += 1 : xa(j) = Str_Config(20) : j += 1
        xa(j) = Str_Config(80) : j += 1 ' PERM option - changeNumbers
        xa(j) = Str_Config(71) : j += 1 : xa(j) = Str_Config(72) : j += 1

        ' OpenMode.Output overwrites an existing file. FreeFile supplies an unused file number,
        ' which FileClose releases.
        ln = FreeFile() : FileOpen(ln, file_name, OpenMode.Output)
        Try
            For i = 1 To UBound(xa)
                PrintLine(ln, xa(i))
            Next i
        Finally
            FileClose(ln)  'End of save file
        End Try

    End Sub

    Private Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSave.Click, SaveToolStripButton.Click 'Save
        On Error GoTo Save_Error

        ' A known file name is overwritten in place. Otherwise the Save As path asks for a name.
        If Rqmts_Spec_File_Name <> "" Then  'there is a previously save file name to write the output to
            Call save_perm_file(Rqmts_Spec_File_Name)

            Call Update__Spec_Text_after_Load_or_Save()
            Me.SaveToolStripButton.Enabled = False : Me.mnuSave.Enabled = False
            Exit Sub
        Else
            Call mnuSaveInput_Click(mnuSaveInput, New System.EventArgs())

            Exit Sub
        End If

Save_Error:

        ' Read-only files get their own message; other errors show the runtime description.
        If System.IO.File.Exists(Rqmts_Spec_File_Name) AndAlso (GetAttr(Rqmts_Spec_File_Name) And FileAttribute.ReadOnly) = FileAttribute.ReadOnly Then
            MsgBox("File is Read-Only")
        Else
            MsgBox("Save Error: " & Err.Description)
        End If
    End Sub

    Private Sub mnuSaveInput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveInput.Click
        On Error GoTo Save_Error

        CommonDialog1Save.Filter = "Plain Text (*.txt)|*.txt"
        If CommonDialog1Save.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' .txt is appended only when the name contains a dot and does not end in .txt, ignoring
        ' case. "run.v1" becomes "run.v1.txt", while "report.TXT" stays as it is.
        If InStr(CommonDialog1Save.FileName, ".") >= 1 And LCase(Microsoft.VisualBasic.Right(CommonDialog1Save.FileName, 4)) <> ".txt" Then
            CommonDialog1Save.FileName = CommonDialog1Save.FileName & ".txt"
        End If

        Call save_perm_file(CommonDialog1Save.FileName)

        ' After a successful Save As, the new name becomes the target for later plain saves and
        ' for the next startup.
        Rqmts_Spec_File_Name = CommonDialog1Save.FileName : Str_Config(76) = Rqmts_Spec_File_Name
        Call Update__Spec_Text_after_Load_or_Save()
        Me.SaveToolStripButton.Enabled = False : Me.mnuSave.Enabled = False

        ' The new file is added to the recent list only after the save succeeds.
        Call Add_Recent_Doc(Rqmts_Spec_File_Name, Recent_Doc_Start)

        Exit Sub

Save_Error:

        If System.IO.File.Exists(CommonDialog1Save.FileName) AndAlso (GetAttr(CommonDialog1Save.FileName) And FileAttribute.ReadOnly) = FileAttribute.ReadOnly Then
            MsgBox("File is Read-Only")
        Else
            MsgBox("Save Error: " & Err.Description)
        End If
    End Sub

    Private Sub mnuSaveOutput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveOutput.Click, SaveToolStripButton2.Click 'SAVE OUTPUT

        On Error GoTo Save_Error

        CommonDialog1Save.Filter = "Plain Text (*.txt)|*.txt"
        If CommonDialog1Save.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        If InStr(CommonDialog1Save.FileName, ".") >= 1 And LCase(Microsoft.VisualBasic.Right(CommonDialog1Save.FileName, 4)) <> ".txt" Then
            CommonDialog1Save.FileName = CommonDialog1Save.FileName & ".txt"
        End If

        ' The result is written as plain text, so formatting is dropped, and the spec file name is
        ' not changed.
        txtResult.SaveFile(CommonDialog1Save.FileName, RichTextBoxStreamType.PlainText)

        Exit Sub

Save_Error:

        If System.IO.File.Exists(CommonDialog1Save.FileName) AndAlso (GetAttr(CommonDialog1Save.FileName) And FileAttribute.ReadOnly) = FileAttribute.ReadOnly Then
            MsgBox("File is Read-Only")
        Else
            MsgBox("Save Error: " & Err.Description)
        End If

    End Sub
#End Region

#Region "Menu Help"
    Private Sub mnuPermHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPermHelp.Click, HelpToolStripButton.Click

        ' Help opens the page doc_PERM.html through SS_Open_Help, using PERM_Help_PathName.
        Call SS_Open_Help("doc_PERM.html", PERM_Help_PathName)

    End Sub

    Private Sub mnuWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWeb.Click
        Call Open_Web_Home()
    End Sub

    Private Sub mnuUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdates.Click, lblNewVersion.LinkClicked
        Call Open_Web_Download()
    End Sub

    Private Sub mnuSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSupport.Click
        ' The "PERM" argument tells Tech_support which tool the request comes from.
        Call Tech_support("PERM")
    End Sub

    Private Sub mnuOverview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOverview.Click
        Call Show_Overview()
    End Sub

    Private Sub mnuCredits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCredits.Click
        Call Credits_SS() ' project credits
    End Sub

    Private Sub mnuAboutSS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAboutSS.Click
        Call About_SS() 'SS version
    End Sub
#End Region
End Class
