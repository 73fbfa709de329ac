Option Strict Off
Option Explicit On
''' <summary>
''' Shared report writers that send all text through a BufferRecord, which tracks the current output
''' column so later output can be padded to fixed positions and lined up across lines.
''' </summary>
Module BEQ_DIS

    ''' <summary>
    ''' Display width of each NOT_OP entry, indexed by OPERATOR_FORMAT (0 to 3); it must stay in
    ''' step with NOT_OP because it is used to reserve room so negated and plain names line up.
    ''' </summary>
    Private NOT_OP_LEN() As Integer = {4, 1, 1, 1}
    ''' <summary>
    ''' Negation prefix for each OPERATOR_FORMAT; format 0 is a word with a trailing space, so its
    ''' width is 4, while the other formats use a single character.
    ''' </summary>
    Private NOT_OP() As String = {"not ", "/", "!", "!"}
    ''' <summary>
    ''' AND operator for each OPERATOR_FORMAT; DISPLAY_MIN_TERMS puts a space on each side when it
    ''' joins literals of a product term.
    ''' </summary>
    Private AND_OP() As String = {"and", "*", "&", "&&"}
    ''' <summary>
    ''' OR operator for each OPERATOR_FORMAT; Print_String_Array uses it to join product terms.
    ''' </summary>
    Private OR_OP() As String = {"or", "+", "#", "||"}

    '****************************************************************
    '* Name: bq_DISPLAY_ECHO_INPUT				Date: 07/02/12	*
    '*																*
    '*	Display echoing of the input data buff.text_io_col			*
    '*	file is implied.											*
    '****************************************************************
    Friend Sub DISPLAY_ECHO_INPUT(ByVal in_str As String, _
                                  ByRef buff As BufferRecord, _
                                  ByVal enable_echo As Boolean, _
                                  ByVal bq_Eqn_TT_count As Integer, _
                                  ByVal bq_Equation_input As Boolean, _
                                  ByVal bq_Truth_Table_input As Boolean)
        '*
        '****************************************************************
        Dim i As Integer
        Dim out_char As String
        '*
        '****************************************************************
        '* Write out a delineator before each of the equations and the  	*
        '* truth table presented as input.								*
        '****************************************************************
        If bq_Equation_input = True Or bq_Truth_Table_input = True Then
            ' Label such as "(12) " for count 12, whose width is Len("12") + 3 = 5; later lines
            ' use that same width to indent.
            out_char = "(" & CStr(bq_Eqn_TT_count) & ") "
            bq_put_mgr(buff, out_char)
        End If
        '****************************************************************
        '* If enable_echo is set then echo the input data.					*
        '****************************************************************
        If enable_echo = True Then
            ' Characters are written one at a time so that each line feed can be caught and
            ' followed by an indent.
            For i = 1 To Len(in_str) Step 1
                out_char = Mid(in_str, i, 1)
                bq_put_mgr(buff, out_char)
                '*
                '*	For tabular input formats, the name of the file in the
                '*	source statemeent also contains '\n' characters. Need
                '*	to echo the indent spaces in the tabular column.
                '*
                If out_char = Chr(10) Then
                    ' Pads continuation lines by the label width, so text after a line feed lines
                    ' up under the text after "(n) ". For count 7 that is 4 spaces.
                    bq_put_mgr(buff, Space(Len(CStr(bq_Eqn_TT_count)) + 3))
                End If
            Next i
            ' Ends the echoed line, which leaves the column at 1 for whatever the caller writes
            ' next.
            bq_put_line_mgr(buff, "")
        End If

    End Sub


    '****************************************************************
    '* Name: bq_DISPLAY_TRUTH_TABLE_PLA()						*
    '*																*
    '*	Display the truth table in the PLA format for SSOLVER output*
    '****************************************************************
    Friend Sub DISPLAY_TRUTH_TABLE_PLA(ByRef bq_NEXT_Eqn_spec As SpecRecord, _
                                       ByRef buff As BufferRecord, _
                                       ByRef bq_TRUTH_TABLE_ALL_0_1_x As String, ByVal _
                                       bq_SYMBOL_CTR As Integer _
                                      )
        Dim i As Integer
        ' Set by SubCommon.ReadFile to the number of lines it read; the lines are read from index
        ' 1, so slot 0 is not used.
        Dim bq_Espresso_Lines_Printed As Integer = 0
        ' Base capacity of the line array; it grows below by the BIT_ARRAY entry for the highest
        ' symbol index whenever any symbols exist.
        Dim bq_Espresso_Line_Max = 500
        Dim ESPRESSO_ARRAY() As String

        If bq_SYMBOL_CTR > -1 Then
            bq_Espresso_Line_Max = BIT_ARRAY(bq_SYMBOL_CTR) + bq_Espresso_Line_Max
        End If
        ' ReDim sets the upper bound, so indexes 0 to bq_Espresso_Line_Max are available to
        ' ReadFile.
        ReDim ESPRESSO_ARRAY(bq_Espresso_Line_Max)
        '*
        '****************************************************************
        '*	Now read the PLA truth table from the truth_table_espresso.txt
        '*	file which was created by espresso earlier in the program.
        '****************************************************************
        '*
        SubCommon.ReadFile(Espresso_Output_File_PathName, bq_Espresso_Lines_Printed, ESPRESSO_ARRAY)

        Dim RESP As String
        '*
        '****************************************************************
        '*	Check for the case where espresso truth table is empty. Strange
        '*	I know, this happens when the truth table contains only don't
        '*	cares, zeroes, or another op code for which espresso has no minimization.
        '****************************************************************
        If bq_Espresso_Lines_Printed = 0 Then
            ' An empty minimizer file is explained as expected only when the target output never
            ' occurs. That means an all-"0" table when not inverted, or an all-"1" table when
            ' INVERT_MINIMIZE is set. Any other empty result gets the problem message. Both cases
            ' return at once, without the spacing lines.
            If (bq_NEXT_Eqn_spec.INVERT_MINIMIZE = False And bq_TRUTH_TABLE_ALL_0_1_x = "0") Or (bq_NEXT_Eqn_spec.INVERT_MINIMIZE = True And bq_TRUTH_TABLE_ALL_0_1_x = "1") Then
                bq_put_line_mgr(buff, "The PLA table is empty because there are no states where the output is a logic 1")
                Exit Sub
            Else
                bq_put_line_mgr(buff, "The PLA table is empty - Please report this problem to SimpleSolver Technical Support")
                Exit Sub
            End If
        End If

        ' The two blank lines are added only when the current line already holds text, so the
        ' table starts on a fresh line with a gap.
        If buff.text_io_col > 1 Then
            RESP = ""
            bq_put_line_mgr(buff, RESP)
            bq_put_line_mgr(buff, RESP)
        End If

        '****************************************************************
        '*	Print out – the minimized truth table in the PLA format
        '****************************************************************
        '*
        For i = 1 To bq_Espresso_Lines_Printed
            ' Each line read from the minimizer file is copied to the report unchanged.
            bq_put_line_mgr(buff, ESPRESSO_ARRAY(i))
        Next

    End Sub


    '****************************************************************
    '* Name: bq_DISPLAY_TRUTH_TABLE_Full						*
    '*																*
    '*	Display the truth table in its full format for the 			*
    '*	SSOLVER regression output test.								*
    '****************************************************************
    Friend Sub DISPLAY_TRUTH_TABLE_Full(ByRef bq_NEXT_Eqn_spec As SpecRecord, _
                                        ByRef buff As BufferRecord, _
                                        ByVal bq_Eqn_TT_count As Integer, _
                                        ByRef bq_FUNCTION_NAME As String, _
                                        ByRef bq_FUNCTION_NAME_1_ACTIVE As Boolean, _
                                        ByRef bq_SYMBOL_ARRAY() As String, _
                                        ByRef bq_SYMBOL_CTR As Integer, _
                                       ByRef bq_TRUTH_TABLE() As SByte, _
                                       ByRef bq_TRUTH_TABLE_END As Integer, _
                                       bq_Truth_Table_input As Boolean, _
                                       ByRef bq_TRUTH_TABLE_Status() As Integer _
                                      )
        Dim a As Integer
        Dim idx2, idx_x, bq_Eqn_TT_Name_Width, bq_FUNCTION_NAME_BEGIN As Integer
        Dim start As Integer

        ' Per-symbol start column of the header name and column of its centred bit, indexed by
        ' symbol index; both are used only in the layout for ten or fewer symbols.
        Dim TT_Col_Begin() As Integer
        ReDim TT_Col_Begin(bq_SYMBOL_CTR)
        Dim TT_Col_End() As Integer
        ReDim TT_Col_End(bq_SYMBOL_CTR)

        ' One builder is reused for the header and for every row. It is cleared before each row,
        ' and for large tables it also builds up the whole file text.
        Dim full_string As New System.Text.StringBuilder("", 1000000)
        Dim put_string As String = ""
        ' With more than 20 symbols, start counts the characters added to full_string since the
        ' last file flush, and that count drives the chunk size limit.
        Dim print_File_Number As Integer
        '*
        Dim COUNT As Integer = -1
        Dim pn As String
        ' Output file base path. The result is pn.txt when one file is enough, or pn_0.txt,
        ' pn_1.txt and so on when the content is split. COUNT starts at -1 to mean no chunk has
        ' been written yet.
        pn = App_root + "\Temp\Truth_Table_Full"
        Dim fn As String = ""

        '****************************************************************
        '*	Print the header line indicating the columns of the        	*
        '*	truth table.												*
        '*																*
        '*	Note that Special Case: In the trivial, circuit with only	*
        '*	one input symbol, the truth table of mapping x -> x uses &*
        '*	prints out the on table with only a zero and a one. A		*
        '*	don't care symbol would be allowed but this statement polutes
        '*	the output so I have turned it off.							*
        '****************************************************************

        '*
        '* Print the name of the symbols belonging to each column of 		
        '* the truth table. Determine the columns where the TT will begin 
        '* and which column the vertical bar should be placed in. 			
        '*
        bq_Eqn_TT_Name_Width = Len(CStr(bq_Eqn_TT_count)) + 4
        ' Columns go from the highest symbol index down, so bq_SYMBOL_ARRAY(bq_SYMBOL_CTR) is
        ' leftmost. Each name starts two columns after the previous one, and its bit sits at start
        ' + Len\2. For count 3, "A" at index 1 and "BC" at index 0: A starts and centres at 5, BC
        ' starts at 8 and centres at 9.
        For idx2 = bq_SYMBOL_CTR To 0 Step -1
            TT_Col_Begin(idx2) = bq_Eqn_TT_Name_Width
            TT_Col_End(idx2) = TT_Col_Begin(idx2) + Len(bq_SYMBOL_ARRAY(idx2)) \ 2
            bq_Eqn_TT_Name_Width = bq_Eqn_TT_Name_Width + Len(bq_SYMBOL_ARRAY(idx2)) + 2
        Next

        ' Three layouts are chosen by n = bq_SYMBOL_CTR + 1. When n is 10 or less, the header is
        ' aligned over centred bits. When n is 11 to 20, rows are compact. When n is more than 20,
        ' output goes to files.
        If bq_SYMBOL_CTR + 1 <= 10 Then
            For idx2 = bq_SYMBOL_CTR To 0 Step -1
                ' The padding is measured from buff.text_io_col, and Left on the 51-space literal
                ' caps any single pad at 51 characters. Because Append does not go through
                ' bq_put_mgr, the column is advanced by hand on the next line.
                full_string.Append(Left("                                                   ", TT_Col_Begin(idx2) - buff.text_io_col) & bq_SYMBOL_ARRAY(idx2))
                buff.text_io_col = TT_Col_Begin(idx2) + Len(bq_SYMBOL_ARRAY(idx2))
            Next idx2

            ' The function name begins three columns after the last symbol name.
            bq_FUNCTION_NAME_BEGIN = buff.text_io_col + 2 + 1
            full_string.Append(Left("                                                   ", bq_FUNCTION_NAME_BEGIN - buff.text_io_col))

            ' An active-low output shows the NOT prefix of the chosen format before the function
            ' name.
            If bq_FUNCTION_NAME_1_ACTIVE = False Then
                full_string.Append(NOT_OP(bq_NEXT_Eqn_spec.OPERATOR_FORMAT))
            End If

            full_string.Append(bq_FUNCTION_NAME)
        Else
            '*
            '*	Print the symbols to the right of the truth table columns.
            '*
            For idx2 = bq_SYMBOL_CTR To 0 Step -1
                ' The compact header separates names with single spaces and has no column
                ' alignment; start keeps count in case the text ends up in a file.
                put_string = bq_SYMBOL_ARRAY(idx2) & " "
                full_string.Append(put_string)
                start = start + Len(put_string)
            Next idx2
            If bq_FUNCTION_NAME_1_ACTIVE = False Then
                put_string = NOT_OP(bq_NEXT_Eqn_spec.OPERATOR_FORMAT)
                full_string.Append(put_string)
                start = start + Len(put_string)
            End If
            put_string = bq_FUNCTION_NAME
            full_string.Append(put_string)
            start = start + Len(put_string)
            ' For more than 20 symbols the header becomes the first line of the file text, so it
            ' needs its own CRLF.
            If bq_SYMBOL_CTR + 1 > 20 Then
                put_string = Chr(13) & Chr(10)
                full_string.Append(put_string)
                start = start + Len(put_string)
            End If
        End If
        ' Only tables of 20 or fewer symbols print the header to the report. bq_put_line_mgr then
        ' resets the column to 1, and the row padding depends on that reset.
        If bq_SYMBOL_CTR + 1 <= 20 Then
            bq_put_line_mgr(buff, full_string.ToString())
        End If
        '*
        '*	Print the truth table, one line for each minterm.
        '*
        For idx_x = 0 To bq_TRUTH_TABLE_END
            If (bq_SYMBOL_CTR + 1 <= 10) Then
                ' Each row starts empty. Its pads are measured from text_io_col, which the last
                ' bq_put_line_mgr reset to 1, so the first bit lands on TT_Col_End of the leftmost
                ' symbol.
                full_string.Remove(0, full_string.Length)
                For a = bq_SYMBOL_CTR To 0 Step -1

                    full_string.Append(Left("                                                   ", TT_Col_End(a) - buff.text_io_col))

                    ' The input bits come from bq_BIT_SET for column a and row idx_x and are
                    ' always 0 or 1; only the output column can show x.
                    If bq_BIT_SET(a, idx_x) = True Then
                        full_string.Append("1")
                    Else
                        full_string.Append("0")
                    End If

                    ' The column is updated by hand to just past the bit, so the next symbol's pad
                    ' is measured from the right place.
                    buff.text_io_col = TT_Col_End(a) + 1
                Next a

                ' The output value is centred under the function name, counting the NOT prefix
                ' when it is shown. With the name starting at 15 and "F", it goes at 15. With "not
                ' F" in format 0 it goes at 15 + (4+1)\2 = 17.
                If bq_FUNCTION_NAME_1_ACTIVE Then
                    full_string.Append(Left("                                                   ", bq_FUNCTION_NAME_BEGIN + Len(bq_FUNCTION_NAME) \ 2 - buff.text_io_col))
                Else
                    full_string.Append(Left("                                                   ", bq_FUNCTION_NAME_BEGIN + (NOT_OP_LEN(bq_NEXT_Eqn_spec.OPERATOR_FORMAT) + Len(bq_FUNCTION_NAME)) \ 2 - buff.text_io_col))
                End If

                ' L1 prints 1 and L0 prints 0; any other level prints x.
                If bq_TRUTH_TABLE(idx_x) = L1 Then
                    full_string.Append("1")
                ElseIf bq_TRUTH_TABLE(idx_x) = L0 Then
                    full_string.Append("0")
                Else
                    full_string.Append("x")
                End If

                ' A semicolon after the last row ends the table.
                If idx_x = bq_TRUTH_TABLE_END Then
                    full_string.Append(";")
                End If

                ' For truth-table input, rows whose status entry is -2 get a trailing "' unspec"
                ' remark.
                If bq_Truth_Table_input = True Then
                    If bq_TRUTH_TABLE_Status(idx_x) = -2 Then
                        full_string.Append("  ' unspec")
                    End If
                End If
                bq_put_line_mgr(buff, full_string.ToString())
                '*
            ElseIf (bq_SYMBOL_CTR + 1 <= 20) Then
                full_string.Remove(0, full_string.Length)
                For a = bq_SYMBOL_CTR To 0 Step -1
                    If bq_BIT_SET(a, idx_x) = True Then
                        full_string.Append("1")
                    Else
                        full_string.Append("0")
                    End If
                Next a

                If bq_TRUTH_TABLE(idx_x) = L1 Then
                    full_string.Append(" 1")
                ElseIf bq_TRUTH_TABLE(idx_x) = L0 Then
                    full_string.Append(" 0")
                Else
                    full_string.Append(" x")
                End If

                If idx_x = bq_TRUTH_TABLE_END Then
                    full_string.Append(";")
                End If

                If bq_Truth_Table_input = True Then
                    If bq_TRUTH_TABLE_Status(idx_x) = -2 Then
                        full_string.Append("  ' unspec")
                    End If
                End If
                bq_put_line_mgr(buff, full_string.ToString())
                '*
            Else
                '*
                If bq_SYMBOL_CTR + 1 <= 20 Then
                    full_string.Remove(0, full_string.Length)
                End If

                ' With more than 20 symbols, only the output value is written, one per line, and
                ' the row is implied by its line position after the header.
                If bq_TRUTH_TABLE(idx_x) = L1 Then
                    put_string = "1"
                ElseIf bq_TRUTH_TABLE(idx_x) = L0 Then
                    put_string = "0"
                Else
                    put_string = "x"
                End If
                If idx_x = bq_TRUTH_TABLE_END Then
                    put_string = put_string & ";"
                End If
                full_string.Append(put_string)
                start = start + Len(put_string)

                If bq_SYMBOL_CTR + 1 <= 20 Then
                    bq_put_line_mgr(buff, full_string.ToString())
                Else
                    put_string = Chr(13) & Chr(10)
                    full_string.Append(put_string)
                    start = start + Len(put_string)
                End If
            End If
            ' Only tables with 26 or more symbols are split. When start reaches 104857600
            ' characters (100 × 1024 × 1024), the text so far is written to the next numbered file
            ' and the builder is cleared.
            If bq_SYMBOL_CTR + 1 >= 26 Then
                '*
                '*      Limit the file size written to 100 MB
                '*
                If start >= 104857600 Then
                    ' COUNT goes up before use, so the first chunk file is pn_0.txt.
                    COUNT = COUNT + 1

                    fn = pn + "_" + CStr(COUNT) + ".txt"
                    ' FreeFile supplies an unused file number, and OpenMode.Output replaces any
                    ' existing file of that name.
                    print_File_Number = FreeFile()
                    FileOpen(print_File_Number, fn, OpenMode.Output)

                    Print(print_File_Number, full_string.ToString)
                    FileClose(print_File_Number)
                    full_string.Remove(0, full_string.Length)
                    start = 0
                End If
            End If
        Next idx_x

        ' Final write for more than 20 symbols. If no chunk was flushed, everything goes to
        ' pn.txt. Otherwise the rest goes to the next numbered chunk after the last one.
        If bq_SYMBOL_CTR + 1 > 20 Then
            If COUNT = -1 Then
                fn = pn + ".txt"
            Else
                COUNT = COUNT + 1
                fn = pn + "_" + CStr(COUNT) + ".txt"
            End If
            print_File_Number = FreeFile()
            FileOpen(print_File_Number, fn, OpenMode.Output)


            Print(print_File_Number, full_string.ToString)
            FileClose(print_File_Number)
        End If

        ' Clears the builder so its large buffer holds no text once the method returns.
        full_string.Remove(0, full_string.Length)
    End Sub

    '****************************************************************
    '* Name: bq_DISPLAY_TRUTH_TABLE_SYN                             	*
    '*																*
    '*	Display the truth table in the format for the SimpleSolver	*
    '*	regression output test (SSOLVER parses this).				*
    '****************************************************************
    Friend Sub DISPLAY_TRUTH_TABLE_SYN(ByRef bq_NEXT_Eqn_spec As SpecRecord, _
                                       ByRef buff As BufferRecord, _
                                       ByVal bq_Equation_input As Boolean, _
                                       ByRef bq_FUNCTION_NAME As String, _
                                       ByRef bq_FUNCTION_NAME_1_ACTIVE As Boolean, _
                                       ByRef bq_Source() As SrcRecord, _
                                       ByRef bq_SYMBOL_ARRAY() As String, _
                                       ByRef bq_SYMBOL_CTR As Integer, _
                                       ByRef bq_TRUTH_TABLE() As SByte, _
                                       ByRef bq_TRUTH_TABLE_END As Integer, _
                                       bq_Truth_Table_input As Boolean _
                                      )
        Dim len_of_input, countr As Integer
        Dim idx2, idx_x As Integer

        Dim put_string As String

        ' The widest name starts as the function name's length, so the value column clears the
        ' output name as well as every input name.
        len_of_input = Len(bq_FUNCTION_NAME)
        '*
        '****************************************************************
        '*	Insert a blank line to separate and echo the input data		*
        '*	or the truth table data which has just been written to the	*
        '*	truth table file.											*
        '****************************************************************

        If buff.text_io_col > 1 Then
            bq_put_line_mgr(buff, "")
            bq_put_line_mgr(buff, "")
        End If

        ' These fixed keywords open the specification block, which END_of_SPEC closes at the end.
        bq_put_line_mgr(buff, "PARTS")

        bq_put_line_mgr(buff, "OPTIONS Solution_simple")

        bq_put_line_mgr(buff, "IN_OUT_SIGNALS")
        '*
        '****************************************************************
        '* Determine the size of the largest variable name sorted
        '****************************************************************

        For idx2 = bq_SYMBOL_CTR To 0 Step -1
            ' Finds the longest symbol name. The vectors start at the name column + this width +
            ' 2, so all vectors share one column.
            If Len(bq_SYMBOL_ARRAY(idx2)) > len_of_input Then len_of_input = Len(bq_SYMBOL_ARRAY(idx2))
        Next idx2

        ' For equation input, each input's vector is built from bq_BIT_SET across rows 0 to
        ' bq_TRUTH_TABLE_END, starting with the highest symbol index.
        If bq_Equation_input = True Then
            '*
            '*	print the name of the symbol corresponding to each 
            '*	column of the truth table.
            '*
            For idx2 = bq_SYMBOL_CTR To 0 Step -1

                ' Names start after room for the NOT prefix, so a negated output name lines up
                ' with them. In format 0, with a longest name of 5, names start at 6 and vectors
                ' at 6 + 5 + 2 = 13.
                bq_set_col_mgr(buff, 2 + NOT_OP_LEN(bq_NEXT_Eqn_spec.OPERATOR_FORMAT))

                bq_put_mgr(buff, bq_SYMBOL_ARRAY(idx2))

                bq_set_col_mgr(buff, 2 + NOT_OP_LEN(bq_NEXT_Eqn_spec.OPERATOR_FORMAT) + len_of_input + 2)

                countr = 0
                For idx_x = 0 To bq_TRUTH_TABLE_END
                    ' A space is inserted after every four values, for example 00001111 prints as
                    ' "0000 1111".
                    If countr = 4 Then
                        bq_put_mgr(buff, " ")
                        countr = 0
                    End If
                    If bq_BIT_SET(idx2, idx_x) = True Then
                        bq_put_mgr(buff, "1")
                    Else
                        bq_put_mgr(buff, "0")
                    End If
                    countr = countr + 1
                Next idx_x

                ' Each input vector ends with ";" and a line break.
                bq_put_line_mgr(buff, ";")

            Next idx2
        ElseIf bq_Truth_Table_input Then
            '*
            '*	print the name of the symbol corresponding to each 
            '*	column of the truth table.
            '*
            For idx2 = 1 To bq_SYMBOL_CTR + 1

                bq_set_col_mgr(buff, 2 + NOT_OP_LEN(bq_NEXT_Eqn_spec.OPERATOR_FORMAT))
                ' For truth-table input, names and vectors come from bq_Source entries 3 + idx2.
                ' Vectors are 1-based, all inputs use bq_Source(45).Vector_length, and values are
                ' turned to text by Level_to_String.
                bq_put_mgr(buff, bq_Source(3 + idx2).Name_)

                bq_set_col_mgr(buff, 2 + NOT_OP_LEN(bq_NEXT_Eqn_spec.OPERATOR_FORMAT) + len_of_input + 2)

                countr = 0
                For idx_x = 1 To bq_Source(45).Vector_length
                    If countr = 4 Then
                        bq_put_mgr(buff, " ")
                        countr = 0
                    End If
                    bq_put_mgr(buff, Level_to_String(bq_Source(3 + idx2).Vector(idx_x)))
                    countr = countr + 1
                Next idx_x

                bq_put_line_mgr(buff, ";")

            Next idx2
        End If


        If bq_Equation_input = True Then
            '*
            '*	Now print the truth table column
            '*
            If bq_FUNCTION_NAME_1_ACTIVE Then
                ' An active-high name is padded to the name column. An active-low name instead
                ' gets a space and the NOT prefix at the current column, with "not " turned into
                ' "not_" so it stays one token.
                bq_set_col_mgr(buff, 2 + NOT_OP_LEN(bq_NEXT_Eqn_spec.OPERATOR_FORMAT))
            Else
                put_string = NOT_OP(bq_NEXT_Eqn_spec.OPERATOR_FORMAT)
                If put_string = "not " Then
                    put_string = "not_"
                End If
                bq_put_mgr(buff, " " & put_string)
            End If
            bq_put_mgr(buff, bq_FUNCTION_NAME)

            bq_set_col_mgr(buff, 2 + NOT_OP_LEN(bq_NEXT_Eqn_spec.OPERATOR_FORMAT) + len_of_input + 2)
            '*
            countr = 0
            '*
            For idx_x = 0 To bq_TRUTH_TABLE_END
                If countr = 4 Then
                    bq_put_mgr(buff, " ")
                    countr = 0
                End If
                ' In this block only a value of exactly 1 prints as 1; every other value, don't
                ' cares included, prints as 0.
                If bq_TRUTH_TABLE(idx_x) = 1 Then
                    bq_put_mgr(buff, "1")
                Else
                    bq_put_mgr(buff, "0")
                End If
                countr = countr + 1
            Next idx_x
            '*

        ElseIf bq_Truth_Table_input Then
            '*
            '*	Now print the truth table column
            '*
            If bq_FUNCTION_NAME_1_ACTIVE Then
                bq_set_col_mgr(buff, 2 + NOT_OP_LEN(bq_NEXT_Eqn_spec.OPERATOR_FORMAT))
            Else
                put_string = NOT_OP(bq_NEXT_Eqn_spec.OPERATOR_FORMAT)
                If put_string = "not " Then
                    put_string = "not_"
                End If
                bq_put_mgr(buff, " " & put_string)
            End If
            ' For truth-table input, the output name and vector come from bq_Source(45), formatted
            ' the same way as the inputs.
            bq_put_mgr(buff, bq_Source(45).Name_)

            bq_set_col_mgr(buff, 2 + NOT_OP_LEN(bq_NEXT_Eqn_spec.OPERATOR_FORMAT) + len_of_input + 2)
            '*
            countr = 0
            '*
            For idx_x = 1 To bq_Source(45).Vector_length
                If countr = 4 Then
                    bq_put_mgr(buff, " ")
                    countr = 0
                End If
                bq_put_mgr(buff, Level_to_String(bq_Source(45).Vector(idx_x)))
                countr = countr + 1
            Next idx_x
            '*

        End If

        ' Ends the output vector line, which was written without its own line break.
        bq_put_line_mgr(buff, ";")

        bq_put_line_mgr(buff, "END_of_SPEC")

    End Sub

    '****************************************************************
    '* Name: bq_Print_Function_Name()                             	*
    '*																*
    '*	Print out the function name									*
    '****************************************************************
    Private Sub Print_Function_Name( _
                                    ByRef buff As BufferRecord, _
                                    ByRef bq_NEXT_Eqn_spec As SpecRecord, _
                                    ByVal bq_Eqn_TT_count As Integer, _
                                    ByRef bq_FUNCTION_NAME As String, _
                                    ByRef bq_FUNCTION_NAME_1_ACTIVE As Boolean, _
                                    ByRef bq_FUNCTION_NAME_ASSIGN As String _
                                   )
        '*
        Dim bq_Eqn_Name_Begin As Integer

        ' The name starts after the "(n) " label width plus one. For count 12 that is Len("12") +
        ' 4 = 6.
        bq_Eqn_Name_Begin = Len(CStr(bq_Eqn_TT_count)) + 4
        If bq_FUNCTION_NAME_1_ACTIVE = True Then
            ' An active-high name is shifted right by the NOT width so it lines up with names that
            ' carry the prefix.
            bq_set_col_mgr(buff, bq_Eqn_Name_Begin + NOT_OP_LEN(bq_NEXT_Eqn_spec.OPERATOR_FORMAT))
        Else
            '*
            bq_set_col_mgr(buff, bq_Eqn_Name_Begin)
            bq_put_mgr(buff, NOT_OP(bq_NEXT_Eqn_spec.OPERATOR_FORMAT))
        End If
        ' The assignment suffix and "= " follow the name directly, and the equation text continues
        ' on the same line.
        bq_put_mgr(buff, bq_FUNCTION_NAME & bq_FUNCTION_NAME_ASSIGN & "= ")
        '*
    End Sub


    ''' <summary>
    ''' Joins product terms 1 to last_index with the OR operator. With ALIGN set, every term after
    ''' the first starts a new line at the count width + NOT width + name length, led by the
    ''' operator. Without ALIGN, the terms run inline and their spacing is squeezed.
    ''' </summary>
    Private Sub Print_String_Array(ByRef buff As BufferRecord, _
                                   ByRef bq_NEXT_Eqn_spec As SpecRecord, _
                                   ByRef string_array() As String, _
                                   ByVal last_index As Integer, _
                                   ByVal bq_Eqn_TTable_count_width As Integer, _
                                   ByVal bq_FUNCTION_NAME As String)
        Dim j As Integer
        Dim put_string As String

        For j = 1 To last_index
            If (j > 1) Then
                If bq_NEXT_Eqn_spec.ALIGN = True Then
                    bq_put_line_mgr(buff, "")
                    bq_set_col_mgr(buff, bq_Eqn_TTable_count_width + NOT_OP_LEN(bq_NEXT_Eqn_spec.OPERATOR_FORMAT) + Len(bq_FUNCTION_NAME))
                    bq_put_mgr(buff, OR_OP(bq_NEXT_Eqn_spec.OPERATOR_FORMAT) & " ")
                    ' Formats 1 and 2 have a one-character OR, so an extra space keeps the terms
                    ' in line on the aligned lines.
                    If bq_NEXT_Eqn_spec.OPERATOR_FORMAT = 1 Or bq_NEXT_Eqn_spec.OPERATOR_FORMAT = 2 Then
                        '*
                        '*	Allow additional space after or symbol for better alignment
                        '*
                        bq_put_mgr(buff, " ")
                    End If
                Else
                    ' Inline joining puts the operator between spaces, as in "A and B or C".
                    bq_put_mgr(buff, " ")
                    bq_put_mgr(buff, OR_OP(bq_NEXT_Eqn_spec.OPERATOR_FORMAT) & " ")
                End If
            End If

            put_string = string_array(j)
            ' Without ALIGN, format 1 drops every space, so "/A * B" becomes "/A*B". The other
            ' formats collapse runs of spaces with Single_Space and then LTrim, which removes the
            ' padding left before a leading plain literal.
            If bq_NEXT_Eqn_spec.ALIGN = False Then
                If bq_NEXT_Eqn_spec.OPERATOR_FORMAT = 1 Then
                    put_string = Single_Space(put_string)
                    If put_string <> "" Then
                        put_string = Replace(put_string, " ", "")
                    End If
                Else
                    put_string = Single_Space(put_string)
                    put_string = LTrim(put_string)
                End If
            End If
            bq_put_mgr(buff, put_string)


        Next j
    End Sub

    '****************************************************************
    '* Name: bq_DISPLAY_MIN_TERMS             		               	*
    '*																*
    '*	Display the list of terms which generated the minimized	  	*
    '*	truth table.       											*
    '*				                                               	*
    '****************************************************************
    Friend Sub DISPLAY_MIN_TERMS(ByRef bq_NEXT_Eqn_spec As SpecRecord, _
                                 ByRef buff As BufferRecord, _
                                 ByVal bq_Eqn_TT_count As Integer, _
                                 ByRef echo_input As Boolean, _
                                 ByRef bq_FUNCTION_NAME As String, _
                                 ByRef bq_FUNCTION_NAME_1_ACTIVE As Boolean, _
                                 ByRef bq_FUNCTION_NAME_ASSIGN As String, _
                                  ByRef bq_SYMBOL_ARRAY() As String, _
                                 ByRef bq_SYMBOL_CTR As Integer, _
                                 ByVal bq_TRUTH_TABLE_ALL_0_1_x As String, _
                                 ByVal bq_Line_1_option As min_option _
                                )
        Dim new_term As Boolean
        Dim bq_Eqn_Name_Begin As Integer

        ' Same name column as Print_Function_Name, passed to Print_String_Array as the base width
        ' for aligned lines.
        bq_Eqn_Name_Begin = Len(CStr(bq_Eqn_TT_count)) + 4
        '*
        '****************************************************************
        '*	Start the display of the minimized equation.    			*
        '****************************************************************
        '*
        Dim a, idx_x As Integer
        Dim min_terms() As String
        Dim NEXT_Eqn_line_idx As Integer = 0
        Dim bq_in_char As String


        ' A constant table (a non-empty bq_TRUTH_TABLE_ALL_0_1_x) with echo_input off prints, for
        ' example, F = '1', and does not read the minimizer file.
        If bq_TRUTH_TABLE_ALL_0_1_x <> "" And Not echo_input Then
            '*
            '*	|Print 0 , x, or 1
            '*
            Print_Function_Name(buff, bq_NEXT_Eqn_spec, bq_Eqn_TT_count, bq_FUNCTION_NAME, bq_FUNCTION_NAME_1_ACTIVE, bq_FUNCTION_NAME_ASSIGN)

            bq_put_mgr(buff, "'" & bq_TRUTH_TABLE_ALL_0_1_x & "'")
            '*
        Else
            '*
            Print_Function_Name(buff, bq_NEXT_Eqn_spec, bq_Eqn_TT_count, bq_FUNCTION_NAME, bq_FUNCTION_NAME_1_ACTIVE, bq_FUNCTION_NAME_ASSIGN)
            '*
            '*	Print out – the minimized equation in the standard Boolean
            '*	equation format.
            '*
            Dim in_terms As Boolean = False
            '*
            '****************************************************************
            Dim NEXT_Eqn_lines_Printed As Integer = 0
            Dim NEXT_Eqn_Line_Max As Integer
            ' A first-pass array of 500 lines, enough to find the ".p" header before the array is
            ' resized.
            Dim NEXT_Eqn_array(500) As String
            Dim idx As Integer

            SubCommon.ReadFile(Espresso_Output_File_PathName, NEXT_Eqn_lines_Printed, NEXT_Eqn_array)

            '*
            '****************************************************************
            '*	Check for the case where espresso truth table is empty. Strange
            '*	I know, this happens when the truth table contains only don't
            '*	cares, zeroes, or another op code for which espresso has no 
            '*	minimization.
            '****************************************************************
            '*
            If Left(NEXT_Eqn_array(1), 2) <> ".i" Then
                bq_put_line_mgr(buff, "")
                For idx = 1 To NEXT_Eqn_lines_Printed
                    bq_put_line_mgr(buff, NEXT_Eqn_array(idx))
                Next
            Else
                '*
                '****************************************************************
                '*	Now determine the size of the terms section of the equation
                '*	text file and then re-read the file. 
                '****************************************************************
                For idx_x = 1 To NEXT_Eqn_lines_Printed
                    '*
                    If Left(NEXT_Eqn_array(idx_x), 2) = ".e" Then
                        Exit For
                    End If
                    ' The ".p" line gives the term count from its fourth character on, so ".p 12"
                    ' yields 12. Reaching ".e" first means there are no terms.
                    If Left(NEXT_Eqn_array(idx_x), 2) = ".p" Then
                        in_terms = True
                        NEXT_Eqn_Line_Max = CInt(Mid(NEXT_Eqn_array(idx_x), 4))
                        Exit For
                    End If
                Next idx_x
                If in_terms = True Then
                    '*
                    ReDim NEXT_Eqn_array(6 + NEXT_Eqn_Line_Max)
                    SubCommon.ReadFile(Espresso_Output_File_PathName, NEXT_Eqn_lines_Printed, NEXT_Eqn_array)
                    ReDim min_terms(NEXT_Eqn_Line_Max + 1)
                    '*

                Else
                    ' With no ".p" line, only ";" is written and the method returns, so the
                    ' closing ";" at the end is not written a second time.
                    bq_put_line_mgr(buff, ";")
                    Exit Sub
                End If
                '*
                in_terms = False
                ' Second pass: each line after ".p" and before ".e" becomes one entry in
                ' min_terms, numbered from 1.
                For idx_x = 1 To NEXT_Eqn_lines_Printed
                    '*
                    If Left(NEXT_Eqn_array(idx_x), 2) = ".e" Then
                        Exit For
                    End If
                    If in_terms = True Then
                        new_term = True
                        NEXT_Eqn_line_idx = NEXT_Eqn_line_idx + 1
                        min_terms(NEXT_Eqn_line_idx) = ""

                        ' The last two characters of the line are left out, so for a cube line
                        ' such as "1-0 1" only "1-0" is scanned.
                        For a = 1 To Len(NEXT_Eqn_array(idx_x)) - 2
                            bq_in_char = Mid(NEXT_Eqn_array(idx_x), a, 1)
                            '*
                            '*	Echo characters
                            '*
                            If bq_in_char = "1" Or bq_in_char = "0" Then
                                If new_term = False Then
                                    ' Every literal after the first in a term is preceded by the
                                    ' AND operator with a space on each side.
                                    min_terms(NEXT_Eqn_line_idx) = min_terms(NEXT_Eqn_line_idx) & " " & AND_OP(bq_NEXT_Eqn_spec.OPERATOR_FORMAT) & " "
                                Else
                                    new_term = False
                                End If

                                ' A true literal is padded by the NOT width and a false one gets
                                ' the NOT prefix, so the names in each term line up.
                                If (bq_in_char = "1") Then
                                    min_terms(NEXT_Eqn_line_idx) = min_terms(NEXT_Eqn_line_idx) & Left("    ", NOT_OP_LEN(bq_NEXT_Eqn_spec.OPERATOR_FORMAT))
                                Else
                                    min_terms(NEXT_Eqn_line_idx) = min_terms(NEXT_Eqn_line_idx) & NOT_OP(bq_NEXT_Eqn_spec.OPERATOR_FORMAT)
                                End If

                                ' Character position a maps to symbol index bq_SYMBOL_CTR - a + 1,
                                ' so the first character is the highest index. With bq_SYMBOL_CTR
                                ' 2, a = 1 gives index 2 and a = 3 gives index 0, which matches
                                ' the truth-table column order.
                                min_terms(NEXT_Eqn_line_idx) = min_terms(NEXT_Eqn_line_idx) & bq_SYMBOL_ARRAY(bq_SYMBOL_CTR - a + 1)

                            End If
                        Next a
                    Else
                        If Left(NEXT_Eqn_array(idx_x), 2) = ".p" Then
                            in_terms = True
                        End If
                    End If
                Next idx_x

                If bq_NEXT_Eqn_spec.SORT_NAMES Then
                    ' The sort starts at index 1 and covers only the terms filled in. It compares
                    ' the text as built, padding and NOT prefixes included.
                    Array.Sort(min_terms, 1, NEXT_Eqn_line_idx)
                End If

                Print_String_Array(buff, bq_NEXT_Eqn_spec, min_terms, NEXT_Eqn_line_idx, bq_Eqn_Name_Begin, bq_FUNCTION_NAME)
            End If
        End If
        '*
        bq_put_line_mgr(buff, ";")
        '*
    End Sub

    ''' <summary>
    ''' Moves output to column TOx, counted from 1. From column 3 to TOx 6 it writes 3 spaces. If
    ''' the current column is already past TOx, it ends the line and writes TOx - 1 spaces, so from
    ''' column 10 to TOx 6 it starts a new line and writes 5 spaces.
    ''' </summary>
    Private Sub bq_set_col_mgr(ByRef buff As BufferRecord, _
        ByVal TOx As Integer)
        '*
        '* Set the output position of the BEQ_DIS sub-processor to the specified 
        '* TOx column. Before it exits it will set bq_set_col_column to point to the  
        '* next available output position. If the position index is greater than 	  
        '* the existing output position index then print blanks to the desired 		  
        '* column. BEQ_DIS outputs always begin at just the previous line.	  
        '*
        Dim a, i As Integer
        '*
        i = TOx - buff.text_io_col
        ' When i is 0 the loop does not run, so the column is left as it is.
        If i >= 0 Then
            For a = 0 To i - 1
                bq_put_mgr(buff, " ")
            Next a
        Else
            bq_put_line_mgr(buff, "")
            For a = 0 To TOx - 1 - 1
                bq_put_mgr(buff, " ")
            Next a
        End If
    End Sub


    ''' <summary>
    ''' Every character written through here advances text_io_col by its length, even a CR or LF
    ''' inside put_string. The text is held in StrBuffer until more than 1000 characters have built
    ''' up.
    ''' </summary>
    Friend Sub bq_put_mgr(ByRef buff As BufferRecord, _
        ByVal put_string As String)
        '*
        '*     Name: bq_put_mgr
        '*     Output to the standard stream, the outstream file, and to the      
        '*   text_io_string.text_io_colon the given put_string.
        '*

        buff.text_io_col = buff.text_io_col + Len(put_string)
        ' StrBuf_char_count moves in step with what is appended, and the flush test below depends
        ' on it.
        buff.StrBuffer.Append(put_string)
        buff.StrBuf_char_count = buff.StrBuf_char_count + Len(put_string)

        ' The buffered text is printed to bq_Output_FileNumber with no added line break and then
        ' cleared. Text below the threshold stays buffered.
        If buff.StrBuf_char_count > 1000 Then
            '*
            Print(bq_Output_FileNumber, buff.StrBuffer.ToString)
            buff.StrBuffer.Remove(0, buff.StrBuffer.Length)
            buff.StrBuf_char_count = 0
        End If
    End Sub

    ''' <summary>
    ''' Appends put_string plus CRLF and sets the column back to 1; bq_set_col_mgr and the
    ''' truth-table padding measure from that reset.
    ''' </summary>
    Friend Sub bq_put_line_mgr(ByRef buff As BufferRecord, _
                               ByRef put_string As String)
        '*
        '*     Name: bq_put_line_mgr
        '*                                                                        *
        '*     	Output to the standard stream the given put_string.             
        '*                                                                        *

        buff.text_io_col = 1

        buff.StrBuffer.Append(put_string & Chr(13) & Chr(10))

        ' The + 2 counts the CR and LF, so the flush threshold matches what was actually appended.
        buff.StrBuf_char_count = buff.StrBuf_char_count + Len(put_string) + 2
        If buff.StrBuf_char_count > 1000 Then
            '*
            Print(bq_Output_FileNumber, buff.StrBuffer.ToString)
            buff.StrBuffer.Remove(0, buff.StrBuffer.Length)
            buff.StrBuf_char_count = 0
        End If
    End Sub

End Module
