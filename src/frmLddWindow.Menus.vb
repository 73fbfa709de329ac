Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmLddWindow
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only after form_loaded is set, so the selection is reassigned to itself only once
    ''' the form is fully loaded and never during form construction.
    ''' </summary>
    Private Sub mnuEdit_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.DropDownClosed
        If form_loaded Then txtEquation.Select(txtEquation.SelectionStart, Len(txtEquation.SelectedText))
    End Sub
	''' <summary>
	''' Serves both the menu item and the toolbar button. With no selection the clipboard is handed
	''' an empty string rather than the whole text.
	''' </summary>
	Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click, CopyToolStripButton.Click
		Dim clipboard_string As String = ""
		
		If txtEquation.SelectionLength > 0 Then clipboard_string = txtEquation.SelectedText
		Set_Clipboard(clipboard_string)
		
	End Sub
    ''' <summary>
    ''' Selects from position 0 for the full text length, so a later copy takes the whole
    ''' specification.
    ''' </summary>
    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
		
		txtEquation.SelectionStart = 0
		txtEquation.SelectionLength = Len(txtEquation.Text)
		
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
    ''' ExPath names a subfolder under Examples\LDD-SIM, for example "MSI" gives
    ''' App_root\Examples\LDD-SIM\MSI. A fresh dialog is built on each call, so the folder chosen
    ''' here is not remembered by the main Open dialog.
    ''' </summary>
    Private Sub OpenExamples(ByVal ExPath As String)
        Dim openFileDialog1 As New OpenFileDialog
        Dim User_Examples As String
        ' Dir with the Directory attribute returns a non-empty name when the path exists.
        ' Otherwise the dialog starts at App_root instead of a missing folder.
        If Dir(App_root & "\Examples\LDD-SIM\" & ExPath, Microsoft.VisualBasic.FileAttribute.Directory) <> "" Then
            User_Examples = App_root & "\Examples\LDD-SIM\" & ExPath
        Else : User_Examples = App_root
        End If
        openFileDialog1.InitialDirectory = User_Examples
        menu_OpenFile(openFileDialog1)
    End Sub
	''' <summary>
	''' Handles both the menu item and the toolbar button. It replaces the current spec with a
	''' minimal template holding every section (comments, OPTIONS, PARTS, NETLIST, IN_OUT_SIGNALS,
	''' END_OF_SPEC), so the scan and draw steps always have well-formed input.
	''' </summary>
	Private Sub mnuNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNew.Click, NewToolStripButton.Click
		' A True result from the save-changes prompt cancels the New command and leaves the
		' current spec untouched.
		If Save_Changes_Query() = True Then
			Exit Sub
		End If
		
		spec.Initialize(apptool.LDD)
		spec.in_str = "' design comments" & vbCrLf & "OPTIONS" & vbCrLf & "PARTS  inv conn_output" & vbCrLf & "NETLIST   1 2" & vbCrLf & "IN_OUT_SIGNALS" & vbCrLf & "input_1  0101;" & vbCrLf & "compare  1010;" & vbCrLf & "END_OF_SPEC"
		' An empty file name also sends a later Save through Save As.
		Rqmts_Spec_File_Name = "" 'Filename & Location set this way so that Title bar is skipped
		
		Text = " LDD" 'Title bar has no file name
        frmLDDSimWindow.lblDecimal.Text = "Signal name & state/value" 'Set proper mode indicator
		Initialize_UndoRedo()
		
		' The spec text must be in place before it is scanned, and scanned before the circuit is
		' drawn.
		Scan_spec_Section_Data()
		Draw_Circuit(False, True)
		' The baseline is taken last, from the template itself, so a later unsaved-changes check
		' compares against exactly what was loaded.
		Spec_Text_after_Load_or_Save = spec.in_str
		
	End Sub
	
    Private Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click, OpenToolStripButton.Click
        menu_OpenFile(CommonDialog1Open)
	End Sub
	
	''' <summary>
	''' The dialog is passed ByRef so the folder of a successfully opened file is written back into
	''' its InitialDirectory. For the shared CommonDialog1Open this makes the next Open start in
	''' that same folder.
	''' </summary>
	Private Sub menu_OpenFile(ByRef openDialog As OpenFileDialog)
		On Error GoTo Open_Err
		'Use Common dialog control to specify file to be opened by LDD.  Get file name
		
		openDialog.Filter = "All Files (*.*)|*.*"
        Dim button As Integer
        button = openDialog.ShowDialog()
		
		' ShowDialog returns a DialogResult, and its Cancel member has the same integer value as
		' MsgBoxResult.Cancel, so the comparison detects a cancelled dialog.
		If button = MsgBoxResult.Cancel Then Exit Sub
		
		'Load the file and deal with similar file suffixes
		
		If StrComp(LCase(System.IO.Path.GetExtension(openDialog.FileName)), ".html", CompareMethod.Text) = 0 Then
			Shell_Open(openDialog.FileName)
			Exit Sub
		End If
		
		' Only files that pass the ASCII check reach load_file. Anything else produces a message
		' and leaves the current spec in place.
		If File_is_ASCII((openDialog.FileName)) Then
			openDialog.InitialDirectory = System.IO.Path.GetDirectoryName(openDialog.FileName)
			load_file(openDialog.FileName)
		Else
			MsgBox("File must be standard ASCII text format")
		End If
		Exit Sub
		
