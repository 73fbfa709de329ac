Option Explicit On
Option Strict On

#Region "Imports"
#End Region

Module BEQ_Main


    '---------------------------------------------------------------------------
    '	Module BEQ_Main -- main routines for "Boolean_equation/truth_table" application
    '                           reads input Equations and Truth Tables and outputs Boolean Expresions

    Friend bq_unspecified_tt_row_count As Integer
    ''' <summary>
    ''' Starts at -1; it is compared after adding 1, so the count it stands for is tested against
    ''' the 20-variable limit for Full and PLA output.
    ''' </summary>
    Friend bq_SYMBOL_CTR_F As Integer = -1

#Region " Routine BEQ() "
    '---------------------------------------------------------------------------
    '	Routine BEQ () -- Driver routine for "equations_or_truth_table" option;
    '							processes truth table and equations and outputs Boolean Expressions(BE)
    '

    Friend Sub BEQ(ByRef spec As SpecRecord,
                   ByRef buff As BufferRecord,
            ByRef bq_Eqn_TT_count As Integer,
            ByRef bq_Espresso_options As String,
            ByRef bq_Line_1_option As min_option)

        On Error GoTo Test_err2

        ' Reset to 1 on every call; the caller sees the final value through ByRef, and the count
        ' only advances for equation and truth-table blocks, never for comment blocks.
        bq_Eqn_TT_count = 1
        Dim bq_FUNCTION_NAME As String = "", bq_FUNCTION_NAME_1_ACTIVE As Boolean = False, bq_FUNCTION_NAME_ASSIGN As String = ""
        Dim bq_SYMBOL_CTR As Integer() = New Integer(30) {} ' make $ctr names numerically consistent for HW table
        Dim bq_SYMBOL_ARRAY As String() = New String(30) {}
        Dim bq_SYMBOL_ROOT_END As Integer = -1

        Dim bq_TRUTH_TABLE_PLA As SrcRecord() = New SrcRecord(46) {}
        Dim bq_TT_row_START As Integer = -1

        Dim bq_TT_COLUMN_START As Integer = 1
        Dim bq_TT_ROW_CURR As Integer = 1
        Dim bq_TRUTH_TABLE() As SByte
        Dim bq_TRUTH_TABLE__END As Integer = 0
        Dim espresso_lines() As Integer

        Dim WORDS_string As String = ""

        Dim comment As Boolean = False, broken_lines As Boolean = False, NEXT_WORDS_string As String = "", bq_TRUTH_TABLE_ALL_0_1_x As String = "", bq_TT_lines As Boolean = False

        Dim i_NOT_bra As Integer = 0
		' Pre-scan of the whole input: it tracks parenthesis depth, and a ";" met while the depth
		' is not zero reports a mismatch and aborts BEQ. Reaching the end of the string is the
		' only way on to the real parse.
		Do ' scan past irrelevant whitespace/return chars until first non-space char is encountered
            If spec.end_of_string Then GoTo read_in_EOF
            SYN_Get_word.GET_NEXT_CHAR(spec, True, False, False, True, False)
            If spec.next_char = "(" Then
                i_NOT_bra += 1
            ElseIf spec.next_char = ")" Then
                i_NOT_bra += -1
            ElseIf spec.next_char = ";" Then
                If i_NOT_bra <> 0 Then
                    Exit Do
                End If
            End If
        Loop
        bq_PUT_ERROR_AT_LINE(spec, buff, "parenthesis mismatch in expression ending")
        Exit Sub

