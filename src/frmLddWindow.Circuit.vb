Option Strict Off
Option Explicit On
Imports SSolver.SubCommon
Imports SSolver.SubMain
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmLddWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in two passes over spec.in_str. The first is a preview load that only checks that the
    ''' NETLIST and IN_OUT_SIGNALS sections exist. The second reads the text word by word to fill
    ''' the spec_* strings. The results are then split into arrays, and spec.in_str is rebuilt in a
    ''' fixed section order for the design view and for Draw_Circuit.
    ''' </summary>
    Private Sub Scan_spec_Section_Data()
        'This routine scans the Spec record in preview mode
        'gets the Inputs and Output symbol names, and the Netlist parameters

        On Error GoTo ErrorHandler
        Dim i, j, k As Integer

        ' The buffer record's string builders must be built before any loader or put_error call
        ' writes into it.
        Dim My_BufferRecord As BufferRecord
        With My_BufferRecord
            Call .Construct_StringBuilders(apptool.LDD)
        End With

        ' Preview mode is switched on only around the preview load, and the scan position is reset
        ' on both sides of it. That way the word-by-word pass below starts again from the
        ' beginning of the text.
        spec.Spec_Preview_scan = True
        Call spec.Initialize_txt_scan(apptool.LDD)
        'Store all file syntax data in their related structures
        Call Open_files_and_load_data_PREVIEW(spec, My_BufferRecord)

        Call spec.Initialize_txt_scan(apptool.LDD)
        spec.Spec_Preview_scan = False

        If spec.NETLIST_SECTION_found = False Then
            Call put_error(spec, My_BufferRecord, "ERROR - NETLIST section is missing")
            Err.Description = "Missing Netlist Section"
        End If
        If spec.IN_OUT_SIGNALS_SECTION_found = False Then
            Call put_error(spec, My_BufferRecord, "ERROR - IN_OUT_SIGNALS section is missing")
            Err.Description = "Missing IN_OUT_SIGNALS Section"
        End If
        ' Any counted error aborts the scan with 2100 before the section strings are touched, so
        ' the previous spec_* values stay as they were.
        If spec.ERROR_COUNT > 0 Then Err.Raise(2100)

        ' Preview mode is turned back on for the manual GET_NEXT_WORD pass, and all section
        ' accumulators are cleared. Otherwise a second call would append to the strings left by
        ' the previous call.
        spec.Spec_Preview_scan = True
        spec_OPTIONS = ""

        spec_PARTS = ""
        spec_NETLIST = ""
        spec_NETLIST_delimited = ""
        spec_IN_OUT_SIGNALS = "" 'Preview complete names array
        spec_IN_OUT_SIGNALS_vector = ""
        spec_IN_SIGNALS = "" 'Just input names array like input names
        spec_IN_SIGNALS_numbered = "" 'Complete or expanded input names array like input names
        spec_COMPARE_SIGNALS = ""

        Dim in_OPTIONS As Boolean = False
        Dim in_PARTS As Boolean = False
        Dim in_NETLIST As Boolean = False
        Dim in_IN_OUT_SIGNALS As Boolean = False
        Dim in_IO_VECTOR_held As Boolean = False

        Dim name As String = ""
        Dim last_name As String
        Dim word, held_word As String
        Dim inx_comments_end As Boolean = False
        Dim inx_comments_end_out As Integer = 0