Open_Err: 
		MsgBox("menu_OpenFile Error: " & Err.Description)
	End Sub
	
	''' <summary>
	''' Reads a spec file, normalizes older syntax line by line, and makes the result the current
	''' spec. It then updates the caption, the config entry, the recent-document list, the undo
	''' history and the zoom, and finally scans and redraws.
	''' </summary>
	Private Sub load_file(ByVal file_name As String)
		Dim j As Integer
		Dim ln_cnt As Integer
		Dim filestring As String
		
		Dim Line_Temp As String
        Dim buf As BufferRecord_h.BufferRecord

        buf = New BufferRecord_h.BufferRecord
        buf.Construct_StringBuilders(apptool.LDD) '

		On Error GoTo Load_Err

		' The already-open check runs before the save-changes prompt, so a locked file never
		' discards or prompts about the current work.
		If File_Is_Open(file_name) Then
			Print_File_Open_Error(file_name, True)
			Exit Sub
		End If
		
		If Save_Changes_Query() = True Then
			Exit Sub
		End If
		
		' Lines are read into a 1-based array; ReadFile sets ln_cnt to the number of lines it
		' stored, and the loop below uses indices 1 to ln_cnt.
		Dim file_lines() As String
		ReDim file_lines(1001)
		ln_cnt = 0
		ReadFile(file_name, ln_cnt, file_lines)

		filestring = "" 'Clear the old filestring
		For j = 1 To ln_cnt
			' Each line is rewritten in this order. "PARTS - inv" becomes "PARTS inv", tabs become
			' spaces, and ":clk " or ":data " become a single space, matched in any case. So
			' "d:CLK x" becomes "d x".
			Line_Temp = Replace(file_lines(j), "PARTS - ", "PARTS ") 'Converts Original Format (<10 parts)
			Line_Temp = Replace(Line_Temp, "NETLIST - ", "NETLIST ")
			Line_Temp = Replace(Line_Temp, vbTab, " ") 'cluean up tabs
			Line_Temp = Replace(Line_Temp, ":clk ", " ", , , CompareMethod.Text)
			Line_Temp = Replace(Line_Temp, ":data ", " ", , , CompareMethod.Text)
			' Every line, including the last, gets a trailing CRLF.
			filestring = filestring & Line_Temp & vbCrLf
		Next 
		
		spec.Initialize(apptool.LDD)
		spec.in_str = filestring 'Load the file into the spec String
		Rqmts_Spec_File_Name = file_name
		
        ' The caption and config entry are set only after the new text is in spec, so a load that
        ' fails earlier leaves them unchanged.
        Update_Form_Caption((Me), Rqmts_Spec_File_Name, "LDD")
		Str_Config(93) = Rqmts_Spec_File_Name
		
		Add_Recent_Doc(Rqmts_Spec_File_Name, Recent_Doc_Start)
		Initialize_UndoRedo()
		
		' The zoom count is reset to zero and its label set to "100%" in the simulation window, so
		' each newly loaded file starts unzoomed.
		frmLDDSimWindow.Circuit_Zoom_Cnt = 0
		frmLDDSimWindow.lblZoom100.Text = "100%"
        frmLDDSimWindow.lblDecimal.Text = "Signal name & state/value" 'Set proper mode indicator
		
		Scan_spec_Section_Data()
		Draw_Circuit(False, True)
		' The change-detection baseline is the normalized text, not the raw file, so the format
		' conversions alone do not count as unsaved edits.
		Spec_Text_after_Load_or_Save = spec.in_str
		Exit Sub
		
Load_Err: 
        ' Error number 2100 is cleared without a message. Every other error is reported. In both
        ' cases the code below runs.
        If Err.Number = 2100 Then
            Err.Clear()
        Else
            MsgBox("LDD load_file() error - " & Err.Description) 'All errors result in empty spec window w/ error note content
        End If

        ' On failure the text box shows the file name, a blank line, and whatever the buffer
        ' holds. spec.ERROR_COUNT is then incremented.
        If buf.StrBuf_char_count > 0 Then buf.StrBuf_All.Append(buf.StrBuffer.ToString) 'Put left over string back into Text box and show to the User for evaluation
        txtEquation.Text = Rqmts_Spec_File_Name & vbCrLf & vbCrLf & buf.StrBuf_All.ToString
        spec.ERROR_COUNT += 1
	End Sub 'load_file
    ''' <summary>
    ''' Returns early when the comment text is unchanged, so an unedited comment window causes no
    ''' redraw.
    ''' </summary>
    Friend Sub CommentSpec_Update(ByVal txtComment As String) 'used if Comment section window M-enuitem is clicked
        If spec_COMMENTS = txtComment Then
            Exit Sub
        End If

        spec_COMMENTS = txtComment
        Update_and_Draw()
    End Sub
    ''' <summary>
    ''' Rebuilds the spec as the comments, one OPTIONS line, then everything from the first "PARTS"
    ''' onward. For example, options "fast" gives "OPTIONS fast", and empty options give just
    ''' "OPTIONS" because RTrim drops the trailing space. Any text between the old comments and
    ''' PARTS is replaced by this line.
    ''' </summary>
    Friend Sub Options_Spec_Update(ByVal options As String) 'If Options section change and then section order re-arranged
        Dim start_of_PARTS As Integer
        start_of_PARTS = InStr(spec.in_str, "PARTS")
        If start_of_PARTS = 0 Then Exit Sub
        spec.in_str = spec_COMMENTS & vbCrLf & RTrim("OPTIONS " & options) & vbCrLf & Mid$(spec.in_str, start_of_PARTS)
        Scan_spec_Section_Data()
        Draw_Circuit(False, True)
        Str_Config(1) = "LDD" 'Indicates that Option change has been added to the LDD so Save/Restore all is enabled
    End Sub
    ''' <summary>
    ''' Saves in place when a file name is known; otherwise it hands off to Save As. PrintLine
    ''' writes the spec text followed by a line terminator.
    ''' </summary>
    Private Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSave.Click, SaveToolStripButton.Click
        On Error GoTo Save_Err
        Dim fnum As Integer
        If Rqmts_Spec_File_Name <> "" Then
            fnum = FreeFile()
            FileOpen(fnum, Rqmts_Spec_File_Name, OpenMode.Output)
            PrintLine(fnum, spec.in_str)
            FileClose(fnum)
            ' The baseline is updated only after the file is closed, so an error during writing
            ' leaves the spec flagged as changed.
            Spec_Text_after_Load_or_Save = spec.in_str
        Else
            mnuSaveAs_Click(mnuSave, New System.EventArgs())
        End If
        Exit Sub

Save_Err:
        If fnum <> 0 Then FileClose(fnum)
        ' On error the file's attributes are read to tell a read-only file apart from other
        ' failures.
        If System.IO.File.Exists(Rqmts_Spec_File_Name) AndAlso (GetAttr(Rqmts_Spec_File_Name) And FileAttribute.ReadOnly) Then
            MsgBox("File is Read-Only")
        Else
            MsgBox("Save Error: " & Err.Description)
        End If
	End Sub
    ''' <summary>
    ''' Writes the spec to the chosen file. After that the file becomes the current spec file: the
    ''' caption, config entry and recent-document list are updated.
    ''' </summary>
    Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
        On Error GoTo Save_Err
        CommonDialog1Save.Filter = "Plain Text (*.txt)|*.txt" 'Note: Filter property resets Filefilter property to zero
        Dim button As Integer
        button = CommonDialog1Save.ShowDialog()

        ' A cancelled Save As writes nothing and leaves the current file name unchanged.
        If button = MsgBoxResult.Cancel Then Exit Sub

		'Fix issue with an input file name that has .txt in the middle of the name
        If InStr(CommonDialog1Save.FileName, ".") >= 1 And StrComp(LCase(VB.Right(CommonDialog1Save.FileName, 4)), ".txt") <> 0 Then CommonDialog1Save.FileName = CommonDialog1Save.FileName & ".txt"

        Dim fnum As Integer = FreeFile()
        FileOpen(fnum, CommonDialog1Save.FileName, OpenMode.Output)
        PrintLine(fnum, spec.in_str)
		FileClose(fnum)
        Spec_Text_after_Load_or_Save = spec.in_str

        ' The new name is adopted only after the write succeeds. A failed Save As keeps the
        ' previous file name and caption.
        Rqmts_Spec_File_Name = CommonDialog1Save.FileName
        Update_Form_Caption((Me), Rqmts_Spec_File_Name, "LDD")
		Str_Config(93) = Rqmts_Spec_File_Name
        Add_Recent_Doc(Rqmts_Spec_File_Name, Recent_Doc_Start)

        Exit Sub

Save_Err:
        If fnum <> 0 Then FileClose(fnum)
        If System.IO.File.Exists(CommonDialog1Save.FileName) AndAlso (GetAttr(CommonDialog1Save.FileName) And FileAttribute.ReadOnly) Then
            MsgBox("File is Read-Only")
        Else
            MsgBox("Save Error: " & Err.Description)
        End If
	End Sub
	
    ''' <summary>
    ''' The help and web handlers from here on each forward to one routine. The Help menu item and
    ''' toolbar button share the LDD help page.
    ''' </summary>
    Private Sub mnuLscHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLscHelp.Click, HelpToolStripButton.Click
        SS_Open_Help("doc_LDD.html", LDD_Help_PathName)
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
    ''' The Updates menu item and the new-version link label both open the download page.
    ''' </summary>
    Private Sub mnuUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdates.Click, lblNewVersion.LinkClicked
        Open_Web_Download()
    End Sub
    Private Sub mnuSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSupport.Click
        Tech_support("LDD")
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
    ''' A plain click on the box opens its list at once, which raises the DropDown handler below.
    ''' </summary>
    Private Sub ComboBoxSignals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSignals.Click
        ComboBoxSignals.DroppedDown = True
    End Sub
    ''' <summary>
    ''' Refills the list each time it opens, so the commands always match the current mode: LDD_Mode
    ''' 0 lists the spec signal commands, and any other value lists the macro block commands.
    ''' </summary>
    Private Sub ComboBoxSignals_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSignals.DropDown
        ComboBoxSignals.Items.Clear()
        If LDD_Mode = 0 Then
            ComboBoxSignals.Items.AddRange(New Object() {"Add", "Rename", "Delete", "Comparison Word Edit"})
        Else
            ComboBoxSignals.Items.AddRange(New Object() {"Block Name", "Rename Inputs", "Rename Outputs"}) 'Macro Editing
        End If
        ComboBoxSignals_Change_in_Process = True 'Used to hanle dropdown then not making a selection
    End Sub
    ''' <summary>
    ''' Returns focus to the spec text box whether or not a command was chosen.
    ''' </summary>
    Private Sub ComboBoxSignals_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSignals.DropDownClosed
        ComboBoxSignals_Change_in_Process = False
        txtEquation.Focus()
    End Sub
    ''' <summary>
    ''' Runs the chosen command, then resets the box to a single "Signals" header. Setting
    ''' SelectedIndex to 0 re-enters this handler with "Signals", and clearing the items re-enters
    ''' it with no selection, which CStr turns into "". Both fall to Case Else and exit, so the
    ''' reset does not trigger another command.
    ''' </summary>
    Private Sub ComboBoxSignals_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSignals.SelectedIndexChanged
        If form_loaded = True Then
            Select Case CStr(ComboBoxSignals.SelectedItem)
                Case "Add" 'LDD (Edit) Mode Commands
                    Signal_Add()
                Case "Rename"
                    Signal_Rename()
                Case "Delete"
                    Signal_Delete()
                Case "Comparison Word Edit"
                    Comparison_Edit()
                Case "Block Name" 'LDD Macro Edit
                    Block_Title_Rename()
                Case "Rename Inputs"
                    Block_Inputs_Rename()
                Case "Rename Outputs"
                    Block_Outputs_Rename()
                Case Else
                    GoTo ComboBoxSignals_Exit 'No command to be executed
            End Select
            ComboBoxSignals.Items.Clear() 'Clear the Combobox listing by placing Header
            ComboBoxSignals.Items.Add("Signals")
            ComboBoxSignals.SelectedIndex = 0
        End If
