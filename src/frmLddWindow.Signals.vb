Imports SpecRecord_h
Imports Ldd_Part_record_h
Imports Ldd_Part_Netlist_Record
Imports LddSub

Partial Class frmLddWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lets the user rename input names and the Output name without changing their number or
    ''' grouping, then writes the names back and redraws.
    ''' </summary>
    Private Sub Signal_Rename()

        Dim i As Integer
        ' Index of the first comparison entry; the entries before it are input signals or groups.
        Dim CSNAInx As Integer = spec_IN_OUT_SIGNALS_names_array_compare_start_inx()
        ' Counts individual spec signals, passing the number of comparison entries so that they
        ' are left out of the count.
        Dim SignalCountSpec As Integer = Count_normal_and_grouped_signal_names(spec_IN_OUT_SIGNALS_names_array, UBound(spec_IN_OUT_SIGNALS_names_array) - CSNAInx + 1)
        Dim names_text As String = ""
        Dim Signals_String As String
        Dim Words() As String
        Dim OutputSignalNameMaxLen As Integer
        Dim SignalCount As Integer
        Dim SignalCountChange As Integer

        ' The dialog gets the input entries one per line, then the Output name last, so Words must
        ' end with the Output name.
        For i = 0 To CSNAInx - 1
            names_text = names_text & spec_IN_OUT_SIGNALS_names_array(i) & vbLf
        Next
        names_text = names_text & spec.Output_conn_name & vbLf

        frmLddSignals.txtSignals.Text = names_text
        frmLddSignals.Text = " Rename Signals"
        frmLddSignals.Label1.Text = "Rename one or more signals/signal groups" & vbCrLf _
                                  & "Do not add or delete signals" & vbCrLf _
                                  & "The last name is the Output signal"

        If frmLddSignals.ShowDialog() = DialogResult.Cancel Then Exit Sub
        ' Text built with the same vbLf separators comes back identical when nothing was edited,
        ' so an unchanged dialog does nothing.
        If names_text = Ldd_Main.LDD_Signal_Names Then Exit Sub
        Signals_String = Ldd_Main.LDD_Signal_Names

        Words = Split_String_to_Array(Signals_String)

        If Words(0) = "" Then
            MsgBox("Rename error - All signals were deleted")
            Exit Sub
        End If

        ' The output part is written as "conn_" plus this name, so the name is held to 32 - 5 = 27
        ' characters to keep the part name within 32.
        OutputSignalNameMaxLen = 32 - Len("conn_")
        If Len(Words(UBound(Words))) > OutputSignalNameMaxLen Then
            MsgBox("Rename error - The Output signal cannot have more than " & OutputSignalNameMaxLen & " characters")
            Exit Sub
        End If

        If Name_OK(Signals_String, Words) = False Then Exit Sub

        ' Words ends with the Output name, so 1 trailing entry is passed, matching the spec count,
        ' which leaves out the comparison entries.
        SignalCount = Count_normal_and_grouped_signal_names(Words, 1)
        SignalCountChange = SignalCount - SignalCountSpec

        If SignalCountChange <> 0 Then
            MsgBox("Rename error - Input signals were added or deleted")
            Exit Sub
        Else
            ' Words holds CSNAInx input entries plus the Output name, so its upper bound must
            ' equal CSNAInx; e.g. 3 inputs give UBound 3.
            If CSNAInx <> UBound(Words) Then
                MsgBox("Rename error - signal groups were added or deleted")
                Exit Sub
            Else
                'check for moved groups or moved members of groups
                For i = 0 To UBound(Words) - 1
                    ' An entry containing ":" is a group; each position must keep its group or
                    ' non-group kind, so a group cannot be moved or changed into a single signal.
                    Dim spec_group As Boolean = (InStr(spec_IN_OUT_SIGNALS_names_array(i), ":") >= 1)
                    Dim new_group As Boolean = (InStr(Words(i), ":") >= 1)
                    If spec_group And Not new_group _
                    Or Not spec_group And new_group _
                    Then
                        MsgBox("Rename error - signal groups were created, deleted, or moved")
                        Exit Sub
                    End If
                Next
            End If
        End If

        ' A change count of 0 makes IN_OUT_SIGNALS_Update copy the names in place and take the
        ' last word as the new Output name.
        IN_OUT_SIGNALS_Update(Words, SignalCountChange)

        Update_and_Draw()
    End Sub
    ''' <summary>
    ''' Lets the user remove input signals or groups, renumbers the netlist around the removed
    ''' inputs, rebuilds the signal list and redraws.
    ''' </summary>
    Private Sub Signal_Delete()

        Dim i As Integer
        Dim CSNAInx As Integer = spec_IN_OUT_SIGNALS_names_array_compare_start_inx()
        Dim SignalCountSpec As Integer = Count_normal_and_grouped_signal_names(spec_IN_OUT_SIGNALS_names_array, UBound(spec_IN_OUT_SIGNALS_names_array) - CSNAInx + 1)
        Dim names_text As String = ""
        Dim Signals_String As String
        Dim Words() As String
        Dim SignalCount As Integer
        Dim SignalCountChange As Integer
        Dim MemberCountChange As Integer
        Dim Words_expanded() As String

        ' Only the input entries are shown, so the comparison entries and the Output name cannot
        ' be deleted here.
        For i = 0 To CSNAInx - 1
            names_text = names_text & spec_IN_OUT_SIGNALS_names_array(i) & vbLf
        Next

        frmLddSignals.txtSignals.Text = names_text
        frmLddSignals.Text = " Delete Signals"
        frmLddSignals.Label1.Text = vbCrLf & "Delete one or more Input signals/signal groups" & vbCrLf & vbCrLf _
                                         & "Do not Add/Rename signals"

        If frmLddSignals.ShowDialog() = DialogResult.Cancel Then Exit Sub
        If names_text = Ldd_Main.LDD_Signal_Names Then Exit Sub
        Signals_String = Ldd_Main.LDD_Signal_Names

        Words = Split_String_to_Array(Signals_String)

        ' An empty first word means every input was removed, so the entry change is minus the old
        ' input entry count.
        If Words(0) = "" Then
            MemberCountChange = 0 - CSNAInx
        Else
            MemberCountChange = UBound(Words) + 1 - CSNAInx
        End If
        ' Words here holds only inputs, so 0 trailing entries are passed to the count.
        SignalCount = Count_normal_and_grouped_signal_names(Words, 0)
        SignalCountChange = SignalCount - SignalCountSpec

        ' Deletion proceeds only when the individual signal count drops; a negative change is
        ' required, and a positive one is rejected.
        If SignalCountChange <> 0 Then
            If SignalCountChange > 0 Then
                MsgBox("Delete error - signals were added")
                Exit Sub
            End If

            'SignalCountChange < 0.  Delete SignalCountChange members from spec signal names to get NEW SIGNALS array.
            'EX changes alphabet(...END) array to alphabet(...ABCD)  where ...END is NEW SIGNALS and ...ABCD is NEW SIGNALS followed by 4 deleted signals.  
            ReDim Preserve Words(UBound(spec_IN_OUT_SIGNALS_names_array) + MemberCountChange)
            ' Copies the comparison entries from the end of the spec names onto the end of Words;
            ' e.g. spec A B C D CMP(0:3) with CSNAInx 4 and kept A C gives MemberCountChange -2,
            ' UBound 2, and Words A C CMP(0:3).
            For i = 0 To (UBound(spec_IN_OUT_SIGNALS_names_array) - CSNAInx + 1) - 1
                Words(UBound(Words) - i) = spec_IN_OUT_SIGNALS_names_array(UBound(spec_IN_OUT_SIGNALS_names_array) - i)
            Next

            'update part netlists and assign Words array to Netlists
            Words_expanded = Expand_and_Split_names_array(Words, 0)
            ' Netlist_Update compares expanded member names, so grouped inputs are matched member
            ' by member.
            Netlist_Update(Words_expanded, SignalCountChange)

            'update spec.IN_OUT_SIGNALS text
            IN_OUT_SIGNALS_Update(Words, MemberCountChange)
            Update_and_Draw()
        End If

    End Sub

    ''' <summary>
    ''' Lets the user add, delete or rename the comparison entries at the end of the signal list,
    ''' then checks their grouping and resizes the name and vector arrays to match.
    ''' </summary>
    Private Sub Comparison_Edit()
        Dim i As Integer
        Dim CSNAInx As Integer = spec_IN_OUT_SIGNALS_names_array_compare_start_inx()
        Dim names_text As String = ""
        Dim tempstr As String = ""
        Dim words1() As String
        Dim Signals_String As String
        Dim Words() As String
        Dim wcount As Integer
        Dim UBWords_change As Integer
        ' The old comparison entries are collected both as dialog lines and as a space-joined
        ' string that is split into words1, to be sized against the new list.
        For i = CSNAInx To UBound(spec_IN_OUT_SIGNALS_names_array)
            names_text = names_text & spec_IN_OUT_SIGNALS_names_array(i) & vbLf
            tempstr = tempstr & spec_IN_OUT_SIGNALS_names_array(i) & " "
        Next
        words1 = Split(RTrim(tempstr))

        frmLddSignals.txtSignals.Text = names_text
        frmLddSignals.Text = " Comparison Word Edit"
        frmLddSignals.Label1.Text = "Add, Delete or Rename comparison words" & vbCrLf _
            & "1 - 50 words are allowed.  For more than (1) word, all words must be in Groups" _
            & " with the same prefix: COMP(0:3)  COMP(4:5)  COMP(8:8) ..."

        If frmLddSignals.ShowDialog() = DialogResult.Cancel Then Exit Sub
        If names_text = Ldd_Main.LDD_Signal_Names Then Exit Sub
        Signals_String = Ldd_Main.LDD_Signal_Names

        Words = Split_String_to_Array(Signals_String)

        If Words(0) = "" Then
            MsgBox("Comparison Word error - at least (1) compare word or group is required")
            Exit Sub
        End If

        If Name_OK(Signals_String, Words) = False Then Exit Sub

        ' Counts group entries; the list must have either no groups or only groups.
        wcount = 0
        For i = 0 To UBound(Words)
            If InStr(Words(i), ":") >= 1 Then wcount = wcount + 1
        Next
        If wcount <> 0 And wcount <> (UBound(Words) + 1) Then
            MsgBox("Comparison Word error - if any word is a group, all words must be a group")
            Exit Sub
        End If

        ' With more than one group, each must share the first group's prefix through the opening
        ' parenthesis, e.g. COMP(0:3) and COMP(4:5).
        If wcount > 1 Then
            For i = 0 To UBound(Words)
                If Name_header_thru_parens(Words(i)) <> Name_header_thru_parens(Words(0)) Then
                    Dim parensInx As Integer = InStrRev(Words(0), "(")
                    MsgBox("Comparison Word error - all comparison word Groups must have the same prefix, such as """ & Strings.Left(Words(0), parensInx) & " """)
                    Exit Sub
                End If
            Next
        End If

        ' Positive when entries were added, negative when removed; e.g. 2 old words and 3 new
        ' gives 1.
        UBWords_change = UBound(Words) - UBound(words1)

        If UBWords_change Then
            ' ReDim Preserve keeps the inputs and the leading comparison entries; a negative
            ' change drops the trailing names and their vectors.
            ReDim Preserve spec_IN_OUT_SIGNALS_names_array(UBound(spec_IN_OUT_SIGNALS_names_array) + UBWords_change)
            ReDim Preserve spec_IN_OUT_SIGNALS_vector_array(UBound(spec_IN_OUT_SIGNALS_vector_array) + UBWords_change)
        End If

        For i = 0 To UBound(Words)
            ' New comparison names overwrite the slots from CSNAInx on, so a rename keeps the
            ' vector already at that slot.
            spec_IN_OUT_SIGNALS_names_array(CSNAInx + i) = Words(i)
        Next

        'If UB change, append Len(comp words) of "0" to the IN_OUT_SIGNAL vector value.
        'if UB decrease, the IN_OUT_SIGNAL vector values vanish.
        If UBWords_change > 0 Then
            ' The vector of entry 0 with spaces, line breaks and semicolons removed gives the
            ' vector length; each added entry gets that many "0" characters.
            Dim comps_len As Integer = Len(Replace(Replace(Replace(Replace(spec_IN_OUT_SIGNALS_vector_array(0), " ", ""), vbCrLf, ""), vbLf, ""), ";", ""))
            Dim EndZerosStr As String = New String("0", comps_len)

            For i = UBound(spec_IN_OUT_SIGNALS_vector_array) - UBWords_change + 1 To UBound(spec_IN_OUT_SIGNALS_vector_array)
                spec_IN_OUT_SIGNALS_vector_array(i) = EndZerosStr
            Next

        End If

        Update_and_Draw()
    End Sub

    ''' <summary>
    ''' Rejects the whole list on the first bad name: over 32 characters, numeric, a spec section
    ''' keyword in any case, or a repeat among expanded group members.
    ''' </summary>
    Private Function Name_OK(ByRef names As String, ByRef names_array() As String) As Boolean
        'test names array for > 32 characters.  Can't > 32 be problem with load/save spec
        Dim i, j As Integer

        For i = 0 To UBound(names_array)
            If Len(names_array(i)) > (32) Then
                MsgBox("signal name is > " & 32 & " characters")
                Return False
            End If
            If IsNumeric(names_array(i)) = True Then
                MsgBox("signal name is a number")
                Return False
            End If
            If StrComp(names_array(i), "IN_OUT_SIGNALS", vbTextCompare) = 0 _
              Or StrComp(names_array(i), "PARTS", vbTextCompare) = 0 _
              Or StrComp(names_array(i), "NETLIST", vbTextCompare) = 0 _
              Or StrComp(names_array(i), "OPTIONS", vbTextCompare) = 0 _
              Or StrComp(names_array(i), "END_OF_SPEC", vbTextCompare) = 0 _
            Then
                MsgBox("""" & names_array(i) & """ is a SIM/SYN Section name")
                Return False
            End If
        Next

        'test names array - group and memeber names for repeated signal name
        Dim names_expand() As String
        ' Groups are expanded to member names so that a member repeating a plain signal, or
        ' another group's member, is caught.
        names_expand = Expand_and_Split_names_array(names_array, 0)

        If names_expand(0) = "" Then Return False

        For i = 0 To UBound(names_expand) - 1
            For j = i + 1 To UBound(names_expand)
                ' Comparison ignores case, so "a" and "A" count as repeats.
                If UCase(names_expand(i)) = UCase(names_expand(j)) Then
                    MsgBox("signal name """ & names_expand(i) & """ is repeated")
                    Return False
                End If
            Next
        Next

        Return (True)

    End Function

    ''' <summary>
    ''' Renumbers the numeric netlist tokens after a signal count change; only netlist numbers are
    ''' changed, and the IN_OUT_SIGNALS names are left alone.
    ''' </summary>
    Private Sub Netlist_Update(ByRef names_array() As String, ByRef change_count As Integer)

        'SignalCountChange > 0. All NEW SIGNALS numerical netlist values > UB(OLD SIGNALS) are increased by SignalCountChange.
        'EX changes L 0 X to L 0 AA
        'SignalCountChange < 0. Remove all NEW SIGNALS numerical netlist values > UB(OLD SIGNALS) by SignalCountChange.
        'EX changes L 0 AA to L 0 X

        If change_count > 0 Then
            spec_NETLIST = ""
            For i As Integer = 0 To UBound(spec_NETLIST_array)
                If IsNumeric(spec_NETLIST_array(i)) Then
                    ' Numbers up to Xstim_count are input signals and are kept; higher numbers are
                    ' shifted by the count change.
                    If CInt(spec_NETLIST_array(i)) > spec.Xstim_count Then
                        spec_NETLIST_array(i) = CInt(spec_NETLIST_array(i)) + change_count
                    End If
                End If
                spec_NETLIST = spec_NETLIST & spec_NETLIST_array(i) & " "
            Next
            spec_NETLIST = Trim(spec_NETLIST)
        End If

        If change_count < 0 Then
            Dim inp_sig_name As String
            Dim netlist_sig_num As Integer
            ' Shifts are gathered per token and applied after all removed inputs are handled, so
            ' every comparison uses the original numbering.
            Dim NewSigDelta(UBound(spec_NETLIST_array)) As Integer

            For i As Integer = 0 To UBound(spec_NETLIST_array)
                NewSigDelta(i) = 0
            Next
            Dim spec_IN_OUT_SIGNALS_names_array_expand() As String = Expand_and_Split_names_array(spec_IN_OUT_SIGNALS_names_array, 0)

            'For each spec_IN_OUT_SIGNALS input signal name, check if input signal name is in new names_array
            For invar_inx = 1 To spec.Xstim_count
                inp_sig_name = spec_IN_OUT_SIGNALS_names_array_expand(invar_inx - 1)
                Dim name_found As Boolean = False
                For i As Integer = 0 To UBound(names_array)
                    If inp_sig_name = names_array(i) Then
                        name_found = True
                    End If
                Next

                If name_found = False Then
                    'For input signal names is spec_IN_OUT_SIGNALS_names_array not found in names_array, check if spec_NETLIST_array element(s) = 
                    '    1) invar_inx.  If found, replace int spec_NETLIST_array element with last PARTS input pin value
                    '    2) > invar_inx.  If netlist element > invar_inx, decrease netlist element by 1.
                    For i As Integer = 0 To UBound(spec_NETLIST_array)
                        If IsNumeric(spec_NETLIST_array(i)) Then
                            netlist_sig_num = CInt(spec_NETLIST_array(i))
                            If netlist_sig_num = invar_inx Then
                                ' Tokens in the last Output_conn_input_count positions feed the
                                ' output part and get "L"; others get the sink part's logic_level
                                ' parameter.
                                If i >= UBound(spec_NETLIST_array) - spec.Output_conn_input_count + 1 Then
                                    spec_NETLIST_array(i) = "L"
                                Else
                                    spec_NETLIST_array(i) = Part_param(Netlist_Part_Name(i), "logic_level")
                                End If
                            ElseIf netlist_sig_num > invar_inx Then
                                ' E.g. inputs A B C D with B removed: tokens 2 are replaced, and
                                ' 3, 4 and 5 end up as 2, 3 and 4.
                                NewSigDelta(i) -= 1
                            End If
                        End If
                    Next
                End If
            Next

            'remove unreferenced numerical string netlist number values and re-construct netlist string.
            For i As Integer = 0 To UBound(NewSigDelta)
                If IsNumeric(spec_NETLIST_array(i)) Then
                    spec_NETLIST_array(i) = CInt(spec_NETLIST_array(i)) + NewSigDelta(i)
                End If
            Next
            spec_NETLIST = ""
            For i As Integer = 0 To UBound(spec_NETLIST_array)
                spec_NETLIST = spec_NETLIST & spec_NETLIST_array(i) & " "
            Next
            spec_NETLIST = Trim(spec_NETLIST)
        End If

    End Sub
    ''' <summary>
    ''' Returns the sink part whose netlist holds the given flat position, or "" when the position
    ''' is past every record; e.g. netlists "1,2" and "3 4,5" cover positions 0-1 and 2-4.
    ''' </summary>
    Private Function Netlist_Part_Name(ByVal netlist_inx As Integer) As String
        Dim i As Integer
        Dim netlist_vector_count As Integer = 0

        For i = 0 To UBound(spec_PART_NETLIST_array)
            ' Each record holds one more entry than its separator count.
            netlist_vector_count += comma_count(spec_PART_NETLIST_array(i).Netlist) + 1
            If netlist_vector_count - 1 >= netlist_inx Then
                Return (spec_PART_NETLIST_array(i).Sink_part)
            End If
        Next
        Return ("")
    End Function
    ''' <summary>
    ''' Counts both commas and spaces, since either separates entries in a part netlist.
    ''' </summary>
    Private Function comma_count(ByVal netlist As String) As Integer
        Dim i As Integer
        Dim count As Integer = 0

        For i = 1 To Len(netlist)
            If (Mid(netlist, i, 1) = ",") Or (Mid(netlist, i, 1) = " ") Then count += 1
        Next
        Return (count)
    End Function
    ''' <summary>
    ''' Writes the edited names into the spec arrays; zero copies names in place, positive inserts
    ''' zero vectors for new inputs, negative keeps the vectors of surviving names in order.
    ''' </summary>
    Private Sub IN_OUT_SIGNALS_Update(ByRef names_array() As String, ByRef change_count As Integer)
        Dim i As Integer
        Dim bdash_str As String

        If change_count = 0 Then
            ' The last word is the Output name, so only the entries before it are copied into the
            ' name array.
            For i = 0 To UBound(names_array) - 1
                spec_IN_OUT_SIGNALS_names_array(i) = names_array(i)
            Next
            spec.Output_conn_name = names_array(UBound(names_array))

        ElseIf change_count > 0 Then
            'append signal names and signal names vectors to spec_IN_OUT_SIGNALS_names_array and spec_IN_OUT_SIGNALS_names_array for each
            'name in names array.  If any IN_OUT_SIGNALS already in names_array, do not append.
            'finally change spec_IN_OUT_SIGNALS_names_array to names_array.

            Dim spec_names_UB As Integer = UBound(spec_IN_OUT_SIGNALS_names_array)
            Dim spec_names_array_CSNAInx As Integer = spec_IN_OUT_SIGNALS_names_array_compare_start_inx()
            Dim spec_signal_count_spec_group As Integer = spec_names_UB - spec_names_array_CSNAInx + 1
            ReDim spec_IN_OUT_SIGNALS_names_array(UBound(names_array))
            System.Array.Copy(names_array, spec_IN_OUT_SIGNALS_names_array, UBound(names_array) + 1)

            ' Saves the comparison vectors before the name array is replaced, since they move to
            ' the new end of the list.
            Dim spec_group_signal_vector(spec_signal_count_spec_group - 1) As String

            For i = 0 To UBound(spec_group_signal_vector)
                spec_group_signal_vector(i) = spec_IN_OUT_SIGNALS_vector_array(spec_names_array_CSNAInx + i)
            Next

            'set any vectors not in spec_IN_OUT_SIGNALS_vector_array to zeros.
            Dim bdash_len As Integer = Len(Replace(Replace(Replace(Replace(spec_IN_OUT_SIGNALS_vector_array(0), " ", ""), vbCrLf, ""), Chr(10), ""), ";", ""))
            bdash_str = New String("0", bdash_len)

            ReDim Preserve spec_IN_OUT_SIGNALS_vector_array(UBound(names_array))
            ' E.g. 3 inputs plus 2 comparison entries growing to 5 inputs: slots 3-4 get zero
            ' vectors and the comparison vectors move to 5-6, while ReDim Preserve keeps slots
            ' 0-2.
            For i = spec_names_UB - spec_signal_count_spec_group + 1 To UBound(names_array) - spec_signal_count_spec_group
                spec_IN_OUT_SIGNALS_vector_array(i) = bdash_str
            Next
            For i = 0 To UBound(spec_group_signal_vector)
                spec_IN_OUT_SIGNALS_vector_array(UBound(names_array) - spec_signal_count_spec_group + 1 + i) = spec_group_signal_vector(i)
            Next

        ElseIf change_count < 0 Then
            ' Holds a copy of the vectors, one per old name, not names.
            Dim spec_names_array(UBound(spec_IN_OUT_SIGNALS_names_array)) As String
            System.Array.Copy(spec_IN_OUT_SIGNALS_vector_array, spec_names_array, UBound(spec_names_array) + 1)

            Dim same_name As Boolean
            For i = 0 To UBound(spec_IN_OUT_SIGNALS_names_array)
                same_name = False
                For j = 0 To UBound(names_array)
                    If spec_IN_OUT_SIGNALS_names_array(i) = names_array(j) Then
                        same_name = True
                        Exit For
                    End If
                Next j
                ' Blanks the vector of each old entry whose exact name is not in the new list.
                If same_name = False Then spec_names_array(i) = ""
            Next i

            ReDim spec_IN_OUT_SIGNALS_vector_array(UBound(names_array))
            Dim k As Integer = 0
            ' Packs the kept vectors to the front in their old order, matching the new names,
            ' which keep the same relative order.
            For i = 0 To UBound(spec_names_array)
                If spec_names_array(i) <> "" Then
                    spec_IN_OUT_SIGNALS_vector_array(k) = spec_names_array(i)
                    k += 1
                End If
            Next

            ReDim spec_IN_OUT_SIGNALS_names_array(UBound(names_array))
            System.Array.Copy(names_array, spec_IN_OUT_SIGNALS_names_array, UBound(names_array) + 1)

        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the spec text from the section fields in the order COMMENTS, OPTIONS, PARTS,
    ''' NETLIST, IN_OUT_SIGNALS, END_OF_SPEC, re-scans it, then redraws the circuit.
    ''' </summary>
    Friend Sub Update_and_Draw()
        'update spec.in_str and draw circuit
        Dim i As Integer
        Dim bdash_str As String

        spec.in_str = spec_COMMENTS & vbCrLf
        spec.in_str &= RTrim("OPTIONS " & spec_OPTIONS) & vbCrLf
        ' The output part name is "conn_" plus the Output name, which is why a rename limits that
        ' name to 27 characters.
        spec.in_str &= RTrim("PARTS " & spec_PARTS) & " conn_" & spec.Output_conn_name & vbCrLf
        spec.in_str &= "NETLIST " & spec_NETLIST & vbCrLf
        spec.in_str &= "IN_OUT_SIGNALS" & vbCrLf
        ' Each signal line is its name, a space, then its vector and ";", so the vector array
        ' needs at least as many entries as the name array.
        For i = 0 To UBound(spec_IN_OUT_SIGNALS_names_array)
            spec.in_str &= spec_IN_OUT_SIGNALS_names_array(i) & " "
            bdash_str = spec_IN_OUT_SIGNALS_vector_array(i)
            spec.in_str &= bdash_str & ";" & vbCrLf
        Next
        spec.in_str &= "END_OF_SPEC"

        ' The rebuilt text is scanned again so that the section fields come from the new in_str
        ' before drawing.
        Scan_spec_Section_Data()
        Draw_Circuit(False, True)

        Str_Config(1) = "LDD"
        txtEquation.Focus()
    End Sub


End Class