read_in_EOF:

		' The pre-scan has consumed the input, so the scan state is reset before equations are
		' read from the start.
		spec.Initialize_txt_scan(spec.app)

        Dim dummy_time_start As Double = DateAndTime.Timer, dummy_time As Double, saveNEXTspec As New SpecRecord, next_Eqn_WORDS_string As String = ""
        Copy_Spec_params(spec, saveNEXTspec)


        Do

			' DoEvents keeps the window responsive during long runs; after the first block, the
			' progress text is rewritten at most once per elapsed second and shows the count of
			' blocks already finished.
			My.Application.DoEvents()
			dummy_time = DateAndTime.Timer
            If bq_Eqn_TT_count > 1 Then
                If dummy_time - dummy_time_start > 1 Then
                    dummy_time_start = dummy_time
                    frmBoolWindow.txtResult.Text = frmBoolWindow.BEQ_Header & vbNewLine & vbNewLine & _
                    "Booleans processed = " & bq_Eqn_TT_count - 1 & vbNewLine & _
                    "Working... "
                    frmBoolWindow.txtResult.Refresh()
                End If
            End If

            ' BUILD_SYMBOL_TABLE_TT sets these ByRef row and column markers; while rows remain in
            ' the current truth-table block, the same text is reprocessed for the next row instead
            ' of a new block being read.
            If bq_TT_row_START > -1 And bq_TT_ROW_CURR < bq_TT_COLUMN_START Then
                'scanning truth table line by line; don't need another line from spec$
                bq_TT_ROW_CURR = bq_TT_ROW_CURR + 1
            Else
                comment = False : broken_lines = False : bq_TT_lines = False
                bq_TT_row_START = -1 : bq_TT_COLUMN_START = 1 : bq_TT_ROW_CURR = 1
                next_Eqn_WORDS_string = GET_NEXT_Equation_or_COMMENT_line(spec, buff, WORDS_string, NEXT_WORDS_string, comment, broken_lines, bq_TT_lines)
                ' An empty block or the terminate flag is the only normal exit from the loop.
                If next_Eqn_WORDS_string = "" Or spec.Fall_thru_and_Terminate Then Exit Sub
            End If

            ' Each block gets a fresh scan record holding only that block's text, with the
            ' starting line and offset carried over so that error reports point at lines of the
            ' original input.
            saveNEXTspec.Initialize_txt_scan(apptool.BEQ)
            saveNEXTspec.in_str = next_Eqn_WORDS_string
            saveNEXTspec.curr_line = spec.starting_line
            saveNEXTspec.line_number_offset = spec.line_number_offset

            If comment Then ' GET_NEXT_Eqn_LINE has found a block of comment lines 
                If saveNEXTspec.COMMENT_LINES Then
                    DISPLAY_ECHO_INPUT(saveNEXTspec.in_str, buff, True, bq_Eqn_TT_count, broken_lines, bq_TT_lines)
                End If

            ElseIf broken_lines Or bq_TT_lines Then ' GET_NEXT_Eqn_LINE has found a block of TT#. or broken line Equations

                If saveNEXTspec.EQUATION_or_TT Then
                    DISPLAY_ECHO_INPUT(saveNEXTspec.in_str, buff, True, bq_Eqn_TT_count, broken_lines, bq_TT_lines)
                    bq_put_line_mgr(buff, "")

                ElseIf saveNEXTspec.TRUTH_TABLE_full Or saveNEXTspec.MINIMIZE Or saveNEXTspec.INVERT_MINIMIZE Or _
                                saveNEXTspec.TRUTH_TABLE_PLA Or saveNEXTspec.SYN_SPEC Then
                    ' For table-style outputs, only the echo heading is written, not the block
                    ' text.
                    DISPLAY_ECHO_INPUT("", buff, False, bq_Eqn_TT_count, broken_lines, bq_TT_lines)

                End If

            End If

    ' if in_str has an equation; process and build truth_table; 

            If broken_lines Then
                Dim sp_rec As New Spec_SaveRestore
                ' The bracket check below consumes words from saveNEXTspec, so its scan state is
                ' saved here and restored afterwards, letting BUILD_SYMBOL_TABLE_EQN parse the
                ' equation from its start.
                Save_SpecRecord(saveNEXTspec, sp_rec)

                'Check for malformed expressions such as "A(BC" or  "A+)B"
                Dim prev_word As String = "", next_word As String = ""
                Do
                    If saveNEXTspec.end_of_string Then Exit Do
                    bq_GET_NEXT_WORD(saveNEXTspec, buff, WORDS_string, NEXT_WORDS_string, False, True, False)
                    ' The names are crossed: prev_word holds the word just read and next_word the
                    ' one before it, so the first test catches "(" followed by an operator other
                    ' than "not", and the second catches an operator followed by ")".
                    prev_word = saveNEXTspec.next_word

                    ' Special case: if next_word is "not"...ok to combine with other Boolean operators as in (+not
                    ' or _not which will get combined into +_not.

                    If next_word = "(" _
                       And BOOLEAN_OPERATOR(prev_word, WORDS_string) And WORDS_string <> "not" Then
                        bq_PUT_ERROR_AT_LINE(saveNEXTspec, buff, """("" is followed by Boolean operator """ & prev_word & """")
                    ElseIf BOOLEAN_OPERATOR(next_word, WORDS_string) And prev_word = ")" Then
                        bq_PUT_ERROR_AT_LINE(saveNEXTspec, buff, "Boolean operator """ & next_word & """ is followed by "")""")
                    End If
                    next_word = saveNEXTspec.next_word
                Loop

                'Restore spec record status for parsing expressions.
                Restore_SpecRecord(sp_rec, saveNEXTspec)

                BUILD_SYMBOL_TABLE_EQN(saveNEXTspec, buff, WORDS_string, bq_FUNCTION_NAME, bq_FUNCTION_NAME_1_ACTIVE, _
                                       bq_FUNCTION_NAME_ASSIGN, NEXT_WORDS_string, bq_SYMBOL_CTR, bq_SYMBOL_ARRAY, bq_SYMBOL_ROOT_END, bq_TRUTH_TABLE, bq_TRUTH_TABLE__END, espresso_lines)

                ' Error 2000 jumps to Test_err2, where it is not shown again, because the errors
                ' were already written at their lines.
                If saveNEXTspec.ERROR_COUNT > 0 Then Err.Raise(2000, "BUILD_SYMBOL_TABLE_EQN", "Close_and_Quit")

                saveNEXTspec.inx = 0 ' needed by "GET_NEXT_BOOLEAN_TERM" to initialize computation
                BUILD_TRUTH_TABLE_FROM_EQN(saveNEXTspec, buff, WORDS_string, NEXT_WORDS_string, bq_SYMBOL_ARRAY, bq_SYMBOL_ROOT_END, bq_TRUTH_TABLE, bq_TRUTH_TABLE__END)

            ElseIf bq_TT_lines Then ' next line contains at least one T#. or F#. entry
                'scan starting from $truth_table_end$ to identify input variables and build $symbol_array$
                BUILD_SYMBOL_TABLE_TT(saveNEXTspec, buff, WORDS_string, bq_FUNCTION_NAME, bq_FUNCTION_NAME_1_ACTIVE, _
                  bq_FUNCTION_NAME_ASSIGN, bq_SYMBOL_CTR, bq_TRUTH_TABLE_PLA, bq_SYMBOL_ARRAY, bq_SYMBOL_ROOT_END, bq_TT_row_START, _
                  bq_TT_COLUMN_START, bq_TT_ROW_CURR, bq_TRUTH_TABLE, bq_TRUTH_TABLE__END, espresso_lines)

                If saveNEXTspec.ERROR_COUNT > 0 Then Err.Raise(2000, "BUILD_SYMBOL_TABLE_TT", "Close_and_Quit")


                ' Fills bq_TRUTH_TABLE from the truth-table rows, using the symbol table and row
                ' position built just above.
                BUILD_TRUTH_TABLE_FROM_TT(saveNEXTspec, buff, bq_FUNCTION_NAME, bq_FUNCTION_NAME_1_ACTIVE, _
                                              bq_SYMBOL_CTR, bq_TRUTH_TABLE_PLA, bq_SYMBOL_ARRAY, bq_SYMBOL_ROOT_END, bq_TT_row_START, bq_TT_ROW_CURR, bq_TRUTH_TABLE, bq_TRUTH_TABLE__END, espresso_lines)


            End If

            ' Any errors counted while building the table also end BEQ through Test_err2, without
            ' a second message.
            If saveNEXTspec.ERROR_COUNT > 0 Then Err.Raise(2000, "Test_err2", "Close_and_Quit")

            If broken_lines Or bq_TT_lines Then
                ' SYMBOL_TABLE_TT error3 should become continued line; test tt2/tt1

                If saveNEXTspec.TRUTH_TABLE_full Then
                    DISPLAY_TRUTH_TABLE_Full(saveNEXTspec, buff, bq_Eqn_TT_count, bq_FUNCTION_NAME, bq_FUNCTION_NAME_1_ACTIVE, _
                      bq_SYMBOL_ARRAY, bq_SYMBOL_ROOT_END, bq_TRUTH_TABLE, bq_TRUTH_TABLE__END, bq_TT_lines, espresso_lines)

                    bq_put_line_mgr(buff, "")
                    ' For more than 20 variables the full table goes to files, and only a pointer
                    ' to them is printed.
                    If bq_SYMBOL_CTR_F + 1 > 20 Then bq_put_line_mgr(buff, " ""Truth Table-Full"" data is saved in one or more file-sections in folder \SSolver\bin\Temp (in the SimpleSolver installation directory)") : bq_put_line_mgr(buff, "")

                End If
                If bq_TT_lines AndAlso bq_unspecified_tt_row_count > 0 Then
                    bq_put_line_mgr(buff, " * " & bq_unspecified_tt_row_count & " unspecified truth table row" & s_null(bq_unspecified_tt_row_count) & vbNewLine)
                End If

                ' Shrinks espresso_lines to a single element once the full table has been
                ' displayed, before any minimizing runs.
                ReDim espresso_lines(0)

                If saveNEXTspec.MINIMIZE Then
                    bq_MINIMIZE_or_INV_MINIMIZE(saveNEXTspec, buff, bq_Eqn_TT_count, bq_FUNCTION_NAME, bq_FUNCTION_NAME_1_ACTIVE, bq_FUNCTION_NAME_ASSIGN, bq_SYMBOL_ARRAY, _
                                                                   bq_SYMBOL_ROOT_END, bq_TRUTH_TABLE, bq_TRUTH_TABLE__END, bq_TRUTH_TABLE_ALL_0_1_x, bq_Espresso_options, bq_Line_1_option)

                End If

                ' The table is complemented, minimized, then complemented again, so the PLA and
                ' SYN steps that follow still see the original function.
                If saveNEXTspec.INVERT_MINIMIZE Then
                    COMPLEMENT_TRUTH_TABLE(bq_FUNCTION_NAME_1_ACTIVE, bq_TRUTH_TABLE, bq_TRUTH_TABLE__END)
                    bq_MINIMIZE_or_INV_MINIMIZE(saveNEXTspec, buff, bq_Eqn_TT_count, bq_FUNCTION_NAME, bq_FUNCTION_NAME_1_ACTIVE, bq_FUNCTION_NAME_ASSIGN, bq_SYMBOL_ARRAY, _
                                                                   bq_SYMBOL_ROOT_END, bq_TRUTH_TABLE, bq_TRUTH_TABLE__END, bq_TRUTH_TABLE_ALL_0_1_x, bq_Espresso_options, bq_Line_1_option)
                    COMPLEMENT_TRUTH_TABLE(bq_FUNCTION_NAME_1_ACTIVE, bq_TRUTH_TABLE, bq_TRUTH_TABLE__END)
                End If

                If saveNEXTspec.TRUTH_TABLE_PLA Then
                    ' bq_TRUTH_TABLE_ALL_0_1_x <>"" indicates perfect truth table, no need to compute with espresso

                    'no need to Espresso tt if already Minimized or inverted truth table was minimized
                    If Not saveNEXTspec.MINIMIZE And Not saveNEXTspec.INVERT_MINIMIZE Then
                        If saveNEXTspec.INVERT_MINIMIZE Then COMPLEMENT_TRUTH_TABLE(bq_FUNCTION_NAME_1_ACTIVE, bq_TRUTH_TABLE, bq_TRUTH_TABLE__END)
                        Espresso_MINIMIZE(saveNEXTspec, buff, bq_FUNCTION_NAME, bq_FUNCTION_NAME_1_ACTIVE, bq_SYMBOL_ARRAY, bq_SYMBOL_ROOT_END, bq_TRUTH_TABLE, bq_TRUTH_TABLE__END, bq_Espresso_options, bq_Line_1_option)
                        If saveNEXTspec.INVERT_MINIMIZE Then COMPLEMENT_TRUTH_TABLE(bq_FUNCTION_NAME_1_ACTIVE, bq_TRUTH_TABLE, bq_TRUTH_TABLE__END)
                    End If

                    ' Recomputed here because the minimizing above may have run with the table
                    ' complemented; the PLA display needs the constant result ("0", "1", "x" or
                    ' "") of the table as it now stands.
                    bq_TRUTH_TABLE_ALL_0_1_x = CHECK_ALL_01X(bq_TRUTH_TABLE, bq_TRUTH_TABLE__END)

                    If bq_SYMBOL_CTR_F + 1 <= 20 Then
                        DISPLAY_TRUTH_TABLE_PLA(saveNEXTspec, buff, bq_TRUTH_TABLE_ALL_0_1_x, bq_SYMBOL_ROOT_END)
                        bq_put_line_mgr(buff, "")
                    Else
                        bq_put_line_mgr(buff, " Option ""PLA Truth Table"" is not available when there are more than 20 variables.")
                        bq_put_line_mgr(buff, " This data (Espresso output) can be viewed in file \SSolver\bin\Temp\Espr_Out.txt (in the SimpleSolver installation directory)")
                        bq_put_line_mgr(buff, "")
                    End If
                End If

                If saveNEXTspec.SYN_SPEC Then

                    ' bq_SYMBOL_ROOT_END is the last index, so the count is ROOT_END + 1: a
                    ' ROOT_END of 9 gives 10 variables and is allowed, while 10 gives 11 and is
                    ' refused.
                    If bq_SYMBOL_ROOT_END + 1 > 10 Then
                        bq_put_line_mgr(buff, " A SYN Specification cannot be generated because")
                        bq_put_line_mgr(buff, " the number of variables exceeds the input signal limit (" & 10 & ") of SYN")
                    Else

                        DISPLAY_TRUTH_TABLE_SYN(saveNEXTspec, buff, broken_lines, bq_FUNCTION_NAME, bq_FUNCTION_NAME_1_ACTIVE, bq_TRUTH_TABLE_PLA, bq_SYMBOL_ARRAY, bq_SYMBOL_ROOT_END, bq_TRUTH_TABLE, bq_TRUTH_TABLE__END, bq_TT_lines)
                    End If
                    bq_put_line_mgr(buff, "")
                End If

                bq_Eqn_TT_count = bq_Eqn_TT_count + 1

            End If

        Loop ' until EOF


