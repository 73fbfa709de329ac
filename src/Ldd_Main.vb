Module Ldd_Main
    ''' <summary>
    ''' Global strings, all starting empty.
    ''' </summary>
    Friend LDD_Conn_number As String = ""
    Friend LDD_Part_number As String = ""
    Friend LDD_Signal_Names As String = ""
    Friend LDD_Part_Name As String = ""
    Friend LDD_Number_Parts As String = ""

    ''' <summary>
    ''' Computed once when the module is first used, as one tenth of the primary screen size: a
    ''' 1920x1080 screen gives Left 192 and Top 108.
    ''' </summary>
    Friend LDD_Signals_Left As Integer = Screen.PrimaryScreen.Bounds.Width \ 10
    Friend LDD_Signals_Top As Integer = Screen.PrimaryScreen.Bounds.Height \ 10

    Friend Sub LDD_1(ByRef spec As SpecRecord)
        Dim s As Integer

        spec.OUT_sig = 1054  'large number to get errors if it is wrong
        ' The reset covers the output record as well, so the class and primitive must be set after
        ' this loop or they would be wiped.
        For s = 0 To UBound(spec.Source)
            spec.Source(s).Initialize()
        Next
        spec.Source(spec.OUT_sig).Logic_class = 1
        spec.Source(spec.OUT_sig).Primitive = 13

        'spec.OUT_sig has the array index for the signal that is the output
        'spec.Source(spec.OUT_sig) has the output signal record
    End Sub

    ''' <summary>
    ''' Turns a part list with counts into one name per instance, separated by single spaces. For
    ''' example, entries "inv=3" and "and2" become "inv inv inv and2".
    ''' </summary>
    Friend Function Expand_Parts(ByVal parts As String) As String
        Dim e, r, cnt, dash As Integer
        Dim exp_pts As String = ""
        Dim parts_array() As String

        parts_array = Split_String_to_Array(parts)
        For e = 0 To UBound(parts_array)
            dash = InStr(parts_array(e), "=")
            If dash >= 1 Then  'found, so instance count   not 0 based
                ' All digits after "=" are the count, as Part_param reads them: "x=12" yields
                ' twelve copies. "x=0" drops the part, because the loop below never runs.
                cnt = CInt(Mid(parts_array(e), dash + 1))
                For r = 1 To cnt  ' not 0 based
                    exp_pts &= Left(parts_array(e), dash - 1) & " "
                Next r
            Else  'no = found so instance count = 1
                exp_pts &= parts_array(e) & " "
            End If
        Next e
        ' Removes the trailing space left by the last appended name.
        Expand_Parts = Trim(exp_pts)
    End Function

    ''' <summary>
    ''' Maps a display name to the short code that Part_Description and Part_param key on. Names not
    ''' listed here, such as the plain gate names, go to Replace_Multiple with space and underscore
    ''' arguments.
    ''' </summary>
    Friend Function Part_Name_Abbrev(ByVal part_sel As String) As String
        Dim part_name_wmsis As String = ""

        Select Case part_sel
            Case "buffer" : part_name_wmsis = "buf"
            Case "inverter" : part_name_wmsis = "inv"
            Case "d flip-flop" : part_name_wmsis = "dff"
            Case "oscillator" : part_name_wmsis = "osc2"
            Case "read-only memory" : part_name_wmsis = "rom"
            Case "read-write memory" : part_name_wmsis = "ram"
            Case "256x4 ROM" : part_name_wmsis = "ROM4"
            Case "256x4 RAM" : part_name_wmsis = "RAM4"
            Case "JK flip-flop" : part_name_wmsis = "jkff"
            Case "LS74 d flip-flop" : part_name_wmsis = "LS74"
            Case "LS138 3:8 decoder" : part_name_wmsis = "LS138"
            Case "LS148 8:3 encoder" : part_name_wmsis = "LS148"
            Case "LS151 8:1 mux" : part_name_wmsis = "LS151"
            Case "LS153 4:1 mux" : part_name_wmsis = "LS153"
            Case "LS157 2:1 mux" : part_name_wmsis = "LS157"
            Case "LS163 counter" : part_name_wmsis = "LS163"
            Case "LS164 shift reg" : part_name_wmsis = "LS164"
            Case "LS181 ALU" : part_name_wmsis = "LS181"
            Case "LS193 up-dn cntr" : part_name_wmsis = "LS193"
            Case "LS194 univ shift reg" : part_name_wmsis = "LS194"
            Case "LS273 8-bit register" : part_name_wmsis = "LS273"
            Case "8-Bit Arithmetic Logic" : part_name_wmsis = "ALU8"
            Case Else : part_name_wmsis = Replace_Multiple(part_sel, " ", "_")
        End Select

        Return part_name_wmsis
    End Function

    ''' <summary>
    ''' Builds the readable description for a short part code. Most MSI entries put the input count
    ''' on a second line. The gates, buffer, inverter, flip-flop, oscillator and memories use fixed
    ''' text.
    ''' </summary>
    Friend Function Part_Description(ByRef spec As SpecRecord, ByVal part_in As String) As String
        Dim Part_Descrip_Array As String = ""
        ' Evaluated for every code before the Select, so any code missing from the part table
        ' triggers Part_param's not-found message box even when In_Count is never used. If
        ' Part_param returns "6" for "LS138", the result is "54LS138   3:8  Decoder     6
        ' Inputs".
        Dim In_Count As String = Part_param(part_in, "part_inputs") & "  Inputs"

        Select Case part_in
            Case "buf" : Part_Descrip_Array = "Buffer"
            Case "inv" : Part_Descrip_Array = "Inverter"
            Case "and" : Part_Descrip_Array = "And gate"
            Case "or" : Part_Descrip_Array = "Or gate"
            Case "nand" : Part_Descrip_Array = "Nand gate"
            Case "nor" : Part_Descrip_Array = "Nor gate"
            Case "xor" : Part_Descrip_Array = "Exclusive Or gate"
            Case "xnor" : Part_Descrip_Array = "Exclusive Nor gate"
            Case "dff" : Part_Descrip_Array = "D  flip-flop     2-4  Inputs"
            Case "osc2" : Part_Descrip_Array = "Oscillator     2/4/6/8  tic Period"

            Case "rom" : Part_Descrip_Array = "Read-Only Memory     256x1 bits"
            Case "ram" : Part_Descrip_Array = "Read-Write Memory    256x1 bits"
            Case "ROM4" : Part_Descrip_Array = "Read-Only Memory     256x4 bits"
            Case "RAM4" : Part_Descrip_Array = "Read-Write Memory    256x4 bits"
            Case "jkff" : Part_Descrip_Array = "JK  flip-flop     " & In_Count
            Case "LS74" : Part_Descrip_Array = "54LS74    D flip-flop     " & In_Count
            Case "LS138" : Part_Descrip_Array = "54LS138   3:8  Decoder     " & In_Count
            Case "LS148" : Part_Descrip_Array = "54LS148   8:3  Priority Encoder" & vbCrLf & In_Count
            Case "LS151" : Part_Descrip_Array = "54LS151   8:1  Multiplexer" & vbCrLf & In_Count
            Case "LS153" : Part_Descrip_Array = "54LS153   dual 4:1  Multiplexer" & vbCrLf & In_Count
            Case "LS157" : Part_Descrip_Array = "54LS157   quad 2:1  Multiplexer" & vbCrLf & In_Count
            Case "LS163" : Part_Descrip_Array = "54LS163   4-bit Binary Counter" & vbCrLf & In_Count
            Case "LS164" : Part_Descrip_Array = "54LS164   8-bit Serial Shift Register" & vbCrLf & In_Count
            Case "LS181" : Part_Descrip_Array = "54LS181   4-bit Arithmetic Logic Unit" & vbCrLf & In_Count
            Case "LS193" : Part_Descrip_Array = "54LS193   4-bit Up-Down Binary Counter" & vbCrLf & In_Count
            Case "LS194" : Part_Descrip_Array = "54LS194   4-bit Universal Shift Register" & vbCrLf & In_Count
            Case "LS273" : Part_Descrip_Array = "54LS273   (8) D-flip-flops with Clear" & vbCrLf & In_Count
            Case "ALU8" : Part_Descrip_Array = "8-bit Arithmetic Logic Unit" & vbCrLf & In_Count

            ' An unknown code is returned unchanged as its own description.
            Case Else : Part_Descrip_Array = part_in
        End Select

        Return Part_Descrip_Array
    End Function

    ''' <summary>
    ''' Gates get their input count appended, so "nand" with 3 inputs becomes "nand3". A ROM gets
    ''' "_" plus its Rom_data appended, which is the "rom_" or "rom4_" prefix that Part_param strips
    ''' back off. The ROM test ignores case, but the gate test does not.
    ''' </summary>
    Friend Function Full_part_name(ByVal pt_rec_in As PartRecord) As String
        Dim part_name As String

        If Part_and_thru_xnor(pt_rec_in.Name_) Then  'and thru xnor
            part_name = pt_rec_in.Name_ & CStr(pt_rec_in.Input_count)
        ElseIf UCase(pt_rec_in.Name_) = "ROM" Or UCase(pt_rec_in.Name_) = "ROM4" Then   '256x1 or 256x4 ROM
            part_name = pt_rec_in.Name_ & "_" & pt_rec_in.Rom_data
        Else
            part_name = pt_rec_in.Name_
        End If

        Return part_name
    End Function

    Friend Function Part_and_thru_xnor(ByVal name_in As String) As Boolean
        ' This is an exact, case-sensitive match, so "buf", "inv" and uppercase gate names return
        ' False.
        If name_in = "and" Or name_in = "or" Or name_in = "xor" Or name_in = "nand" Or name_in = "nor" Or name_in = "xnor" Then
            Part_and_thru_xnor = True
        Else
            Part_and_thru_xnor = False
        End If
    End Function

    ''' <summary>
    ''' Parses "name=qty", resolves the base part name, finds its row in Part_Info_Array and returns
    ''' one requested field as a string. On a failed lookup or an unknown param, it shows a message
    ''' box and returns "".
    ''' </summary>
    Friend Function Part_param(ByVal part_data_in As String, ByVal param As String) As String
        Dim part_class As Integer
        Dim part_name_trim As String
        Dim part_type_primitive As Integer
        Dim in_cnt As String = "0"
        Dim msi_name As String = ""
        Dim num_sub_outputs As String = "0"
        Dim i As Integer
        Dim name_result As String
        Dim part_qty As String
        Dim fd_eq As Integer
        Dim part_data_lc As String
        Dim part_not_found As Boolean

        'break part_data into part_name_trim and part_qty and "lc"
        fd_eq = InStr(part_data_in, "=")
        If fd_eq >= 1 Then  'found
            ' Unlike Expand_Parts, the quantity here is all of the text after "=", so "=12" gives
            ' "12".
            part_qty = Mid(part_data_in, fd_eq + 1)
            part_data_lc = Left(part_data_in, fd_eq - 1)
        Else
            part_qty = "1"
            part_data_lc = part_data_in
        End If

        part_data_lc = LCase(part_data_lc)
        Dim and_to_xnor_part = False

        name_result = SYN_Extract.Name_Extract(part_data_lc)
        If Part_and_thru_xnor(name_result) Then
            and_to_xnor_part = True
            part_name_trim = name_result
        ElseIf Left(part_data_lc, 4) = "rom_" Then  '256x1 ROM
            part_name_trim = Left(part_data_lc, 3)
        ElseIf Left(part_data_lc, 5) = "rom4_" Then  '256x4 ROM
            part_name_trim = Left(part_data_lc, 4)
        Else
            part_name_trim = part_data_lc
        End If

        part_not_found = False
        ' Only rows 2 through 98 are searched, and the match ignores case.
        For i = 2 To 98
            If StrComp(Part_Info_Array(i).Name_, part_name_trim, CompareMethod.Text) = 0 Then    '   compare-case-insensitive
                part_class = Part_Info_Array(i).Logic_class
                part_type_primitive = Part_Info_Array(i).Primitive
                in_cnt = CStr(Part_Info_Array(i).Input_count)
                msi_name = Part_Info_Array(i).MSI_Name
                num_sub_outputs = CStr(Part_Info_Array(i).MSI_Output_count)

                ' part_not_found becomes True on a match, so the False branch below is the
                ' no-match case.
                part_not_found = True
                Exit For
            End If
        Next

        If part_not_found = False Then
            MsgBox("Ldd_Main Part_param Error: Part """ & part_name_trim & """ not found")
            Part_param = ""
        Else
            'test for and thru xnor in input_count
            If and_to_xnor_part And SYN_Extract.Number_Extract(part_data_lc) <> "" Then
                in_cnt = SYN_Extract.Number_Extract(part_data_lc)
            End If

            ' The logic level comes from this fixed list of names, not from the table. Every part
            ' not listed gets "H".
            If param = "logic_level" Then
                Select Case part_name_trim
                    Case "buf", "inv", "or", "nor", "xor", "rom", "ram", "rom4", "ram4"
                        Part_param = "L"
                    Case Else
                        Part_param = "H"
                End Select
            Else
                Select Case param
                    ' This reads the row whose index equals the primitive number, not the matched
                    ' row i. It gives the right row only when each part's row index equals its
                    ' primitive.
                    Case "subpt_cnt_total" : Part_param = CStr(Part_Info_Array(part_type_primitive).Subpt_cnt_total)
                    Case "part_primitive" : Part_param = CStr(part_type_primitive)
                    Case "part_inputs" : Part_param = in_cnt
                    Case "output_count" : Part_param = num_sub_outputs
                    Case "part_name" : Part_param = part_name_trim
                    Case "part_name_full" : Part_param = part_data_lc
                    Case "part_qty" : Part_param = part_qty
                    Case "part_class" : Part_param = CStr(part_class)
                    Case "msi_name" : Part_param = msi_name
                    Case Else
                        MsgBox("Part_param Error: param """ & param & """ not found")
                        Part_param = ""
                        Exit Function
                End Select
            End If
        End If
    End Function

    Friend Sub Count_Total_SubParts(ByVal name_ As String, ByRef msi_sub_pt_cnt As Integer)
        Dim k, cnt As Integer
        Dim sub_pt As String = ""
        Dim parts_array() As String
        Dim temp_sub_pt_name As String = ""

        '   find out how many sub parts it contains
        cnt = CInt(Part_param(name_, "part_primitive"))
        sub_pt = MSI_model_parts(cnt)
        parts_array = Split_String_to_Array(sub_pt)

        ' Walks the first SubPart_count names of the model list, which must hold at least that
        ' many entries. k is 1-based, so k-1 indexes the array.
        For k = 1 To Part_Info_Array(cnt).SubPart_count
            temp_sub_pt_name = parts_array(k - 1)
            'if not "" then any more sub-parts
            If Part_param(temp_sub_pt_name, "msi_name") = "" Then  'no - increment sub_part_count by 1
                msi_sub_pt_cnt += 1
            Else  'yes - recurse
                Count_Total_SubParts(temp_sub_pt_name, msi_sub_pt_cnt)
            End If
        Next
    End Sub

End Module
