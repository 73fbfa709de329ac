''' <summary>
''' Turns a truth table into an Espresso PLA text file and runs the external espresso.exe on it.
''' Espresso_MINIMIZE is the entry point. It first calls BUILD_Espresso_TABLE_FROM_TRUTH_TABLE,
''' which writes the header from BUILD_Espresso_Header and then one row per true or don't-care
''' entry. It then builds a command line and shells out with Wait set, so control comes back only
''' after espresso exits. The symbol count sets the .i width, the row width and the Espresso mode,
''' and the file path from SubMain must match the relative Temp\Espr_Inp.txt named on the command
''' line.
''' </summary>
Module BEQ_Espresso
    '******************************************************************
    '*
    '*  FILE LOCATION :    BEQ_Espresso.vb
    '*
    '*  FUNCTIONS     :    BUILD_Espresso_Header
    '*                     BUILD_Espresso_TABLE_FROM_TRUTH_TABLE
    '*
    '*                     Espresso_MINIMIZE
    '*
    '******************************************************************

    '******************************************************************
    Friend Function BUILD_Espresso_Header(ByRef bq_NEXT_Eqn_spec As SpecRecord_h.SpecRecord,
                                        ByRef bq_FUNCTION_NAME As String,
                                        ByRef bq_FUNCTION_NAME_1_ACTIVE As Boolean,
                                        ByRef bq_SYMBOL_ARRAY() As String,
                                        ByRef bq_SYMBOL_CTR As Integer) As String

        'RITA 2.0.10 change   2/3/2006i
        'Under the update "Expanded number of variables in Rita from 15 variables to 19 variables", a problem arose
        'when Rita was called by BEQ where the # of variables held by BEQ were then passed to Rita; if BEQ held 12
        'variables (A-L) or 13 variables (A-M), Rita would translate it to 15 variables and add P,Q, and R; this
        'failed when BEQ held a lot of variables since we overran Rita's # of 19
        '   5-row change on implementing "using BEQ switches into BEQ format"

        Dim bq_ctr As Integer
        ' These prefixes go before the output label when bq_FUNCTION_NAME_1_ACTIVE is False, and
        ' OPERATOR_FORMAT picks one, so that value must lie in 0..3.
        Dim bq_FUNCTION_NAME_OPERATORS() As String = New String() {"not_", "/", "!", "!"}
        Dim result As New System.Text.StringBuilder("", 1000)

        result.Append(Chr(13) + Chr(10))
        ' bq_SYMBOL_CTR is the highest symbol index, so the input count is one more; e.g. symbols
        ' A..D give bq_SYMBOL_CTR = 3 and ".i 4". The single output gives ".o 1".
        result.Append(".i " + (bq_SYMBOL_CTR + 1).ToString + Chr(13) + Chr(10))

        result.Append(".o " + (1).ToString + Chr(13) + Chr(10))

        result.Append(".ilb")

        ' Labels run from the highest index down to 0, so the leftmost column of every row written
        ' later is labelled bq_SYMBOL_ARRAY(bq_SYMBOL_CTR).
        For bq_ctr = bq_SYMBOL_CTR To 0 Step -1
            result.Append(" " + bq_SYMBOL_ARRAY(bq_ctr))
        Next
        result.Append(Chr(13) + Chr(10))

        result.Append(".ob")
        ' When active, the name goes out as is; otherwise it gets the operator prefix chosen from
        ' the table above.
        If (bq_FUNCTION_NAME_1_ACTIVE = True) Then
            result.Append(" " + bq_FUNCTION_NAME + Chr(13) + Chr(10))
        Else
            result.Append(" " +
                    bq_FUNCTION_NAME_OPERATORS(bq_NEXT_Eqn_spec.OPERATOR_FORMAT) +
                    bq_FUNCTION_NAME +
                    Chr(13) +
                    Chr(10))
        End If
        Return result.ToString
    End Function

    '******************************************************************
    Private Sub BUILD_Espresso_TABLE_FROM_TRUTH_TABLE(ByRef bq_NEXT_Eqn_spec As SpecRecord_h.SpecRecord,
                                                   ByRef buff As BufferRecord_h.BufferRecord,
                                                   ByRef bq_FUNCTION_NAME As String,
                                                   ByRef bq_FUNCTION_NAME_1_ACTIVE As Boolean,
                                                   ByRef bq_SYMBOL_ARRAY() As String,
                                                   ByRef bq_SYMBOL_CTR As Integer,
                                                   ByRef bq_TRUTH_TABLE() As SByte,
                                                   ByRef bq_TRUTH_TABLE_END As Integer)

        Dim csr, bq_num_1s As Integer
        Dim File_Size As Long
        Dim Espresso_Input_file As Integer

        csr = bq_SYMBOL_CTR + 1
        File_Size = 0
        Espresso_Input_file = FreeFile()
        ' Output mode truncates any earlier input file, so each call starts a fresh table.
        FileSystem.FileOpen(Espresso_Input_file, SubMain.Espresso_Input_File_PathName, OpenMode.Output)
        Dim Rec_Size As Integer
        ' Rows are buffered here and flushed in chunks of roughly 30000 characters rather than
        ' written one at a time.
        Dim result As New System.Text.StringBuilder("", 1000000)
        Dim temp As String
        temp = BUILD_Espresso_Header(bq_NEXT_Eqn_spec, bq_FUNCTION_NAME, bq_FUNCTION_NAME_1_ACTIVE, bq_SYMBOL_ARRAY, bq_SYMBOL_CTR)
        result.Append(temp)
        Rec_Size += Len(temp)

        ' The .p line must come before the rows, so a first pass counts every entry that will
        ' produce a row: both L1 and Lx, since don't-cares are written too.
        bq_num_1s = 0
        For csr = 0 To bq_TRUTH_TABLE_END
            If bq_TRUTH_TABLE(csr) = SYN_Globals_h.L1 Then
                bq_num_1s += 1
            ElseIf bq_TRUTH_TABLE(csr) = SYN_Globals_h.Lx Then
                bq_num_1s += 1
            End If
        Next
        temp = (".p " + (bq_num_1s).ToString + Chr(13) + Chr(10))
        result.Append(temp)
        Rec_Size += Len(temp)

        csr = 0
        ' In this second pass the truth-table index itself is the input pattern. For example, with
        ' three symbols, entry 5 marked L1 becomes its three-character code from
        ' Decimal_to_Binary_bq followed by " 1", and an Lx entry ends in " -". Entries that are
        ' neither are skipped.
        For csr = 0 To bq_TRUTH_TABLE_END
            If bq_TRUTH_TABLE(csr) = SYN_Globals_h.L1 Then
                temp = (SYN_Convert.Decimal_to_Binary_bq(csr, (bq_SYMBOL_CTR + 1)) + " 1" + Chr(13) + Chr(10))
                result.Append(temp)
                Rec_Size += Len(temp)
            ElseIf bq_TRUTH_TABLE(csr) = SYN_Globals_h.Lx Then
                temp = (SYN_Convert.Decimal_to_Binary_bq(csr, (bq_SYMBOL_CTR + 1)) + " -" + Chr(13) + Chr(10))
                result.Append(temp)
                Rec_Size += Len(temp)
            End If
            ' Rec_Size counts characters since the last flush; once it passes 30000, it is added
            ' to the running File_Size and the buffer is written out.
            If Rec_Size > 30000 Then
                File_Size += Rec_Size
                ' The size guard runs before the chunk is printed. On overflow the file is closed
                ' holding only the earlier chunks, the message goes to buff, and error 2000
                ' propagates out through Espresso_MINIMIZE before espresso is started.
                If File_Size >= 2147453647 Then
                    temp = ".e" + Chr(13) + Chr(10)
                    FileSystem.FileClose(Espresso_Input_file)
                    BEQ_DIS.bq_put_line_mgr(buff, " ERROR - Espresso input-file-size will exceed 2-GB limit")
                    BEQ_DIS.bq_put_line_mgr(buff, "")
                    Err.Raise(2000)
                End If
                FileSystem.Print(Espresso_Input_file, result.ToString)
                result.Remove(0, result.Length)
                Rec_Size = 0
            End If
        Next
        ' The .e terminator is appended to whatever is still buffered and goes out in the final
        ' flush.
        temp = ".e" + Chr(13) + Chr(10)
        result.Append(temp)
        Rec_Size += Len(temp)
        File_Size += Rec_Size
        '16 Aug 2007 Modification
        'Include line: result = ""
        'so as to avoid Overlapping input to espresso 
        FileSystem.Print(Espresso_Input_file, result.ToString)
        result.Remove(0, result.Length)
        Rec_Size = 0
        FileSystem.FileClose(Espresso_Input_file)
    End Sub

    '******************************************************************
    Friend Sub Espresso_MINIMIZE(ByRef bq_NEXT_Eqn_spec As SpecRecord_h.SpecRecord,
                                 ByRef buff As BufferRecord_h.BufferRecord,
                                 ByRef bq_FUNCTION_NAME As String,
                                 ByRef bq_FUNCTION_NAME_1_ACTIVE As Boolean,
                                 ByRef bq_SYMBOL_ARRAY() As String,
                                 ByRef bq_SYMBOL_CTR As Integer,
                                 ByRef bq_TRUTH_TABLE() As SByte,
                                 ByRef bq_TRUTH_TABLE_END As Integer,
                                 ByRef bq_Espresso_options As String,
                                 ByVal bq_Line_1_option As e_h.min_option)

        Dim temp As String = ""
        BUILD_Espresso_TABLE_FROM_TRUTH_TABLE(bq_NEXT_Eqn_spec, buff, bq_FUNCTION_NAME, bq_FUNCTION_NAME_1_ACTIVE, _
                                              bq_SYMBOL_ARRAY, bq_SYMBOL_CTR, bq_TRUTH_TABLE, bq_TRUTH_TABLE_END)
        ' The command line uses relative paths for espresso.exe and the input file, so the working
        ' directory is moved to App_root first.
        System.IO.Directory.SetCurrentDirectory(SubMain.App_root)

        ' Option 0 picks a mode by size: up to 10 inputs (bq_SYMBOL_CTR ≤ 9) use exact, and 11 or
        ' more use single_output. The ES option passes the caller's own option string instead.
        If bq_Line_1_option = 0 Then
            If (bq_SYMBOL_CTR + 1) <= 10 Then
                temp = "espresso.exe -do exact Temp\Espr_Inp.txt"
            Else
                temp = "espresso.exe -do single_output Temp\Espr_Inp.txt"
            End If
        ElseIf bq_Line_1_option = e_h.min_option.ES Then
            temp = "espresso.exe " + bq_Espresso_options + " Temp\Espr_Inp.txt"

        End If
        ' Status text is shown only for BEQ; DoEvents lets the form repaint before the blocking
        ' Shell call holds up the UI.
        If bq_NEXT_Eqn_spec.app = e_h.apptool.BEQ Then
            With My.Forms.frmBoolWindow
                .txtResult.Text = .BEQ_Header + Chr(13) + Chr(10) + Chr(13) + Chr(10) + "Espresso working... "
                .txtResult.Refresh()
                My.Application.DoEvents()
            End With
        End If
        ' The window style depends on BEQ_Main.bq_SYMBOL_CTR_F, not on the bq_SYMBOL_CTR
        ' parameter: 12 or fewer symbols run hidden, and more run minimized without focus. Wait =
        ' True makes the call return only after espresso ends.
        If (BEQ_Main.bq_SYMBOL_CTR_F + 1) <= 12 Then
            Shell(temp, AppWinStyle.Hide, True)
        Else
            Shell(temp, AppWinStyle.MinimizedNoFocus, True)
        End If
        ' Once espresso has finished, the status goes back to a general working message.
        If bq_NEXT_Eqn_spec.app = e_h.apptool.BEQ Then
            With My.Forms.frmBoolWindow
                .txtResult.Text = .BEQ_Header + Chr(13) + Chr(10) + Chr(13) + Chr(10) + "Working... "
                .txtResult.Refresh()
            End With
        End If
    End Sub

End Module