ComboBoxSignals_Exit:
    End Sub
    ''' <summary>
    ''' Adds input signals entered in the dialog. It enforces a limit of 50 input names in total and
    ''' checks that the new names are unique. It then updates the NETLIST and the IN_OUT_SIGNALS
    ''' section, and redraws.
    ''' </summary>
    Private Sub Signal_Add()
        'Called by: ComboBoxSignals_Change caselist
        Dim names_used As Integer 'temp variable to store the code in the original spec file (ints) -- used to check for adding too many canges to the spec
        ' One is subtracted because the names array ends with an extra empty entry.
        names_used = Count_normal_and_grouped_signal_names(spec_IN_OUT_SIGNALS_names_array, 0) - 1 'remove the extra empty line at end

        frmLddSignals.txtSignals.Text = ""
        frmLddSignals.Text = " Add Signals"
        frmLddSignals.Label1.Text = vbCrLf & vbCrLf & "Enter one or more Input signals/signal-groups to be added"
        If frmLddSignals.ShowDialog() = MsgBoxResult.Cancel Then Exit Sub
        Dim signals As String = LDD_Signal_Names
        Dim signal_array() As String 'temp variable to store the code in the original spec file (strings)
        signal_array = Split_String_to_Array(signals)
        Dim num_of_inputs As Integer = Count_normal_and_grouped_signal_names(signal_array, 0)
        If num_of_inputs = 0 Then GoTo Add_to_Inputs_Quit

        ' The limit covers existing plus new names. For example, 48 used plus 3 new gives 51,
        ' which is rejected with nothing changed.
        If names_used + num_of_inputs > 50 Then
            MsgBox("Total number of Input signals exceeds " & 50)
            GoTo Add_to_Inputs_Quit
        End If
        'Check for errors - -- check that a unique name is being used  (done in next couple of lines)
        Dim new_signals_address As String = spec_IN_SIGNALS & " " & signals & " " & spec_COMPARE_SIGNALS & " " & spec.Output_conn_name
        signal_array = Split_String_to_Array(new_signals_address)
        If Name_OK(new_signals_address, signal_array) = False Then GoTo Add_to_Inputs_Quit
        ' The list is rebuilt without the output connector name before updating the NETLIST and
        ' signal sections. Both updates receive the same array and the same count of new inputs.
        new_signals_address = spec_IN_SIGNALS & " " & signals & " " & spec_COMPARE_SIGNALS
        signal_array = Split_String_to_Array(new_signals_address)

        Netlist_Update(signal_array, num_of_inputs)

        IN_OUT_SIGNALS_Update(signal_array, num_of_inputs)
        Update_and_Draw()
Add_to_Inputs_Quit:
    End Sub
    ''' <summary>
    ''' Validates a new block name against a series of reserved sets before accepting it. Any
    ''' rejection shows a message and keeps the old name. Acceptance redraws the block and enables
    ''' adding it to the library.
    ''' </summary>
    Private Sub Block_Title_Rename() '(Macro Edit Only) 
        frmLddSignals.txtSignals.Text = block.Block_name
        frmLddSignals.Text = " Edit Block Name"
        frmLddSignals.Label1.Text = "Enter a unique name for this Block.  For a 2-line name, use " & Chr(34) & "_" & Chr(34) & " to separate the parts." & vbCrLf & "The Block name is also the name of the file (Block_name.txt) added to the Macros directory."
        If frmLddSignals.ShowDialog() = MsgBoxResult.Cancel Then Exit Sub
        Dim s_element As Integer
        Dim _in As String = LDD_Signal_Names
        ' Line feeds are removed before trimming, so a name typed over two lines becomes one line.
        ' An unchanged or blank name stops here.
        _in = Replace_Multiple(_in, Chr(10), "") 'Remove any line feed characters in name
        _in = Trim(_in)
        If _in = block.Block_name Then Exit Sub
        If _in = "" Then
            MsgBox("The Block name cannot be blank")
            Exit Sub
        End If
        Dim err_string As String
        err_string = _in
        ' Comparisons use a lower-case copy with spaces turned into underscores, so "My Adder" is
        ' checked as "my_adder". The stored name keeps the text as entered.
        err_string = Replace_Multiple(err_string, " ", "_")
        Dim err_string_lc As String
        err_string_lc = LCase(err_string)

        '    descriptive error message required if errors found
        If err_string_lc = "buffer" Or err_string_lc = "inverter" Or err_string_lc = "oscillator" Then
            MsgBox("The name " & Chr(34) & _in & Chr(34) & "cannot be used since it is the name of a Library part")
            Exit Sub
        End If
        'Check for reserved part names
        Dim k_array() As String
        k_array = Split_String_to_Array(Reserved_part_names)
        For s_element = 0 To UBound(k_array)
            If err_string_lc = LCase(k_array(s_element)) Then
                MsgBox("Name " & Chr(34) & _in & Chr(34) & " is Reserved for Future Library expansion")
                Exit Sub
            End If
        Next s_element
        Dim nam As String
        nam = Name_Extract(err_string_lc)
        If nam <> "" Then
            MsgBox("Name " & Chr(34) & _in & Chr(34) & "cannot be used since it is the name of a primitive part")
            Exit Sub
        End If
        ' Only Part_Info_Array entries 21 through 36 are compared here, case-insensitively.
        For s_element = 21 To 36
            If err_string_lc = LCase(Part_Info_Array(s_element).Name_) Then
                MsgBox("Name " & Chr(34) & _in & Chr(34) & "cannot be used since it is the name of an MSI part")
                Exit Sub
            End If
        Next s_element

        If VB.Left(err_string_lc, 5) = "conn_" Or err_string_lc = "output" Then
            MsgBox("The prefix " & Chr(34) & _in & Chr(34) & "cannot be used since it is used to name the output signal")
            Exit Sub
        End If
        ' These are device names that Windows reserves and cannot use as file names.
        If err_string_lc = "con" Or err_string_lc = "prn" Or err_string_lc = "aux" Or err_string_lc = "nul" Then
            MsgBox("The name " & Chr(34) & _in & Chr(34) & "cannot be used since it is a reserved file name")
            Exit Sub
        End If
        For s_element = 0 To UBound(Section_Name)
            If err_string_lc = LCase(Section_Name(s_element)) Then
                MsgBox("Design file Section names (IN_OUT_SIGNALS, PARTS, NETLIST, OPTIONS, END_OF_SPEC) cannot be used as a part name")
                Exit Sub
            End If
        Next s_element

        ' Every .txt file in SS_mac is compared, case-insensitively, by name without extension.
        ' The comparison uses the trimmed entry with its spaces, not the underscore form.
        Dim mac_names() As String
        mac_names = System.IO.Directory.GetFiles(App_root & "\SS_mac", "*.txt")
        For s_element = 0 To UBound(mac_names)
            If StrComp(System.IO.Path.GetFileNameWithoutExtension(mac_names(s_element)), _in, CompareMethod.Text) = 0 Then
                MsgBox("The name " & Chr(34) & _in & Chr(34) & "cannot be used since it is the name of a SimpleSolver macro")
                Exit Sub
            End If
        Next s_element

        ' The name is assigned only after every check has passed.
        block.Block_name = _in
        Draw_Block(block.Macro_number, False)
        Enable_AddToLibrary(True)
    End Sub 'Block_Rename
    ''' <summary>
    ''' Shows the block's input names one per line and accepts the edit only if the entered name
    ''' count equals block.Input_count. The accepted names are stored joined by single spaces.
    ''' </summary>
    Private Sub Block_Inputs_Rename() '(Macro Edit Only) 
        Dim s_element As Integer
        Dim inputs_string As String = block.Input_names
        ' Spaces become line feeds for display. If the returned text is identical to this form,
        ' nothing was edited and the routine exits.
        inputs_string = Replace(inputs_string, " ", vbLf)
        frmLddSignals.txtSignals.Text = inputs_string
        frmLddSignals.Text = " Edit Input Names"
        frmLddSignals.Label1.Text = block.Input_count & "  Input" & s_null(CInt(block.Input_count)) & vbCrLf & "Maximum of " & 32 & " characters per line (Input name + Output name)" & vbCrLf & "Short names are recommended"
        If frmLddSignals.ShowDialog() = MsgBoxResult.Cancel Then Exit Sub
        If inputs_string = LDD_Signal_Names Then Exit Sub
        Dim signals As String = LDD_Signal_Names
        Dim signal_array() As String
        signal_array = Split_String_to_Array(signals)
        ' The Case with no body acts as an equality test. For example, with Input_count 3,
        ' entering "a b" gives 2 names, which shows the message and stores nothing.
        Select Case UBound(signal_array) + 1
            Case CInt(block.Input_count)
            Case Else
                MsgBox("Block must have " & block.Input_count & "  input names")
                Exit Sub
        End Select
        ' The names are rejoined with one space between them, and RTrim removes the trailing
        ' space, so {"a","b","c"} becomes "a b c".
        Dim s As String = ""
        For s_element = 0 To UBound(signal_array)
            s = s & signal_array(s_element) & " "
        Next s_element
        s = RTrim(s)
        block.Input_names = s
        Draw_Block(block.Macro_number, False)
    End Sub
    ''' <summary>
    ''' Mirrors Block_Inputs_Rename for the outputs. The entered name count must equal
    ''' block.Output_count, and the names are stored space-separated in block.Output_names before
    ''' the block is redrawn.
    ''' </summary>
    Private Sub Block_Outputs_Rename() '(Macro Edit Only)
        Dim s_element As Integer
        Dim outputs_string As String = block.Output_names
        outputs_string = Replace(outputs_string, " ", vbLf)
        frmLddSignals.txtSignals.Text = outputs_string
        frmLddSignals.Text = " Edit Output Names"
        frmLddSignals.Label1.Text = block.Output_count & "  Output" & s_null(CInt(block.Output_count)) & vbCrLf & "Maximum of " & 32 & " characters per line (Input name + Output name)" & vbCrLf & "Short names are recommended"
        If frmLddSignals.ShowDialog() = MsgBoxResult.Cancel Then Exit Sub
        If outputs_string = LDD_Signal_Names Then Exit Sub
        Dim signals As String = LDD_Signal_Names
        Dim signal_array() As String
        signal_array = Split_String_to_Array(signals)
        ' As with the inputs, a count mismatch leaves Output_names unchanged.
        Select Case UBound(signal_array) + 1
            Case CInt(block.Output_count)
            Case Else
                MsgBox("Block must have " & block.Output_count & "  output names")
                Exit Sub
        End Select
        Dim s As String = ""
        For s_element = 0 To UBound(signal_array)
            s = s & signal_array(s_element) & " "
        Next s_element
        ' RTrim removes the trailing space left by the join loop.
        s = RTrim(s)
        block.Output_names = s
        Draw_Block(block.Macro_number, False)
    End Sub
End Class