' Loop head: each pass reads one word delimited by space, semicolon or double quote. It then
' either switches the current section or appends the word to that section's string. The only way
' out is the jump to Go2.
Go1:
        last_name = name
        word = GET_NEXT_WORD(spec, My_BufferRecord, " ;""")
        name = Trim(word)

        Select Case UCase(name)
            ' The first section keyword met marks where the leading comment block ends. The
            ' subtracted count equals the keyword's length (OPTIONS has 7 letters), so the mark
            ' steps back over the word just read.
            Case Section_Name(3) 'OPTIONS
                If inx_comments_end = False Then
                    inx_comments_end = True
                    inx_comments_end_out = (spec.inx - 7)
                End If
                in_OPTIONS = True
                in_PARTS = False
                in_NETLIST = False
                in_IN_OUT_SIGNALS = False
            Case Section_Name(4) 'Parts
                If inx_comments_end = False Then
                    inx_comments_end = True
                    inx_comments_end_out = (spec.inx - 5)
                End If
                in_OPTIONS = False
                in_PARTS = True
                in_NETLIST = False
                in_IN_OUT_SIGNALS = False
            Case Section_Name(2) 'NETLIST
                If inx_comments_end = False Then
                    inx_comments_end = True
                    inx_comments_end_out = (spec.inx - 7)
                End If
                in_OPTIONS = False
                in_PARTS = False
                in_NETLIST = True
                in_IN_OUT_SIGNALS = False
            Case Section_Name(0) 'IN_OUT_SIGNALS
                If inx_comments_end = False Then
                    inx_comments_end = True
                    inx_comments_end_out = (spec.inx - 14)
                End If
                ' This flag stays True for the rest of the scan and is cleared at Go2. It is a
                ' shared global that other routines can read.
                IO_VECTOR_LOOP_in_process = True
                in_OPTIONS = False
                in_PARTS = False
                in_NETLIST = False
                in_IN_OUT_SIGNALS = True
            ' The end-of-spec keyword or a Chr(3) character ends the word loop.
            Case Section_Name(6), Chr(3)
                GoTo Go2
            Case Else

                ' Words before any section keyword belong to no section and are dropped here. They
                ' survive only through the comment mark.
                If in_OPTIONS = True Then
                    spec_OPTIONS = spec_OPTIONS & name & " "
                ElseIf in_PARTS = True Then
                    ' An "=" is glued to the previous word, and a number that follows "=" is glued
                    ' to it too. For example, the words AND2 = 3 OR2 give "AND2=3 OR2 ", so each
                    ' part with its quantity stays a single token for the later split.
                    If name = "=" Then
                        spec_PARTS = RTrim(spec_PARTS) & name
                    ElseIf (IsNumeric(name) = True) And (last_name = "=") Then
                        spec_PARTS = RTrim(spec_PARTS) & name & " "
                    Else
                        spec_PARTS = spec_PARTS & name & " "
                    End If
                ElseIf in_NETLIST = True Then
                    ' Commas become spaces so every net name becomes its own token in
                    ' spec_NETLIST_array.
                    spec_NETLIST = spec_NETLIST & Replace(name, ",", " ") & " "
                ElseIf in_IN_OUT_SIGNALS = True Then
                    ' Signals alternate between a name and its vector. The first word after a ";"
                    ' is taken as the signal name. Later words up to the next ";" are joined into
                    ' the vector text.
                    If in_IO_VECTOR_held = False Then
                        spec_IN_OUT_SIGNALS = spec_IN_OUT_SIGNALS & name & " "
                        in_IO_VECTOR_held = True
                    Else
                        If name <> ";" Then
                            spec_IN_OUT_SIGNALS_vector = spec_IN_OUT_SIGNALS_vector & word
                            ' Peeks one character ahead. A following space is kept inside the
                            ' vector text; any other character is pushed back so the next
                            ' GET_NEXT_WORD reads it.
                            held_word = GET_NEXT_CHAR(spec, True, False, False, True, False)
                            If held_word = " " Then
                                spec_IN_OUT_SIGNALS_vector = spec_IN_OUT_SIGNALS_vector & " "
                            Else
                                Call BACKUP_CHAR(spec, 1, True)
                            End If
                        Else
                            spec_IN_OUT_SIGNALS_vector = spec_IN_OUT_SIGNALS_vector & ";"
                            in_IO_VECTOR_held = False
                        End If
                    End If
                End If
        End Select
        GoTo Go1

