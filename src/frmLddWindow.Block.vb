Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing

Partial Friend Class frmLddWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Updates the status line and clears both LDD numbers on every caret move, so a stale part or
    ''' connector number never survives an empty selection. Mono's RichTextBox does not raise
    ''' SelectionChanged for mouse or key selections, so mouse and key releases run it too.
    ''' </summary>
    Private Sub txtEquation_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEquation.SelectionChanged, txtEquation.MouseUp, txtEquation.KeyUp
        Dim Input_output_number As String
        Dim connector As Boolean

        ' GetLineFromCharIndex is zero-based, so both values get +1: a caret at index 25 on the
        ' third line, whose first char index is 20, shows "Ln 3   Col 6".
        StatusLabel1.Text = "Ln " & CStr(txtEquation.GetLineFromCharIndex(txtEquation.SelectionStart) + 1) & "   Col " & _
                             CStr(txtEquation.SelectionStart - txtEquation.GetFirstCharIndexOfCurrentLine() + 1)
        LDD_Conn_number = ""
        LDD_Part_number = ""
        If txtEquation.SelectionLength > 0 Then
            Input_output_number = Extract_Output_Number(connector)
            If connector Then
                LDD_Conn_number = Input_output_number
            Else
                LDD_Part_number = Input_output_number
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the numeric text after the last VE in the selection when it is followed by a space
    ''' or line feed; otherwise returns "&gt;&gt;" with connector set True for a connector
    ''' selection, or an empty string.
    ''' </summary>
    Private Function Extract_Output_Number(ByRef connector As Boolean) As String
        Dim sel_text, Output_name, ctext, temp_str, bs As String
        Dim b, s, pl, i As Integer
        Dim equ As Boolean

        ' Selections starting in the first ten characters are never parsed; this also keeps every
        ' later Mid start index at 1 or more.
        If txtEquation.SelectionStart < 10 Then
            Extract_Output_Number = ""
            Exit Function
        End If
        sel_text = RTrim(txtEquation.SelectedText)
        Output_name = ""
        b = InStrRev(sel_text, VE)
        If Not (b > 0) Then
            ' Mid is one-based but SelectionStart is zero-based, so this reads from the character
            ' just before the selection through its last trimmed character; the VE may sit right
            ' before what was selected.
            sel_text = Mid(txtEquation.Text, txtEquation.SelectionStart, Len(sel_text) + 1)
            b = InStrRev(sel_text, VE)
        End If
        If b > 0 Then
            Output_name = Mid(sel_text, b + 1)
            equ = IsNumeric(Output_name)
            ' Mid index SelectionStart + length + 1 is the character immediately after the trimmed
            ' selection, which must be a space or line feed for the number to count as complete.
            ctext = Mid(txtEquation.Text, txtEquation.SelectionStart + Len(RTrim(txtEquation.SelectedText)) + 1, 1)
            If equ And ((ctext = " ") Or (ctext = vbLf)) Then
                ' Line feeds are stripped from the result, and connector stays False, so the
                ' caller stores it as a part number.
                Extract_Output_Number = Replace(Output_name, vbLf, "")
                Exit Function
            End If
        End If

        ' A selection containing ">>" is a connector; returning ">>" puts that marker into
        ' LDD_Conn_number.
        If InStr(txtEquation.SelectedText, ">>") >= 1 Then
            connector = True
            Extract_Output_Number = ">>"
        Else
            Extract_Output_Number = ""
        End If
    End Function

    Private Sub mnuRecent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRecent1.Click, _
        mnuRecent2.Click, mnuRecent3.Click, mnuRecent4.Click, mnuRecent5.Click, mnuRecent6.Click, mnuRecent7.Click, _
        mnuRecent8.Click, mnuRecent9.Click
        ' Recent items get their text as the digit, two spaces and the path, so dropping the first
        ' three characters leaves the path: "3  adder.txt" loads "adder.txt". This holds only for
        ' the single-digit items 1 to 9.
        load_file(Mid(sender.ToString, 4))
    End Sub

    Private Sub mnuFile_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) _
                                       Handles mnuFile.DropDownOpening
        Dim dd As ToolStripItem
        Dim txt As String
        Dim n As Integer

        ' Paths of files that no longer exist are blanked before the menu is rebuilt, so dead
        ' entries are never shown.
        For n = Recent_Doc_Start To Recent_Doc_Start + 9
            If File_Exists(Str_Config(n), False) = False Then Str_Config(n) = ""
        Next n
        Flush_Empty_Docs(Recent_Doc_Start)
        txt = ""
        For Each dd In mnuFile.DropDownItems
            Dim name As String = dd.Name
            ' The tail after the nine-letter "mnuRecent" prefix is the item number; CInt runs only
            ' after the prefix test, so other items' names are never converted.
            txt = Mid(name, 10)
            If VB.Left(name, 9) = "mnuRecent" Then
                If Str_Config(Recent_Doc_Start + CInt(txt) - 1) <> "" Then
                    dd.Visible = True
                    dd.Text = txt & "  " & Str_Config(Recent_Doc_Start + CInt(txt) - 1)
                Else
                    dd.Visible = False
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Polls window state on every tick instead of reacting to each edit: startup cleanup, Save,
    ''' Copy and Undo/Redo availability, combo captions, and disabling the edit controls while the
    ''' spec has errors.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim pending_state As Boolean

        ComboBox1.Text = app_list(1)  'show Manuscript icon as open

        Timer1_count += 1
        ' The counter keeps rising, so the startup form closes only on tick 5 and TopMost is
        ' dropped only on tick 10.
        If Timer1_count = 5 Then
            FormStartup.Close()
        End If
        If Timer1_count = 10 Then
            Me.TopMost = False
        End If
        If form_loaded Then
            ' Save is offered only when the text differs from the last load or save snapshot and
            ' the spec has no errors.
            pending_state = ((Spec_Text_after_Load_or_Save <> spec.in_str) And (spec.ERROR_COUNT = 0))
            SaveToolStripButton.Enabled = pending_state
            mnuSave.Enabled = pending_state
        End If
        If Not ComboBoxSignals_Change_in_Process Then
            If LDD_Mode = 0 Then
                ComboBoxSignals.Text = "           Signals"
            Else
                ComboBoxSignals.Text = "   Edit Block Names"
            End If
        End If
        If Not ComboBoxEditParts_Change_in_Process Then
            ComboBoxEditParts.Text = "  Edit Parts / Output"
        End If

        CopyToolStripButton.Enabled = (txtEquation.SelectionLength > 0)

        If LDD_Mode = 0 Then
            ' Schematic mode. UnDo/ReDo of the equation text
            mnuUndo.Enabled = (DoPtr < UBound(UndoRedoStack)) AndAlso UndoRedoStack(DoPtr + 1) <> ""
            UnDoToolStripButton.Enabled = mnuUndo.Enabled   'UnDo/ReDo the same
            mnuRedo.Enabled = (DoPtr > 0)
            ReDoToolStripButton.Enabled = mnuRedo.Enabled
        Else 'Macro block mode. UnDo/ReDo of the block
            ' Same rule for blocks, with Primitive = 1 marking an empty slot in place of an empty
            ' string.
            mnuUndo.Enabled = (DoPtrMacro < UBound(UndoRedoStackMacro)) AndAlso UndoRedoStackMacro(DoPtrMacro + 1).Primitive <> 1
            UnDoToolStripButton.Enabled = mnuUndo.Enabled   'UnDo/ReDo the same
            mnuRedo.Enabled = (DoPtrMacro > 0)              'and disabled the same
            ReDoToolStripButton.Enabled = mnuRedo.Enabled
        End If
        ComboBoxSignals.Enabled = (spec.ERROR_COUNT = 0)
        PartsListBox.Enabled = (spec.ERROR_COUNT = 0)
        ComboBoxEditParts.Enabled = (spec.ERROR_COUNT = 0)
        cmdDoIt.Enabled = (spec.ERROR_COUNT = 0)   'Not enabled until there have been no errors
    End Sub

    ''' <summary>
    ''' Acts only when leaving block mode: restores the schematic fonts, combo position, tooltip,
    ''' parts controls, file menu and example menus, then redraws the circuit.
    ''' </summary>
    Private Sub lblSchematic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSchematic.Click
        Str_Config(1) = "LDD"
        If LDD_Mode = 1 Then
            LDD_Mode = 0
            Dim bfont As New Font("Arial", 9.75, FontStyle.Bold)
            Dim rfont As New Font("Arial", 9.75, FontStyle.Regular)
            lblSchematic.Font = bfont
            lblBlock.Font = rfont
            ComboBoxSignals.Text = "           Signals"
            ComboBoxSignals.Location = New Point(20, 223)
            ToolTip1.SetToolTip(ComboBoxSignals, _
            "Add-Rename-Delete signals or comparison word")
            lblAddToLibrary.Visible = False
            PartsListBox.Visible = True
            Label2.Visible = True
            ComboBoxEditParts.Visible = True
            cmdDoIt.Visible = True
            mnuFile.Visible = True
            Example_hdr.Visible = True
            mnuSSI_Examples.Visible = True
            mnuMSI_Examples.Visible = True
            mnuComputer_Examples.Visible = True
            NewToolStripButton.Visible = True
            OpenToolStripButton.Visible = True
            SaveToolStripButton.Visible = True
            ToolStripSeparator4.Visible = True
            Draw_Circuit(True, False)
        End If
    End Sub

    ''' <summary>
    ''' Saves config and switches to block mode, hiding the schematic-only controls; on the first
    ''' switch it builds a default block from the spec's signals, otherwise it redraws the current
    ''' block.
    ''' </summary>
    Private Sub lblBlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBlock.Click
        Dim CB As Integer
        Dim start_inx As Integer
        Dim names() As String
        Dim sl, sp, list_names, Xstim_names, Output_conn_names As String

        Str_Config(1) = "LDD"
        Save_Config()
        LDD_Header = "xx"   'flag this file as an lib_file

        'display in block mode
        If LDD_Mode = 0 Then
            LDD_Mode = 1
            Dim bfont As New Font("Arial", 9.75, FontStyle.Bold)
            Dim NOTbfont As New Font("Arial", 9.75, FontStyle.Regular)
            lblBlock.Font = bfont
            lblSchematic.Font = NOTbfont
            ComboBoxSignals.Text = "     Edit Block Names"
            ComboBoxSignals.Location = New Point(20, 233)
            ToolTip1.SetToolTip(ComboBoxSignals, _
            "Edit Macro Block names")
            lblAddToLibrary.Visible = True
            PartsListBox.Visible = False
            Label2.Visible = False
            ComboBoxEditParts.Visible = False
            cmdDoIt.Visible = False
            mnuFile.Visible = False
            Example_hdr.Visible = False
            mnuSSI_Examples.Visible = False
            mnuMSI_Examples.Visible = False
            mnuComputer_Examples.Visible = False
            NewToolStripButton.Visible = False
            OpenToolStripButton.Visible = False
            SaveToolStripButton.Visible = False
            ToolStripSeparator4.Visible = False

            ' Primitive 1 means no block has been built yet, so the macro undo history is reset
            ' before the default block is made.
            If block.Primitive = 1 Then     'this is from the first edit click.
                Initialize_UndoRedoMacro()
                Xstim_names = ""
                start_inx = spec_IN_OUT_SIGNALS_names_array_compare_start_inx()
                ' The count passed is the number of array entries from start_inx to the end: with
                ' UBound 7 and start_inx 5 it is 3.
                names = Expand_and_Split_names_array(spec_IN_OUT_SIGNALS_names_array, UBound(spec_IN_OUT_SIGNALS_names_array) - start_inx + 1)
                For CB = 0 To UBound(names)
                    Xstim_names = Xstim_names & names(CB) & " "
                Next CB
                Xstim_names = RTrim(Xstim_names)

                Output_conn_names = ""
                ' A single output uses the bare connector name; several get index suffixes, so a
                ' count of 3 with name "Q" gives "Q0 Q1 Q2".
                If spec.Output_conn_input_count = 1 Then
                    Output_conn_names = spec.Output_conn_name
                Else
                    For CB = 0 To spec.Output_conn_input_count - 1  'not tested for multi
                        Output_conn_names = Output_conn_names & spec.Output_conn_name & CStr(CB) & " "
                    Next CB
                    Output_conn_names = RTrim(Output_conn_names)
                End If
                block.Block_name = "Block_name"
                block.Macro_number = CStr(62)
                ' Any value other than 1 sends later clicks to the redraw branch and lets the
                ' timer count this block as an undo entry.
                block.Primitive = 98 'NOT_EMPTY     'make the block not "empty"
                block.Input_names = Xstim_names  'fit in a number of signal names
                block.Output_names = Output_conn_names 'dependent on signal names
                block.Input_count = CStr(spec.Xstim_count)
                block.Output_count = CStr(spec.Output_conn_input_count)
                ' Passing False pushes the new default block onto the macro undo stack before
                ' drawing it.
                Draw_Block(block.Macro_number, False)
                Enable_AddToLibrary(False)
            Else
                Draw_Block(block.Macro_number, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the block to a library text file named after the block, one item per line: a leading
    ''' "1", name, input names, output names, input count, output count, expanded parts and netlist.
    ''' It then reloads both macro libraries and the parts list; any error shows a message and
    ''' stops.
    ''' </summary>
    Private Sub lblAddToLibrary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAddToLibrary.Click
        Dim FileNum, reply As Integer
        Dim sc, FileName As String
        'sc is the header, the block definition, and the netlist

        On Error GoTo Error_in_Add_to_SS_Mac_Lib
        sc = "1" & vbNewLine & block.Block_name & vbNewLine & block.Input_names & vbNewLine & _
                                block.Output_names & vbNewLine & block.Input_count & vbNewLine & block.Output_count & vbNewLine & Expand_Parts(spec_PARTS) & vbNewLine & Calculate_circuit_netlist_SIM_MSI(spec)
        FileName = App_root & "\Macros\" & block.Block_name & ".txt" 'replace if necessary
        'test for existing macro
        If File_Exists(FileName, True) Then
            reply = MsgBox("Part """ & block.Block_name & """ is already in the Macro Parts Library" & vbCrLf & _
                "Do you want to Overwrite it?", MsgBoxStyle.YesNoCancel, " LDD")
            ' MsgBox returns 6 for Yes, 7 for No and 2 for Cancel; only Yes goes on to overwrite
            ' the file.
            If reply = 6 Then GoTo Here_replace
            If reply = 7 Then Exit Sub
            If reply = 2 Then Exit Sub
        End If

Here_replace: FileNum = FreeFile()
        FileOpen(FileNum, FileName, OpenMode.Output)

        PrintLine(FileNum, sc)

        FileClose(FileNum)

        'Now load the new macro into the library lists 
        Macro_Load_Number = 0 'do the empty library too
        Add_Macros("\Macros", 1)
        Add_Macros("\SS_mac", 2)
        Compute_Macro_Subpt_cnt_totals()
        PartsListBox.Items.Clear()
        PartsListBox.Items.AddRange(partsLB_list)
        ' After a successful save the label stays disabled until something enables it again.
        Enable_AddToLibrary(False)
        Exit Sub


Error_in_Add_to_SS_Mac_Lib:

        MsgBox("Save Error: " & Err.Description)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Besides toggling Enabled, the label's colour shows its state: light blue when available and
    ''' AliceBlue when not.
    ''' </summary>
    Private Sub Enable_AddToLibrary(ByVal ena As Boolean)
        If ena Then
            lblAddToLibrary.Enabled = True
            lblAddToLibrary.BackColor = Color.FromArgb(165, 205, 255)
        Else
            lblAddToLibrary.Enabled = False
            lblAddToLibrary.BackColor = Color.AliceBlue
        End If
    End Sub

    ''' <summary>
    ''' Draws the block symbol as equation text: two blank lines, then each symbol row indented four
    ''' spaces. The rows come from Symbol row 36 + macro_number, whose column 0 holds the row count,
    ''' so macro number 62 reads row 98.
    ''' </summary>
    Private Sub Draw_Block(ByVal macro_number As String, Optional ByVal Call_from_UndoRedo As Boolean = False)
        Dim i, cnt As Integer
        Dim temp_page_str, temp_org_block_SYMBOL_array(,), Indent_string As String

        ' Undo/redo calls skip the push, so stepping through history never adds entries; otherwise
        ' every entry moves up one slot, the oldest is dropped and the current block goes to index
        ' 0.
        If Not Call_from_UndoRedo Then
            'push current block onto the Macro Undo stack
            For i = UBound(UndoRedoStackMacro) To 1 Step -1
                UndoRedoStackMacro(i) = UndoRedoStackMacro(i - 1)
            Next i
            UndoRedoStackMacro(0) = block
        End If

        Indent_string = Space(4)

        Load_Symbol(block) 'Store the LIB block to the block_symbol array
        cnt = 36 + CInt(macro_number)
        txtEquation.Text = vbCrLf & vbCrLf
        For i = 1 To CInt(Symbol(cnt, 0))
            txtEquation.Text = txtEquation.Text & Indent_string & Symbol(cnt, i) & vbCrLf
        Next i
    End Sub

    Private Sub txtSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.Click
        ' Clears the search box on click only after the form has loaded and while First_click is
        ' False.
        If form_loaded And First_click = False Then
            txtSearch.Text = ""
        End If
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' All searching, highlighting and match counting is delegated to textSearch, which
        ' receives this window's search state fields.
        textSearch(txtEquation, txtSearch, lblSearchCount, form_loaded, First_click, fontSizeMem, Search_Count)
    End Sub

    Private Sub mnuOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOptions.Click
        ' Opens the options dialog modally, so this window waits until it closes.
        frmOptions.ShowDialog()
    End Sub

End Class