Test_err2:
        ' Error 2000 means the problem was already reported at its line; any other error is shown
        ' in a message box with its description.
        If Err.Number <> 2000 Then MsgBox("Sub BEQ() syntax error - " & Err.Description)
        Exit Sub

    End Sub     ' routine "BEQ"
#End Region

#Region " Routines bq_Minimize, Check_All"
    '-----------------------------------------------------------------------------
    Friend Sub bq_MINIMIZE_or_INV_MINIMIZE(ByRef bq_NEXT_Eqn_spec As SpecRecord,
                                        ByRef buff As BufferRecord,
        ByRef bq_Eqn_TT_count As Integer,
        ByRef bq_FUNCTION_NAME As String,
        ByRef bq_FUNCTION_NAME_1_ACTIVE As Boolean,
        ByRef bq_FUNCTION_NAME_ASSIGN As String,
        ByRef bq_SYMBOL_ARRAY() As String,
        ByRef bq_SYMBOL_CTR As Integer,
        ByRef bq_TRUTH_TABLE() As SByte,
        ByRef bq_TRUTH_TABLE_END As Integer,
        ByRef bq_TRUTH_TABLE_ALL_0_1_x As String,
        ByRef bq_Espresso_options As String,
        ByVal bq_Line_1_option As min_option)

        ' When the table is constant (all 0/x, all 1/x or all x), Espresso is skipped unless PLA
        ' output is also wanted, and the constant string is passed on so the display can print it
        ' directly; the caller passes the symbol root end as bq_SYMBOL_CTR.
        bq_TRUTH_TABLE_ALL_0_1_x = CHECK_ALL_01X(bq_TRUTH_TABLE, bq_TRUTH_TABLE_END)

        If bq_TRUTH_TABLE_ALL_0_1_x = "" Or bq_NEXT_Eqn_spec.TRUTH_TABLE_PLA = True Then
            Espresso_MINIMIZE(bq_NEXT_Eqn_spec, buff, bq_FUNCTION_NAME, bq_FUNCTION_NAME_1_ACTIVE, bq_SYMBOL_ARRAY, _
                              bq_SYMBOL_CTR, bq_TRUTH_TABLE, bq_TRUTH_TABLE_END, bq_Espresso_options, bq_Line_1_option)
        End If
        ' Min terms are printed only for the BEQ app; for other apps this routine only runs the
        ' minimizer.
        If bq_NEXT_Eqn_spec.app = apptool.BEQ Then
            DISPLAY_MIN_TERMS(bq_NEXT_Eqn_spec, buff, bq_Eqn_TT_count, False, bq_FUNCTION_NAME, bq_FUNCTION_NAME_1_ACTIVE, bq_FUNCTION_NAME_ASSIGN, bq_SYMBOL_ARRAY, bq_SYMBOL_CTR, bq_TRUTH_TABLE_ALL_0_1_x, bq_Line_1_option)
            bq_put_line_mgr(buff, "")
        End If

    End Sub       ' end sub "bq_Minimize"

    ''' <summary>
    ''' Scans entries 0 through tt_end inclusive, treating every value other than L0 and L1 as
    ''' don't-care. {L0, x, L0} never clears b_temp_1, so it returns "0"; {L0, L1} clears all three
    ''' flags and returns "". A tt_end of -1 skips the loop and returns "x".
    ''' </summary>
    Friend Function CHECK_ALL_01X(ByRef truth_table() As SByte,
                                     ByVal tt_end As Integer) As String

        'Check truth table values:  Return "x" if  all values are x,  otherwise return "0" if all values are 0 or x,  otherwise return "1" if all values are 1 or x.

        Dim itemp As Integer
        Dim b_temp_1 As Boolean = True, b_temp_0 As Boolean = True, b_temp_x As Boolean = True

        For itemp = 0 To tt_end

            If truth_table(itemp) = L0 Then b_temp_0 = False
            If truth_table(itemp) = L1 Then b_temp_1 = False
            If truth_table(itemp) = L0 Or truth_table(itemp) = L1 Then b_temp_x = False

        Next

        If b_temp_x Then
            Return "x"
        ElseIf b_temp_1 Then
            Return "0"
        ElseIf b_temp_0 Then
            Return "1"
        End If

        Return ""

    End Function        ' end sub "Check_All_01X"

#End Region

End Module