Go2:
        IO_VECTOR_LOOP_in_process = False
        ' The comment block is everything before the first section keyword, less two more
        ' characters.
        spec_COMMENTS = VB.Left(spec.in_str, inx_comments_end_out - 2)

        'Build the Parts_array
        spec_PARTS = Trim(spec_PARTS)
        Dim out_pos As Integer
        ' The last word of PARTS is special. A trailing "output" is dropped. A trailing conn_ word
        ' gives the output connector name and is also dropped. For example, "AND2 OR2 conn_Z"
        ' leaves "AND2 OR2" and sets Output_conn_name to "Z".
        out_pos = InStrRev(spec_PARTS, " ")
        If LCase(Mid(spec_PARTS, out_pos + 1)) = "output" Then
            spec_PARTS = Trim(VB.Left(spec_PARTS, out_pos))
        ElseIf LCase(Mid(spec_PARTS, out_pos + 1, 5)) = "conn_" Then
            spec.Output_conn_name = Mid(spec_PARTS, out_pos + 6)
            spec_PARTS = Trim(VB.Left(spec_PARTS, out_pos))
        End If
        spec_PARTS_array = Split(spec_PARTS, " ")

        'Set up the Netlist_array
        spec_NETLIST = RTrim(spec_NETLIST)
        ' Runs of spaces are collapsed so Split yields no empty entries that would shift net_inx.
        spec_NETLIST = Single_Space(spec_NETLIST)
        spec_NETLIST = Trim(spec_NETLIST)
        spec_NETLIST_array = Split(spec_NETLIST, " ") 'Names array like input and output names

        Dim inputs_qty, part_qty, net_inx As Integer
        Dim net_names_list As String
        ' With no parts the netlist is copied unchanged, and every net name is then treated as an
        ' output.
        If spec_PARTS = "" Then
            'For no parts in circuit like empty black box macro use the last Separator char for Output signal name
            spec_NETLIST_delimited = spec_NETLIST
        Else
            'Main section to set up spec_PART_NETLIST_array structure
            ReDim spec_PART_NETLIST_array(UBound(spec_PARTS_array))
            Call spec_PART_NETLIST_array.Initialize()

            inputs_qty = 0
            part_qty = 0
            net_inx = 0
            ' net_inx runs on across all parts, so netlist names are used in the same order as the
            ' parts list. Part i takes part_qty groups of part_inputs names each.
            For i = 0 To UBound(spec_PARTS_array)
                'build the part_netlist structures
                spec_PART_NETLIST_array(i).Sink_part = spec_PARTS_array(i)
                ' For example, a part with part_qty 2 and part_inputs 2, fed the names a b c d,
                ' gets the Netlist "a,b c,d". Names within a group are joined by commas, and
                ' groups are separated by spaces.
                part_qty = Part_param(spec_PARTS_array(i), "part_qty")
                inputs_qty = Part_param(spec_PARTS_array(i), "part_inputs")
                If inputs_qty = 0 Then
                    spec_PART_NETLIST_array(i).Netlist = "" 'Single signal parts have no input parameters
                Else
                    For j = 0 To part_qty - 1
                        For k = 0 To inputs_qty - 1
                            spec_PART_NETLIST_array(i).Netlist = spec_PART_NETLIST_array(i).Netlist & spec_NETLIST_array(net_inx) & ","
                            net_inx += 1
                        Next k
                        'if part_qty > 1 then input names for last part in quantity section seperated by single space
                        spec_PART_NETLIST_array(i).Netlist = VB.Left(spec_PART_NETLIST_array(i).Netlist, Len(spec_PART_NETLIST_array(i).Netlist) - 1) & " "
                    Next j
                    ' Strips the space left after the last group.
                    spec_PART_NETLIST_array(i).Netlist = RTrim(spec_PART_NETLIST_array(i).Netlist)
                End If
            Next i

            'Put part_netlist structures in Netlist Delimited mode for your output Spec record
            spec_NETLIST_delimited = ""
            For i = 0 To UBound(spec_PARTS_array)
                spec_NETLIST_delimited = spec_NETLIST_delimited & spec_PART_NETLIST_array(i).Netlist & " "
            Next i
            net_names_list = ""
            ' The netlist names left after the part inputs are the output names. They are joined
            ' by commas with no trailing comma and follow the part groups.
            For i = net_inx To UBound(spec_NETLIST_array) 'Output names
                net_names_list = net_names_list & spec_NETLIST_array(i)
                If i < UBound(spec_NETLIST_array) Then net_names_list = net_names_list & ","
            Next i
            spec_NETLIST_delimited = spec_NETLIST_delimited & net_names_list
        End If

        spec_IN_OUT_SIGNALS = RTrim(spec_IN_OUT_SIGNALS)
        spec_IN_OUT_SIGNALS_names_array = Split(spec_IN_OUT_SIGNALS, " ")

        'produce a Input and Output signal array named spec_IN_OUT_SIGNALS_vector_array
        spec_IN_OUT_SIGNALS_vector = VB.Left(spec_IN_OUT_SIGNALS_vector, Len(spec_IN_OUT_SIGNALS_vector) - 1)
        spec_IN_OUT_SIGNALS_vector_array = Split(spec_IN_OUT_SIGNALS_vector, ";")

        'Produce a Input_Name array named spec_IN_OUT_SIGNALS_vector_array
        Dim inx_compare_start As Integer = spec_IN_OUT_SIGNALS_names_array_compare_start_inx()
        For i = 0 To inx_compare_start - 1
            spec_IN_SIGNALS = spec_IN_SIGNALS & spec_IN_OUT_SIGNALS_names_array(i) & " "
        Next i
        spec_IN_SIGNALS = RTrim(spec_IN_SIGNALS)

        'Expand the names arrays into separated numbered inputs names
        Dim in_inx As Integer = 1
        ' The second argument is the number of compare entries at the end of the names array. For
        ' example, with 5 names and a start index of 3, it passes 2.
        Dim temp_names_array() As String = Expand_and_Split_names_array(spec_IN_OUT_SIGNALS_names_array, UBound(spec_IN_OUT_SIGNALS_names_array) - inx_compare_start + 1)
        For i = 0 To UBound(temp_names_array)
            ' Produces text such as "1:A  2:B", with the entries separated by two spaces. The
            ' numbering starts at 1.
            spec_IN_SIGNALS_numbered = spec_IN_SIGNALS_numbered & CStr(in_inx) & ":" & temp_names_array(i) & "  "
            in_inx += 1
        Next i
        spec_IN_SIGNALS_numbered = RTrim(spec_IN_SIGNALS_numbered)

        'Get the last number compare signal for compacted name syntax
        If InStr(spec.Output_Compare_name_last, ":") >= 1 Then
            ' In compacted syntax (the last compare name holds ":"), every name with ":" whose
            ' header matches the last compare name's header is a compare signal. Otherwise only
            ' the last name is.
            For i = 0 To UBound(spec_IN_OUT_SIGNALS_names_array)
                If InStr(spec_IN_OUT_SIGNALS_names_array(i), ":") >= 1 Then
                    If Name_header_thru_parens(spec_IN_OUT_SIGNALS_names_array(i)) = spec.Output_Compare_name_last_header Then
                        spec_COMPARE_SIGNALS = spec_COMPARE_SIGNALS & spec_IN_OUT_SIGNALS_names_array(i) & " "
                    End If
                End If
            Next i
        Else
            spec_COMPARE_SIGNALS = spec_IN_OUT_SIGNALS_names_array(UBound(spec_IN_OUT_SIGNALS_names_array))
        End If

        'Build the DESIGNER Form Window Rqmts spec string
        Call spec.Initialize_txt_scan(apptool.LDD)
        spec.Spec_Preview_scan = False

        'Rebuild the spec.in_str
        spec.in_str = spec_COMMENTS & vbCrLf
        spec.in_str = spec.in_str & RTrim("OPTIONS " & spec_OPTIONS) & vbCrLf
        spec.in_str = spec.in_str & RTrim("PARTS " & spec_PARTS) & " conn_" & spec.Output_conn_name & vbCrLf
        spec.in_str = spec.in_str & "NETLIST " & spec_NETLIST_delimited & vbCrLf
        spec.in_str = spec.in_str & "IN_OUT_SIGNALS" & vbCrLf
        ' Each signal line pairs names_array(i) with vector_array(i), so both arrays must have the
        ' same length.
        For i = 0 To UBound(spec_IN_OUT_SIGNALS_names_array)
            spec.in_str = spec.in_str & spec_IN_OUT_SIGNALS_names_array(i) & " "
            spec.in_str = spec.in_str & spec_IN_OUT_SIGNALS_vector_array(i) & ";" & vbCrLf
        Next i
        spec.in_str = spec.in_str & "END_OF_SPEC"

        'update form if .visible otherwise make call to open file and update the form
        If frmLddViewSpec.Visible = True Then
            If File_Exists(Rqmts_Spec_File_Name, False) = True Then
                frmLddViewSpec.Text = " View Design File - " & IO.Path.GetFileName(Rqmts_Spec_File_Name)
            Else
                frmLddViewSpec.Text = " View Design File"
            End If
            frmLddViewSpec.txtView.Text = spec.in_str
            frmLddViewSpec.Refresh()
        End If

        Exit Sub
