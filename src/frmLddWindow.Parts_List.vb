Partial Friend Class frmLddWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the chosen part: checks the 1000 primitive-part limit, asks for a count in frmLddParts,
    ''' appends to spec_PARTS, grows spec_NETLIST with placeholder inputs ahead of the output pin's
    ''' entries, redraws, then selects the next free number in txtEquation.
    ''' </summary>
    Private Sub PartsListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PartsListBox.SelectedIndexChanged
        If form_loaded Then
            Dim part_name_in As String
            Dim part_name_abbrev As String
            Dim part_primitive As Integer
            Dim ii As Integer
            Dim jj As Integer
            Dim subpt_cnt_total As Integer
            Dim allowed_input_count As Integer
            Dim allowed_part_source_numbers As String
            Dim msi_intrnl_netlist As String
            Dim MSI_Output_count As Integer
            Dim MSI_netlist_array() As String
            Dim free_part As Integer
            Dim ptr As Integer
            Dim input_count As Integer
            Dim first_char As String

            part_name_in = PartsListBox.SelectedItem
            ' The placeholder entry is not a part; the user is pointed to Macro Block mode and
            ' nothing is added.
            If Trim(part_name_in) = "- other parts -" Then
                MsgBox("Use the Macro Block mode to create macro/MSI parts from a schematic")
                Return
            End If
            part_name_abbrev = Ldd_Main.Part_Name_Abbrev(part_name_in)
            frmLddParts.Text = "Add Part(s)"
            ' Remaining capacity, e.g. 990 primitives already used gives 10 free and a tooltip of
            ' "1-10".
            free_part = 1000 - spec.Part_count_totl
            allowed_part_source_numbers = "1-" & free_part
            ' Rejects before the dialog opens when even one instance of this part would not fit.
            If free_part < CInt(Ldd_Main.Part_param(part_name_abbrev, "subpt_cnt_total")) Then
                MsgBox("The number of primitive parts cannot exceed the limit of " & 1000)
                Return
            End If
            Call frmLddParts.ToolTip1.SetToolTip(frmLddParts.txtNumberParts, allowed_part_source_numbers)

            input_count = CInt(Ldd_Main.Part_param(part_name_abbrev, "part_inputs"))
            ' Only these six gate types get the "2-10 Inputs" suffix on their description.
            If part_name_abbrev = "and" Or part_name_abbrev = "or" Or part_name_abbrev = "nand" Or part_name_abbrev = "nor" Or part_name_abbrev = "xor" Or part_name_abbrev = "xnor" Then
                frmLddParts.lblPart.Text = Part_Description(spec, part_name_abbrev) & "     2-10  Inputs"
            Else
                frmLddParts.lblPart.Text = Part_Description(spec, part_name_abbrev)
            End If

            ' Limits the typed count to two digits.
            frmLddParts.txtNumberParts.MaxLength = 2
            ' Any result other than Cancel goes on with the count held in LDD_Number_Parts.
            If frmLddParts.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
                If IsNumeric(LDD_Number_Parts) AndAlso CInt(LDD_Number_Parts) >= 1 Then
                    ' Each instance costs subpt_cnt_total primitives, e.g. 990 used plus 3 parts
                    ' of 4 primitives each gives 1002, which is rejected.
                    If spec.Part_count_totl + CInt(LDD_Number_Parts) * CInt(Ldd_Main.Part_param(part_name_abbrev, "subpt_cnt_total")) > 1000 Then
                        MsgBox("The total number of primitive parts cannot exceed the limit of " & 1000)
                        Return
                    End If
                Else
                    MsgBox("Number of Parts must be between 1 and 99")
                    Exit Sub
                End If

                'append to Parts list 
                spec_PARTS_array = Split(spec_PARTS, " ")
                ' Adds one slot; the new part always goes into this last slot.
                ReDim Preserve spec_PARTS_array(UBound(spec_PARTS_array) + 1)
                ' Only rom and ROM4 get a fixed suffix appended to the stored name; all other
                ' parts are stored by abbreviation.
                If part_name_abbrev = "rom" Then
                    part_name_in = part_name_abbrev & "_0101"
                ElseIf part_name_abbrev = "ROM4" Then
                    part_name_in = part_name_abbrev & "_0F0F"
                Else
                    part_name_in = part_name_abbrev
                End If
                ' One instance is stored as the bare name, several as name=count, e.g. "and=3".
                If CInt(LDD_Number_Parts) = 1 Then
                    spec_PARTS_array(UBound(spec_PARTS_array)) = part_name_in
                Else
                    spec_PARTS_array(UBound(spec_PARTS_array)) = part_name_in & "=" & LDD_Number_Parts
                End If

                'update spec_PARTS string
                spec_PARTS = ""
                ' Rebuilds the string with a space before every entry, matching the format the
                ' string already uses.
                For jj = 0 To UBound(spec_PARTS_array)
                    spec_PARTS = spec_PARTS & " " & spec_PARTS_array(jj)
                Next jj
                'Signal Names
                first_char = Part_param(part_name_abbrev, "logic_level")
                ' Each instance adds input_count slots. E.g. netlist [a,b,o1] with one output
                ' input and a 2-input gate grows to [a,b,o1,_,_], then o1 moves to the end and the
                ' gap is filled with the placeholder.
                For ii = 1 To CInt(LDD_Number_Parts)
                    'signal connect names
                    'for simple parts insert extra connects on top of input pins
                    'for other parts insert extra Conn Names in NETLIST
                    ReDim Preserve spec_NETLIST_array(UBound(spec_NETLIST_array) + input_count)
                    ' Copies the output pin's entries input_count places higher, top entry first,
                    ' so no entry is overwritten before it is moved.
                    For jj = spec.Output_conn_input_count To 1 Step -1
                        spec_NETLIST_array(UBound(spec_NETLIST_array) - spec.Output_conn_input_count + jj) = spec_NETLIST_array(UBound(spec_NETLIST_array) - input_count - spec.Output_conn_input_count + jj)
                    Next jj

                    ' Fills the gap left just before the output pin's entries.
                    For jj = 0 To input_count - 1
                        spec_NETLIST_array(UBound(spec_NETLIST_array) - spec.Output_conn_input_count + 1 - input_count + jj) = first_char
                    Next jj
                    ' The string is rebuilt on every pass; only the value after the last instance
                    ' matters.
                    spec_NETLIST = ""
                    For jj = 0 To UBound(spec_NETLIST_array)
                        spec_NETLIST = spec_NETLIST & spec_NETLIST_array(jj) & " "
                    Next jj
                Next ii
                ' Called only after both spec_PARTS and spec_NETLIST have been rebuilt.
                Call Update_and_Draw()


                'put cursor at next free number
                allowed_input_count = spec.Xstim_count + spec.Part_count_totl
                part_primitive = CInt(Part_param(part_name_abbrev, "part_primitive"))
                ' For primitive codes of 21 or more, the target moves back by subpt_cnt_total and
                ' forward by the index in the first of the model's output entries, e.g. 20 - 5 + 3
                ' = 18.
                If part_primitive >= 21 Then
                    msi_intrnl_netlist = Initialize_Constants.MSI_model_netlist(part_primitive)
                    ' Commas become spaces so Split_String_to_Array separates the model's entries.
                    msi_intrnl_netlist = Replace(msi_intrnl_netlist, ",", " ")
                    MSI_netlist_array = Split_String_to_Array(msi_intrnl_netlist)
                    subpt_cnt_total = CInt(Ldd_Main.Part_param(part_name_abbrev, "subpt_cnt_total"))
                    MSI_Output_count = SubMain.Part_Info_Array(part_primitive).MSI_Output_count
                    allowed_input_count = allowed_input_count - subpt_cnt_total + CInt(MSI_netlist_array(UBound(MSI_netlist_array) - MSI_Output_count + 1))
                End If
                ' InStr returns a 1-based position, or 0 when there is no match, and that value is
                ' used directly as the 0-based SelectionStart.
                ptr = InStr(txtEquation.Text, VE & allowed_input_count & Chr(10))
                txtEquation.SelectionStart = ptr
                ' The selection length is the digit count of the target number, e.g. 2 for 18.
                txtEquation.SelectionLength = Len(CStr(allowed_input_count))
            End If
        End If
    End Sub

    Private Sub PartsListBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PartsListBox.MouseEnter
        ' Focus follows the pointer into the list; the MouseLeave handler returns it to
        ' txtEquation.
        PartsListBox.Focus()
    End Sub

    Private Sub PartsListBox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PartsListBox.MouseLeave
        txtEquation.Focus()
    End Sub

    Private Sub ComboBoxEditParts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxEditParts.Click
        ' A click opens the list at once rather than waiting for the arrow.
        ComboBoxEditParts.DroppedDown = True
    End Sub

    Private Sub ComboBoxEditParts_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxEditParts.DropDown
        ' The two actions are loaded fresh on every drop-down; after a choice the selection
        ' handler puts back the single default item.
        ComboBoxEditParts.Items.Clear()
        ComboBoxEditParts.Items.AddRange(New Object() {"Edit Inputs / Properties", "Delete"})
        ComboBoxEditParts_Change_in_Process = True
    End Sub

    Private Sub ComboBoxEditParts_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxEditParts.DropDownClosed
        ComboBoxEditParts_Change_in_Process = False
        txtEquation.Focus()
    End Sub

    ''' <summary>
    ''' Runs the chosen action on the highlighted item: a part number goes to Edit_Part or
    ''' Delete_Part, and the output pin goes to Edit_Conn.
    ''' </summary>
    Private Sub ComboBoxEditParts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxEditParts.SelectedIndexChanged
        If form_loaded Then
            Dim item_in As String
            item_in = ComboBoxEditParts.SelectedItem
            If item_in = "Edit Inputs / Properties" Then
                ' With nothing highlighted, only instructions are shown.
                If LDD_Part_number = "" And LDD_Conn_number = "" Then
                    MBox(vbCrLf & "Select (highlight) a part's output number or the Output pin '>>' and then " & _
                                  " press the Space bar", MBoxButton.OK, " Edit Inputs / Properties", 450, 180)
                ElseIf LDD_Part_number <> "" Then
                    ' A highlighted part number wins over a connector number when both are set.
                    Call Edit_Part(LDD_Part_number)
                ElseIf LDD_Conn_number <> "" Then
                    Call Edit_Conn(LDD_Conn_number)
                End If

            ElseIf item_in = "Delete" Then
                If LDD_Part_number = "" Then
                    MBox(vbCrLf & "Select (highlight) a part's output number and then " & _
                                  " press the Delete key", MBoxButton.OK, "Delete Part", 380, 180)
                ElseIf MsgBox("Delete Part " & LDD_Part_number & " ?", MsgBoxStyle.YesNoCancel, " Delete Part") = MsgBoxResult.Yes Then
                    Call Delete_Part(LDD_Part_number)
                End If
            ElseIf item_in = "Edit Parts / Output" Then
                'win is closing
                Exit Sub

            End If

            'defaults
            ComboBoxEditParts.Items.Clear()
            ' Setting SelectedIndex raises this handler again with "Edit Parts / Output", which
            ' takes the early Exit Sub, so the reset does not loop.
            ComboBoxEditParts.Items.Add("Edit Parts / Output")
            ComboBoxEditParts.SelectedIndex = 0

        End If
    End Sub

    ''' <summary>
    ''' Lets the user retype the output pin's sources: shows them as names in frmLddSignals with a
    ''' hint built from the allowed source range, then converts the entered names to numbers,
    ''' resizes and overwrites the netlist tail, and redraws.
    ''' </summary>
    Private Sub Edit_Conn(ByVal conn_number As String)
        Dim ii As Integer
        Dim msg As String
        Dim conn_number_string As String
        Dim input_signal_names As String
        Dim signal_names_array() As String
        Dim temp_array() As String
        Dim err_msg As String
        Dim get_allwd_part_srcs_string As String
        Dim allowed_part_low As Integer
        Dim allowed_part_high As Integer
        Dim allowed_range As String
        Dim new_input_count As Integer
        Dim tmpptr As Integer
        Dim first_input_ii As Integer

        'get current Signal Names
        err_msg = ""
        input_signal_names = ""
        ' Index of the output pin's first source, e.g. UBound 9 with 2 inputs gives 8.
        first_input_ii = UBound(spec_NETLIST_array) - spec.Output_conn_input_count + 1
        For ii = first_input_ii To UBound(spec_NETLIST_array)
            ' One name per line; out_conn True keeps the connector's own name from replacing a
            ' source.
            input_signal_names = input_signal_names & Convert_Number_to_Name(spec_NETLIST_array(ii), True) & vbLf
        Next ii
        frmLddSignals.txtSignals.Text = input_signal_names
        frmLddSignals.Text = " Edit Output-pin Input"
        get_allwd_part_srcs_string = ""
        allowed_part_high = 0
        ' The allowed-source list is in ascending order, so its last entry is the highest allowed
        ' source number.
        get_allwd_part_srcs_string = Trim(Fn_allwd_part_sources())
        If Not get_allwd_part_srcs_string = "" Then
            temp_array = Split(get_allwd_part_srcs_string, " ")
            allowed_part_high = CInt(temp_array(UBound(temp_array)))
        End If
        allowed_part_low = 0
        ' With no allowed part sources, only stimulus input numbers up to Xstim_count are offered.
        If allowed_part_high > 0 Then
            allowed_part_low = allowed_part_high
        Else
            allowed_part_low = spec.Xstim_count
        End If
        allowed_range = "1-" & CStr(50) & " inputs"
        ' The hint text depends on whether the circuit has stimulus inputs, parts, both or
        ' neither.
        If spec.Xstim_count = 0 And spec.Part_count_totl = 0 Then
            msg = vbCrLf & "Output pin " & vbCrLf & _
                  "Use '0', '1' or 'x' to specify a Logic 0,1,X to be output"
        ElseIf spec.Xstim_count > 0 And spec.Part_count_totl = 0 Then
            msg = "Output pin" & _
            "        " & allowed_range & vbCrLf & _
                  "Use an Input Signal name or Input number 1-" & allowed_part_low & _
                      " to specify signals to be output"
        ElseIf spec.Xstim_count = 0 And spec.Part_count_totl > 0 Then
            msg = "Output pin" & _
            "        " & allowed_range & vbCrLf & _
                  "Use a part number 1-" & allowed_part_low & " to specify signals to be output"
        Else
            msg = "Output pin" & _
            "        " & allowed_range & vbCrLf & _
                  "Use an Input Signal name or source number 1-" & allowed_part_low & _
                      " to specify signals to be output"
        End If
        frmLddSignals.Label1.Text = msg
        If frmLddSignals.ShowDialog() <> System.Windows.Forms.DialogResult.Cancel Then
            ' If the text came back unchanged, the netlist is left as it is.
            If input_signal_names <> LDD_Signal_Names Then
                'process names
                'check, edit (existing), append (namelist larger) or delete (namelist smaller) pins
                conn_number_string = LDD_Signal_Names
                signal_names_array = Split_String_to_Array(conn_number_string)
                ' Change in input count, e.g. 2 existing and 3 entered gives +1, 3 existing and 1
                ' entered gives -2; ReDim Preserve grows or shrinks the tail by that amount.
                new_input_count = UBound(signal_names_array) + 1 - spec.Output_conn_input_count

                If new_input_count <> 0 Then
                    ReDim Preserve spec_NETLIST_array(UBound(spec_NETLIST_array) + new_input_count)
                End If
                For ii = first_input_ii To UBound(spec_NETLIST_array)
                    ' Entry ii - first_input_ii of the typed list lands in netlist slot ii, so the
                    ' typed order becomes the pin's input order.
                    spec_NETLIST_array(ii) = Convert_Name_to_Number(signal_names_array(ii - first_input_ii), err_msg)
                Next ii

                'update spec_NETLIST string
                spec_NETLIST = ""
                For ii = 0 To UBound(spec_NETLIST_array)
                    spec_NETLIST = spec_NETLIST & spec_NETLIST_array(ii) & " "
                Next ii

                Call Update_and_Draw()

                'put cursor at conn and hilite part number
                tmpptr = InStr(txtEquation.Text, ">>")
                ' Moves the 1-based InStr position to the 0-based SelectionStart and selects both
                ' characters of ">>".
                txtEquation.SelectionStart = tmpptr - 1
                txtEquation.SelectionLength = 2
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns a netlist entry into display text: H, L and X become quoted constants, numbers up to
    ''' Xstim_count become stimulus names (so "2" gives the second name), and other numbers are
    ''' returned unchanged.
    ''' </summary>
    Private Function Convert_Number_to_Name(ByVal number_in As String, _
                      Optional ByVal out_conn As Boolean = False) As String
        'numbers 1-xstim_count => xstim_name
        'last number (if it is Not Part# or H/L/X constant) => con_name
        'part_numbers or H/L/X constants => return number_in
        'unknown name=> error

        Dim xnames_array() As String

        If UCase(number_in) = "H" Then
            Convert_Number_to_Name = "'1'"
        ElseIf UCase(number_in) = "L" Then
            Convert_Number_to_Name = "'0'"
        ElseIf UCase(number_in) = "X" Then
            Convert_Number_to_Name = "'X'"
        Else
            ' The expanded name list is 0-based while stimulus numbers start at 1, hence the -1
            ' below.
            xnames_array = Expand_and_Split_names_array(spec_IN_OUT_SIGNALS_names_array, 1)
            If CInt(number_in) <= spec.Xstim_count Then
                Convert_Number_to_Name = xnames_array(CInt(number_in) - 1)
            ElseIf Not out_conn And spec.Output_conn_input_count = 1 And _
                        number_in = spec_NETLIST_array(UBound(spec_NETLIST_array)) Then
                ' The connector name is substituted only when out_conn is False, the pin has a
                ' single input and the number equals the last netlist entry.
                Convert_Number_to_Name = spec.Output_conn_name
            ElseIf IsNumeric(number_in) Then
                Convert_Number_to_Name = number_in
            Else
                Convert_Number_to_Name = ""
            End If
        End If
    End Function

    ''' <summary>
    ''' Inverse of Convert_Number_to_Name. Every failure returns an empty string and sets err_msg,
    ''' which name_number_OK reports to the user.
    ''' </summary>
    Private Function Convert_Name_to_Number(ByVal name_in As String, _
                                            ByRef err_msg As String) As String
        'numbers returned
        'name_in in xnames => xstim number
        'name_in = conn_name => part_number
        'name_in = H/L/X single character number (without single quotes)
        '  to indicate constant
        'else error

        Dim ii As Integer
        Dim xnames_array() As String
        Dim group_member_names_array() As String
        Dim temp_names_string As String

        'name_in = "'0'" => "L"
        If IsNumeric(name_in) Then
            ' Numbers pass through with no range check; name_number_OK checks numeric entries
            ' separately before they get here.
            Convert_Name_to_Number = name_in
        ElseIf name_in = "'0'" Then
            Convert_Name_to_Number = "L"
        ElseIf name_in = "'1'" Then
            Convert_Name_to_Number = "H"
        ElseIf UCase(name_in) = "'X'" Then
            ' x is matched in any case, while '0' and '1' must match exactly.
            Convert_Name_to_Number = "X"
        ElseIf UCase(name_in) = UCase(spec.Output_conn_name) Then
            'part number
            If spec.Output_conn_input_count > 1 Then
                ' The connector name stands for its source only when the pin has exactly one
                ' input; that source is the last netlist entry.
                err_msg = "The connector name """ & name_in & _
                    """ cannot be used as an input because the connector has more than (1) input"""
                Convert_Name_to_Number = ""
            Else
                Convert_Name_to_Number = spec_NETLIST_array(UBound(spec_NETLIST_array))
            End If
        ElseIf InStr(name_in, ":") >= 1 Then
            'group entered
            group_member_names_array = Expand_and_Split_names_array(New String() {name_in}, 0)
            ' The group is expanded only to show its member names in the message; a group entry
            ' always fails.
            temp_names_string = ""
            For ii = 0 To UBound(group_member_names_array)
                temp_names_string = temp_names_string & group_member_names_array(ii) & " "
            Next ii
            temp_names_string = Trim(temp_names_string)

            err_msg = _
                "Group Name entry is currently not supported for Edit Parts.  Please enter individual names of the group " & _
                Chr(34) & name_in & Chr(34) & ", for example: " & temp_names_string

            Convert_Name_to_Number = ""

        Else
            ' Match is case-insensitive and returns the 1-based position, e.g. list [A,B,C,OUT]
            ' maps "b" to "2"; the last entry is the output word and is rejected.
            xnames_array = Expand_and_Split_names_array(spec_IN_OUT_SIGNALS_names_array, 0)
            For ii = 0 To UBound(xnames_array)
                If ii <> UBound(xnames_array) Then
                    'skip last one, it is Con output
                    If UCase(name_in) = UCase(xnames_array(ii)) Then
                        Convert_Name_to_Number = CStr(ii + 1)
                        Exit Function
                    End If
                ElseIf UCase(name_in) = UCase(xnames_array(ii)) Then
                    err_msg = "Comparison Word name " & Chr(34) & name_in & Chr(34) & " cannot be used as a circuit input"
                    Convert_Name_to_Number = ""
                    Exit Function
                End If
            Next ii
            ' Reached only when no name in the list matched.
            err_msg = "name " & Chr(34) & name_in & Chr(34) & " does not exist"
            Convert_Name_to_Number = ""
        End If
    End Function

    ''' <summary>
    ''' Source numbers run on from Xstim_count, one per primitive in part order. Simple parts list
    ''' each number; MSI parts list only sub-parts named in the model's output entries. E.g. 3
    ''' inputs, one gate, then a 3-primitive MSI with output "3" gives " 4 7 ".
    ''' </summary>
    Private Function Fn_allwd_part_sources() As String
        'used for Edit Conn
        'returns the source numbers from other parts/Xstim that are allowed as inputs to the Conn name
        'concatenated in the form " 2 3 4 5 6 " (with trailing space for Instring)
        Dim ii As Integer
        Dim jj As Integer
        Dim kk As Integer
        Dim part_qty As Integer
        Dim output_count As Integer
        Dim part_primitive As String
        Dim allowed_input_count As Integer
        Dim allowed_part_sources As String
        Dim subpt_cnt_total As Integer
        Dim part_name_in As String
        Dim msi_intrnl_netlist As String
        Dim MSI_netlist_array() As String
        Dim MSI_output_connects_array() As String

        allowed_input_count = 1
        allowed_part_sources = " "
        For ii = 0 To UBound(spec_PARTS_array)
            part_name_in = spec_PARTS_array(ii)
            ' An empty entry ends the scan with an empty result, so no part sources are reported.
            If part_name_in = "" Then
                Fn_allwd_part_sources = ""
                Exit Function
            End If
            ' Part_param gets the stored entry, so a name=count entry such as "nand=4" supplies
            ' its own quantity.
            part_qty = CInt(Part_param(part_name_in, "part_qty"))
            output_count = CInt(Part_param(part_name_in, "output_count"))
            part_primitive = Part_param(part_name_in, "part_primitive")
            subpt_cnt_total = CInt(Part_param(part_name_in, "subpt_cnt_total"))
            For jj = 1 To part_qty
                If subpt_cnt_total = 1 Then
                    allowed_part_sources = allowed_part_sources & (spec.Xstim_count + allowed_input_count) & " "
                    allowed_input_count = allowed_input_count + 1
                Else
                    msi_intrnl_netlist = Initialize_Constants.MSI_model_netlist(CInt(part_primitive))
                    msi_intrnl_netlist = Replace(msi_intrnl_netlist, ",", " ")
                    MSI_netlist_array = Split_String_to_Array(msi_intrnl_netlist)
                    ' The model's last output_count entries are the MSI part's output sub-part
                    ' positions.
                    ReDim MSI_output_connects_array(output_count - 1)
                    For kk = 0 To output_count - 1
                        MSI_output_connects_array(kk) = MSI_netlist_array(kk + UBound(MSI_netlist_array) - output_count + 1)
                    Next kk
                    Dim MSI_output_connects_string As String
                    ' Padding with spaces makes " k " match only whole numbers, so 1 does not
                    ' match 12.
                    MSI_output_connects_string = " "
                    For kk = 0 To UBound(MSI_output_connects_array)
                        MSI_output_connects_string = MSI_output_connects_string & MSI_output_connects_array(kk) & " "
                    Next kk
                    For kk = 1 To subpt_cnt_total
                        If InStr(MSI_output_connects_string, " " & kk & " ") >= 1 Then
                            allowed_part_sources = allowed_part_sources & (spec.Xstim_count + allowed_input_count) & " "
                        End If
                        ' The counter advances for every sub-part, output or not, so later parts
                        ' keep correct numbers.
                        allowed_input_count = allowed_input_count + 1
                    Next kk
                End If
            Next jj
        Next ii

        Fn_allwd_part_sources = allowed_part_sources
    End Function

    Private Function src_allwd(ByVal pt_num As String) As Boolean
        ' The whole source list is rebuilt on every call and the number is matched as a
        ' space-bounded token.
        src_allwd = InStr(Fn_allwd_part_sources(), " " & Trim(pt_num) & " ") >= 1
    End Function

    ''' <summary>
    ''' Checks every entered source and shows a message for the first bad one, returning False; True
    ''' only when all entries pass.
    ''' </summary>
    Friend Function name_number_OK(ByVal names_array() As String) As Boolean
        Dim ii As Integer
        Dim allowed_part_sources_string As String
        Dim allowed_part_low As Integer
        Dim allowed_part_high As Integer
        Dim err_message As String
        Dim temp_array() As String

        allowed_part_sources_string = ""
        allowed_part_high = 0
        allowed_part_sources_string = Trim(Fn_allwd_part_sources())
        If Not allowed_part_sources_string = "" Then
            temp_array = Split(allowed_part_sources_string, " ")
            ' Highest allowed source number; with none, the limit falls back to Xstim_count.
            allowed_part_high = CInt(temp_array(UBound(temp_array)))
        End If
        allowed_part_low = 0
        If allowed_part_high > 0 Then
            allowed_part_low = allowed_part_high
        Else
            allowed_part_low = spec.Xstim_count
        End If
        err_message = ""
        For ii = 0 To UBound(names_array)
            If IsNumeric(names_array(ii)) Then
                ' Numbers below 1, such as "0", are rejected with a hint to use the quoted
                ' constants.
                If CInt(names_array(ii)) < 1 Then
                    MsgBox("Number " & Chr(34) & names_array(ii) & Chr(34) & " should be '0', '1' or 'x'")
                    Return False
                ElseIf CInt(names_array(ii)) > allowed_part_low Then
                    ' E.g. a limit of 7 and entry "9" gives "should be 1-7"; with a limit of 0,
                    ' only constants are suggested.
                    If allowed_part_low > 0 Then
                        MsgBox("Number " & Chr(34) & names_array(ii) & Chr(34) & " should be 1-" & allowed_part_low)
                        Return False
                    Else
                        MsgBox("Number " & Chr(34) & names_array(ii) & Chr(34) & " should be '0', '1' or 'x'")
                        Return False
                    End If
                ElseIf CInt(names_array(ii)) > spec.Xstim_count Then
                    ' Numbers above the stimulus range must appear in the allowed list, e.g. with
                    ' " 4 7 " the entry 5 is an internal part number.
                    If Not src_allwd(names_array(ii)) Then
                        MsgBox("Number " & Chr(34) & names_array(ii) & Chr(34) & " is an internal part number")
                        Return False
                    End If
                End If
            Else
                ' Names are checked by converting them; the converter's err_message is what the
                ' user sees.
                If Convert_Name_to_Number(names_array(ii), err_message) = "" Then
                    MsgBox(err_message)
                    Return False
                End If
            End If
        Next ii

        Return True
    End Function

End Class