ErrorHandler:
        ' Both branches show the message and then raise the error again, so the caller also sees
        ' the failure.
        If Err.Number = 2100 Then
            MsgBox("LDD Scan_spec_Section_Data 2100 error - " & Err.Description)
            Err.Raise(Err.Number)
        Else
            MsgBox("LDD Scan_spec_Section_Data error - " & Err.Description)
            Err.Raise(Err.Number)
        End If

    End Sub

    ''' <summary>
    ''' Finds where the compare signals begin. In compacted syntax this is the first name with ":"
    ''' whose header matches the last compare name's header. Otherwise, or when no name matches, it
    ''' is the last index, so exactly one compare signal is assumed.
    ''' </summary>
    Function spec_IN_OUT_SIGNALS_names_array_compare_start_inx() As Integer
        'This function returns the starting inx in spec_IN_OUT_SIGNALS_names_array for the compare signals in regular or compacted syntax

        If InStr(spec.Output_Compare_name_last, ":") >= 1 Then
            For i = 0 To UBound(spec_IN_OUT_SIGNALS_names_array)
                If InStr(spec_IN_OUT_SIGNALS_names_array(i), ":") >= 1 Then
                    If Name_header_thru_parens(spec_IN_OUT_SIGNALS_names_array(i)) = spec.Output_Compare_name_last_header Then
                        Return i
                    End If
                End If
            Next i
        End If
        Return UBound(spec_IN_OUT_SIGNALS_names_array)

    End Function
    ''' <summary>
    ''' Redraws the whole circuit from spec.in_str. It reloads, processes and plots the spec, then
    ''' writes a header plus the plot buffer into txtEquation. Unless the call comes from undo/redo,
    ''' the current text is first pushed onto the undo stack.
    ''' </summary>
    Private Sub Draw_Circuit(Optional ByVal Call_from_UndoRedo As Boolean = False, Optional ByVal Clear_Block_Primitive As Boolean = True)
        On Error GoTo ErrorHandler

        ' The drawing primitive is reset to 1 unless the caller passes False to keep the current
        ' one.
        If Clear_Block_Primitive = True Then block.Primitive = 1

        If Call_from_UndoRedo = False Then
            ' Shifts the undo stack down one slot, so the newest text sits at index 0 and the
            ' oldest entry is lost. Undo/redo calls skip this so that replaying a state does not
            ' push it again.
            For i = UBound(UndoRedoStack) To 1 Step -1
                UndoRedoStack(i) = UndoRedoStack(i - 1)
            Next i
            UndoRedoStack(0) = spec.in_str
        End If

        txtEquation.SelectionLength = 0
        txtEquation.Text = "" 'clear any data in the control
        ' Initialize resets the spec record, so the section-found flags must be set after it.
        Call spec.Initialize(apptool.LDD)
        spec.NETLIST_SECTION_found = True 'turn spec record checking off so plot code can draw spline wires
        spec.IN_OUT_SIGNALS_SECTION_found = True

        Dim My_BufferRecord As BufferRecord
        With My_BufferRecord
            Call .Construct_StringBuilders(apptool.LDD)
        End With

        spec.Logic_Circuit = True 'Always call with Logic_Circuit = True

        spec.Circuit_Zoom_Count = 0
        spec.Expand_Hex = False

        Call Initialize_File_mn() 'Reset LDD file Globals for Simulations and testing

        'Both Compiler and Simulation Modes use these preliminary routines to build the Design file data

        'Store all spec.in_str (currently Rqmts .SPC or Design .DSN file) syntax data in their related structures
        Call Open_files_and_load_data(spec, My_BufferRecord)

        'Processes the netlisted logic spec into Compare and Final Logic Circuit design
        Call Process_Netlisted_Spec(spec, My_BufferRecord)

        'Generates the Input and Output Plot Array section
        Call Plot_Circuit(spec, My_BufferRecord)


        ' Characters still in the working buffer are flushed into StrBuf_All; otherwise the tail
        ' of the plot would be missing from the display.
        If My_BufferRecord.StrBuf_char_count > 0 Then
            My_BufferRecord.StrBuf_All.Append(My_BufferRecord.StrBuffer.ToString)
        End If
        ' The header lists the date, file name, numbered inputs, output connector name and compare
        ' signals from the last Scan_spec_Section_Data run. The plot text follows it.
        ' Lines end in a bare line feed, as a Windows RichTextBox stores them; the part number
        ' searches look for the line feed after the number.
        txtEquation.Text = Replace(Format(Today, "") & "   " & Rqmts_Spec_File_Name & vbCrLf & vbCrLf _
                          & "Input Signals: " & spec_IN_SIGNALS_numbered & vbCrLf & "Output Signal: " & spec.Output_conn_name _
                          & vbCrLf & "Compare Word" & s_null(spec.Output_Compare_name_count) & ": " & spec_COMPARE_SIGNALS & vbCrLf _
                          & My_BufferRecord.StrBuf_All.ToString(), vbCrLf, vbLf)

        'Update Digital Simulation window if open
        If frmLDDSimWindow.Visible = True Then
            Call frmLDDSimWindow.Update_Spec_and_Simulate(spec, Rqmts_Spec_File_Name)
        End If

        Exit Sub
ErrorHandler:
        ' Error 2100 is cleared without a message box. In every error case the text box shows only
        ' the buffered output, with no header.
        If Err.Number = 2100 Then
            Err.Clear()
        Else
            MsgBox("LDD Draw_Circuit error - " & Err.Description)
        End If
        If My_BufferRecord.StrBuf_char_count > 0 Then
            My_BufferRecord.StrBuf_All.Append(My_BufferRecord.StrBuffer.ToString)
        End If
        txtEquation.Text = My_BufferRecord.StrBuf_All.ToString()

    End Sub
    ''' <summary>
    ''' Tracks focus so the key handlers act only while the schematic text box has focus.
    ''' </summary>
    Private Sub txtEquation_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEquation.Enter
        txtEquation_InFocus = True
    End Sub

    Private Sub txtEquation_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEquation.Leave
        txtEquation_InFocus = False
    End Sub

    ''' <summary>
    ''' Focus moves to the schematic only when the window is not maximized and the search box is not
    ''' being typed in.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip1.MouseEnter
        'set text focus so wheel mouse scrolling works
        If Me.WindowState <> FormWindowState.Maximized And txtSearch.Focused = False Then txtEquation.Focus()
    End Sub

    Private Sub txtEquation_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEquation.MouseEnter
        'set text focus so wheel mouse scrolling works
        If Me.WindowState <> FormWindowState.Maximized And txtSearch.Focused = False Then txtEquation.Focus()
    End Sub

    Private Sub txtEquation_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEquation.KeyPress
        'Trap text entry that is not allowed because the cursoor in on a Part or Connector name in the schematic

        If e.KeyChar = " "c And txtEquation_InFocus = True Then
            If (LDD_Part_number <> "") Or (LDD_Conn_number <> "") Then
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Makes the schematic read-only. Delete on a part asks before deleting it, and Space on a part
    ''' or connector opens its editor; both act only when LDD_Mode is False and the box has focus.
    ''' Navigation keys always pass, as do Alt key combinations. Every other key is suppressed.
    ''' </summary>
    Private Sub txtEquation_KeyDown(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEquation.KeyDown
        'Trap text entry that is not allowed because the cursoor in on a Part or Connector name in the schematic
        If LDD_Mode = False AndAlso e.KeyCode = Keys.Delete Then
            If txtEquation_InFocus = True Then
                If LDD_Part_number <> "" Then
                    e.SuppressKeyPress = True
                    ' Only Yes deletes; No and Cancel leave the part in place.
                    Select Case MsgBox("Delete Part " & LDD_Part_number & " ?", MsgBoxStyle.YesNoCancel, " Delete Part")
                        Case MsgBoxResult.Yes
                            Call Delete_Part(LDD_Part_number)
                        Case Else
                    End Select
                Else
                    e.SuppressKeyPress = True
                End If
            End If
        ElseIf LDD_Mode = False AndAlso e.KeyCode = Keys.Space Then
            If txtEquation_InFocus = True Then
                If LDD_Part_number <> "" Then
                    e.SuppressKeyPress = True
                    Call Edit_Part(LDD_Part_number)
                ElseIf LDD_Conn_number <> "" Then
                    e.SuppressKeyPress = True
                    Call Edit_Conn(LDD_Conn_number)
                Else
                    e.SuppressKeyPress = True
                End If
            End If
        ElseIf e.Alt = False Then
            'suppress keys in Input and Resource Forms for add / delete keys menu resource input and resource name fields
            If Not (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Menu Or e.KeyCode = Keys.Home Or e.KeyCode = Keys.End Or e.KeyCode = Keys.PageUp Or e.KeyCode = Keys.PageDown) Then e.SuppressKeyPress = True
        End If

    End Sub

    ''' <summary>
    ''' Saves "LDD" as the current tool in the configuration before opening the simulator. The
    ''' simulator is restored from minimized first so that Show brings it up in view.
    ''' </summary>
    Private Sub cmdDoIt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDoIt.Click
        'Run Simulator
        On Error GoTo ErrorHandler
        Str_Config(1) = "LDD"
        Call Save_Config()
        LDD_Header = "xx" 'Clear Edit menu Delete Ckt option if active

        If frmLDDSimWindow.WindowState = FormWindowState.Minimized Then frmLDDSimWindow.WindowState = FormWindowState.Normal
        Call frmLDDSimWindow.Show()
        Call frmLDDSimWindow.Update_Spec_and_Simulate(spec, Rqmts_Spec_File_Name)

        Exit Sub
ErrorHandler:
        MsgBox("LddWindow - " & Err.Description)
    End Sub
    ''' <summary>
    ''' Asks to save only when the text differs from the snapshot taken at the last load or save and
    ''' no spec errors are counted. It returns True for Cancel, or when a chosen save does not
    ''' complete, which tells the caller to stop. Yes saves through the menu handler; No returns False.
    ''' </summary>
    Private Function Save_Changes_Query() As Boolean
        If Spec_Text_after_Load_or_Save <> spec.in_str And spec.ERROR_COUNT = 0 Then 'make sure no error condition pending
            'changes were made so ask user if they want to save
            Me.Show()
            Me.Focus()
            Select Case MsgBox("Save changes to Design?", MsgBoxStyle.YesNoCancel, " Logic Designer - Draw")
                Case MsgBoxResult.Yes
                    Call mnuSave_Click(mnuSave, New System.EventArgs())
                    Return Spec_Text_after_Load_or_Save <> spec.in_str
                Case MsgBoxResult.No
                Case MsgBoxResult.Cancel
                    Return True
            End Select
        End If
        Return False
    End Function
    Private Sub mnuPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPageSetup.Click, PageSetupToolStripButton.Click
        Call PageSetup(PageSetupDialog1, PrintDocument1)
    End Sub

    Private Sub PrintPreviewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        Call PrintPreview(txtEquation, PrintPreviewDialog1, PrintDialog1, PrintDocument1)
    End Sub

    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        Call printTxt(txtEquation, PrintDialog1, PrintDocument1)
    End Sub

    ''' <summary>
    ''' The toolbar is disabled while printing, so it cannot be clicked again until printTxt
    ''' returns.
    ''' </summary>
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        'Print the Tortera Output data
        ToolStrip1.Enabled = False
        Call printTxt(txtEquation, PrintDialog1, PrintDocument1)
        ToolStrip1.Enabled = True
    End Sub

    ''' <summary>
    ''' On right-click, the context menu items are enabled from the current part, connector and
    ''' selection state before the menu opens.
    ''' </summary>
    Private Sub txtEquation_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtEquation.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            EditInputsToolStripMenuItem.Enabled = (LDD_Part_number <> "") Or (LDD_Conn_number <> "")
            DeletePartToolStripMenuItem.Enabled = LDD_Part_number <> ""
            CopyToolStripMenuItem.Enabled = txtEquation.SelectionLength > 0
        End If
    End Sub
    Private Sub EditInputsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditInputsToolStripMenuItem.Click
        If LDD_Part_number <> "" Then
            Call Edit_Part(LDD_Part_number)
        ElseIf LDD_Conn_number <> "" Then
            Call Edit_Conn(LDD_Conn_number)
        End If
    End Sub

    Private Sub DeletePartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeletePartToolStripMenuItem.Click
        If LDD_Part_number <> "" Then
            Select Case MsgBox("Delete Part " & LDD_Part_number & " ?", MsgBoxStyle.YesNoCancel, " Delete Part")
                Case MsgBoxResult.Yes
                    Call Delete_Part(LDD_Part_number)
                Case Else
            End Select
        End If
    End Sub

    ''' <summary>
    ''' With no selection an empty string is passed to Set_Clipboard.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Dim textbox_text As String = ""
        If txtEquation.SelectionLength > 0 Then textbox_text = txtEquation.SelectedText
        Call Set_Clipboard(textbox_text)
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        txtEquation.SelectionStart = 0
        ' A length past the end of the text selects to the end, whatever the text's size.
        txtEquation.SelectionLength = 10000000
    End Sub
    Private Sub ComboBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.Click
        ComboBox1.DroppedDown = True
    End Sub

    ''' <summary>
    ''' Focus goes back to the schematic so that wheel scrolling keeps working after the list
    ''' closes.
    ''' </summary>
    Private Sub ComboBox1_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.DropDownClosed
        txtEquation.Focus()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim form_name As String
        ' form_loaded keeps selection changes made while the form loads from opening another
        ' window. Choosing the entry equal to app_list(1) does nothing; any other name is passed
        ' to Show_Form.
        If form_loaded Then
            form_name = CType(ComboBox1.SelectedItem, String)
            If form_name = app_list(1) Then
                'do nothing
            Else
                Call Show_Form(form_name)
            End If
        End If
    End Sub
End Class
