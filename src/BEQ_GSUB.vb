Imports System.Text

''' <summary>
''' Classifies and reads items from the input cursor held in spec. Comment_Eqn_TT looks ahead to
''' decide what kind of item comes next. GET_NEXT_Equation_or_COMMENT_line rewinds to the start
''' of that item and reads it in full. bq_GET_NEXT_WORD splits words using the delimiter and
''' operator tables below.
''' </summary>
Module BEQ_GSUB

    ''' <summary>
    ''' Characters that end a word in bq_GET_NEXT_WORD. When one is read first, it is the whole
    ''' word (e.g. "="); when read after other characters, it is pushed back to start the next
    ''' word.
    ''' </summary>
    Const DELIM_ARRAY As String = "*+&|=# ()$^/!:;"
    ''' <summary>
    ''' Parallel with BOOLEAN_OPERATOR_ARRAY_Internal: each symbol maps to the internal name at
    ''' the same index, so both arrays must keep the same length and order. For example,
    ''' "&amp;&amp;" at index 4 maps to "and" and "||" at index 11 maps to "or".
    ''' </summary>
    Private BOOLEAN_OPERATOR_ARRAY_Symbol As String() = {"/", "!", "not", "*", "&&", "&", "and", "nand", "+", "#", "|", "||", "or", "nor", "$", "^", "xor", "xnor"}
    Private BOOLEAN_OPERATOR_ARRAY_Internal As String() = {"not", "not", "not", "and", "and", "and", "and", "nand", "or", "or", "or", "or", "or", "nor", "xor", "xor", "xor", "xnor"}

    '------------------------------------------------------------------------------------------------------------------------------
    Friend Function Comment_Eqn_TT(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef bq_BOOLEAN_OPERATOR_INTERNAL As String, ByRef bq_NEXT_WORD As String,
                         Optional ByVal print_error As Boolean = True) As String
        ' look for next char with spaces skipped
        ' look for Equation

        Dim point As Integer
        Dim a1_char_in As String = ""
        Dim a_char_in As String = ""
        Dim a_char_out As String = ""
        Dim a1_char_out As String = ""
        Dim in_string As String

        On Error GoTo L1
        Dim ptr As Integer
        Dim out_string As String
        Dim temp_in_string As String
        Dim temp_out_string As String
        Dim save As Spec_SaveRestore
        ' The position is saved so the tests below can rewind. The comment exits return
        ' without rewinding, and the caller covers that by restoring its own saved copy.
        Save_SpecRecord(spec, save)

        SKIP_LEADING_SPACES_and_TABS(spec, False, False, False, False)

        ' Only blanks left means there is no item; "" is returned, the same value used for
        ' every rejected item.
        If spec.end_of_string Then Comment_Eqn_TT = "" : Exit Function

        a1_char_out = GET_NEXT_CHAR(spec, False, False, False, True, False)
        ' A "'" or "#" as the first non-blank character marks a whole comment line; elsewhere
        ' "#" is read as OR through the operator tables.
        If a1_char_out = "'" Or a1_char_out = "#" Then Comment_Eqn_TT = "comment" : Exit Function

        ' The second character is read only when the line goes on, so a lone "-" or "/" at
        ' line end does not pull in the next line.
        If (a1_char_out = "-" Or a1_char_out = "/") AndAlso Not spec.new_line_is_next Then
            a_char_out = a1_char_out & GET_NEXT_CHAR(spec, False, False, False, True, False)
            If a_char_out = "--" Or a_char_out = "//" Then Comment_Eqn_TT = "comment" : Exit Function
        End If

        ' Rewinds, reads the first word (the label), then the next token decides the kind: "="
        ' for an equation, ":" for a truth table.
        Restore_SpecRecord(save, spec)
        NEXT_WORD_ONE_ACTIVE(buff, spec, bq_BOOLEAN_OPERATOR_INTERNAL, bq_NEXT_WORD, False)
        Trim(bq_NEXT_WORD)

        bq_GET_NEXT_WORD(spec, buff, bq_BOOLEAN_OPERATOR_INTERNAL, bq_NEXT_WORD, True)
        temp_out_string = Trim(bq_NEXT_WORD)

        If temp_out_string = "=" Then ' equation
            Save_SpecRecord(spec, save)
            ' Takes the rest of the current line after the "=", up to the carriage return, or
            ' the rest of the input when no carriage return follows.
            point = InStr(spec.inx, spec.in_str, Chr(13))
            If point = 0 Then
                out_string = Mid(spec.in_str, spec.inx + 1)
            Else
                out_string = Mid(spec.in_str, spec.inx + 1, (point - spec.inx - 1))
            End If

            ' Terse-form test. Before the first "." only letters (compared after LCase),
            ' spaces, apostrophes and "+" may appear, and no space may precede an apostrophe.
            ' After the dot only blanks, then optionally a "'", "//" or "--" comment. Example:
            ' "a b' + c. // x" passes, while "a+b;" has no dot and falls to the full form.
            Dim decimal_point = InStr(out_string, ".")
            Dim proper_char As Boolean = True
            ' InStr gives 0 when there is no dot and 1 when the dot comes first; neither can
            ' be a terse equation.
            If decimal_point < 2 Then
                proper_char = False
            Else
                Dim len_out_string_before_dot As Integer = Len(out_string)
                For ptr = 1 To len_out_string_before_dot
                    Dim a_char_before_dot As String = LCase(Mid(out_string, ptr, 1))
                    Dim succeeding_char = Mid(out_string, ptr + 1, 1)
                    If a_char_before_dot = "." Then Exit For
                    If a_char_before_dot & succeeding_char = " '" Then proper_char = False : GoTo done_proper_char
                    ' "b'" is accepted, but "b '" was already rejected above because the
                    ' apostrophe must directly follow its variable.
                    If Not (a_char_before_dot = " " Or (a_char_before_dot >= "a" And a_char_before_dot <= "z") Or a_char_before_dot = "'" Or a_char_before_dot = "+") Then proper_char = False : GoTo done_proper_char
                Next
                out_string = Mid(out_string, decimal_point + 1)
                Dim finish_loop As Integer = Len(out_string)
                ' The first non-blank character after the dot decides: a comment start keeps
                ' the terse form, anything else rejects it.
                For ptr = 1 To finish_loop
                    a_char_in = Mid(out_string, ptr, 1)
                    If a_char_in = " " Then Continue For
                    If a_char_in = "'" Then Exit For
                    If a_char_in = "/" Or a_char_in = "-" Then
                        a1_char_in = Mid(out_string, ptr + 1, 1)
                        If a_char_in & a1_char_in = "//" Or a_char_in & a1_char_in = "--" Then Exit For
                        proper_char = False
                        Exit For
                    End If
                    proper_char = False
                    Exit For
                Next

            End If
done_proper_char:
            If proper_char Then
                Return "equation_terse"
            End If
            ' The full form needs a ";" somewhere from the current position to the end of the
            ' input, not necessarily on this line, so one equation may span several lines.
            Restore_SpecRecord(save, spec)
            If InStr(spec.inx, spec.in_str, ";") >= 1 Then
                Comment_Eqn_TT = "equation"
                Exit Function
            Else
                If print_error Then
                    bq_PUT_ERROR_AT_LINE(spec, buff, "missing "";"" at end of equation")
                End If
                Comment_Eqn_TT = ""
                Exit Function
            End If
        End If

        ' After ":", a following "=" (":=") is handled as an equation under the same ";" rule.
        If temp_out_string = ":" Then ' truth table
            bq_GET_NEXT_WORD(spec, buff, bq_BOOLEAN_OPERATOR_INTERNAL, bq_NEXT_WORD, False)
            temp_out_string = Trim(bq_NEXT_WORD)
            If temp_out_string = "=" Then
                If InStr(spec.inx, spec.in_str, ";") >= 1 Then
                    Comment_Eqn_TT = "equation"
                    Exit Function
                Else
                    If print_error Then
                        bq_PUT_ERROR_AT_LINE(spec, buff, "missing "";"" at end of equation")
                    End If
                    Comment_Eqn_TT = ""
                    Exit Function
                End If
            End If
            temp_in_string = ""
            ' The rest of the truth-table header line is read; a ";" there is reported as a
            ' missing "=" after ":".
            If Not spec.new_line_is_next Then
                temp_in_string = GET_NEXT_LINE(spec, True, False, False)
                If InStr(temp_in_string, ";") >= 1 Then
                    If print_error Then
                        bq_PUT_ERROR_AT_LINE(spec, buff, "missing ""="" after "":""")
                    End If
                    Comment_Eqn_TT = ""
                    Exit Function
                End If
            End If
            ' The first non-empty line after the header must be a valid row. A row that is
            ' only ";", or one that Check_01X rejects, is reported as a missing "=" after ":".
            SKIP_LEADING_SPACES_and_TABS(spec, False, True, False, False)
            If spec.end_of_string = False Then
                temp_in_string = Trim(GET_NEXT_LINE(spec, True, False, False))
                If temp_in_string = ";" Then
                    If print_error Then
                        bq_PUT_ERROR_AT_LINE(spec, buff, "missing ""="" after "":""")
                    End If
                    Comment_Eqn_TT = ""
                    Exit Function
                End If
                temp_out_string = Check_01X(temp_in_string)
                If temp_out_string = "" Or temp_out_string = ";" Then
                Else
                    If print_error Then
                        bq_PUT_ERROR_AT_LINE(spec, buff, "missing ""="" after "":""")
                    End If
                    Comment_Eqn_TT = ""
                    Exit Function
                End If
            End If
        End If

        ' Every item not returned above, including one whose second token is neither "=" nor
        ' ":", is tested here as a truth table: the header line is skipped and the first row
        ' below it is checked.
        Restore_SpecRecord(save, spec)
        SKIP_LEADING_SPACES_and_TABS(spec, False, True, False, False)
        If spec.end_of_string Then
            Comment_Eqn_TT = ""
            Exit Function
        End If

        in_string = GET_NEXT_LINE(spec, True, False, False)
        SKIP_LEADING_SPACES_and_TABS(spec, False, True, False, True)
        in_string = GET_NEXT_LINE(spec, True, False, True)
        ' Check_01X results "" and ";" count as a valid row. Chr(3) gives a syntax error, and
        ' any other result is reported as the offending character.
        temp_out_string = Check_01X(in_string)
        If temp_out_string = "" Or temp_out_string = ";" Then
        ElseIf temp_out_string = Chr(3) Then
            If print_error Then
                bq_PUT_ERROR_AT_LINE(spec, buff, "truth-table syntax error")
            End If
            Comment_Eqn_TT = ""
            Exit Function
        Else
            If print_error Then
                bq_PUT_ERROR_AT_LINE(spec, buff, "illegal character """ & temp_out_string & _
                                  """ for a truth table")
            End If

            Comment_Eqn_TT = ""
            Exit Function
        End If
        Comment_Eqn_TT = "truth_table"
        Exit Function
' Any runtime error is shown in a message box and yields "", which the caller treats like end of
' input.
L1:
        MsgBox("Function Comment_Eqn_TT() syntax error - " & Err.Description)
        Comment_Eqn_TT = ""
        Exit Function
    End Function

    '------------------------------------------------------------------------------------------------------------------------
    Friend Function GET_NEXT_Equation_or_COMMENT_line(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef bq_BOOLEAN_OPERATOR_INTERNAL As String, ByRef bq_NEXT_WORD As String, _
                                             ByRef bq_COMMENT_Only_line As Boolean, ByRef bq_Equation_input As Boolean, ByRef bq_Truth_Table_input As Boolean) As String
        ' returns a comment or executable line from the top of input
        Dim save As Spec_SaveRestore
        Dim a_char As String = ""
        Dim comment_status As String = "tbd"
        Dim y2 As System.Text.StringBuilder = New StringBuilder("", 500)

        On Error GoTo L1
        ' Classification runs from a saved position and is rewound afterwards, so it consumes
        ' nothing and each branch below reads its item from the start.
        Save_SpecRecord(spec, save)
        comment_status = Comment_Eqn_TT(spec, buff, bq_BOOLEAN_OPERATOR_INTERNAL, bq_NEXT_WORD)
        Restore_SpecRecord(save, spec)

        ' "" covers both end of input and a rejected item. Raising 2000 jumps to L1, which
        ' returns "" without a message box.
        If comment_status = "" Then
            Err.Raise(2000, "Read BEQ_GSUB", "End Of Input#0")
        End If

        ' The three flags are only ever set to True here, so the caller has to clear them
        ' between items.
        If comment_status = "comment" Then
            bq_COMMENT_Only_line = True
            SKIP_LEADING_SPACES_and_TABS(spec, False, False, False, False)
            ' starting_line records the line where the item begins, before its text is
            ' consumed.
            spec.starting_line = spec.curr_line
            Return GET_NEXT_LINE(spec, False, False, False)
        End If

        ' Terse rewrite, traced for "f = a b' + c. // x". The label is "f" and the "=" is
        ' skipped. The text after the first dot is kept as eq_comment, and dropping spaces
        ' gives "ab'+c".
        If comment_status = "equation_terse" Then
            bq_Equation_input = True
            NEXT_WORD_ONE_ACTIVE(buff, spec, bq_BOOLEAN_OPERATOR_INTERNAL, bq_NEXT_WORD, False)
            Dim eq_label As String
            eq_label = Trim(bq_NEXT_WORD)
            bq_GET_NEXT_WORD(spec, buff, bq_BOOLEAN_OPERATOR_INTERNAL, bq_NEXT_WORD, True)
            Dim eq_str As String = GET_NEXT_LINE(spec, False, False, False)
            Dim eq_comment As String = Mid(eq_str, InStr(eq_str, ".") + 1)
            If eq_str <> "" Then eq_str = Replace(eq_str, " ", "")
            eq_str = Left(eq_str, InStr(eq_str, ".") - 1)
            Dim len_eq_str = Len(eq_str)
            Dim ptr As Integer
            ' An apostrophe becomes a prefix "/" on the character before it: at ptr 3 the pair
            ' "b'" is overwritten with "/b", giving "a/b+c". The length never changes, so the
            ' loop bound stays valid. An apostrophe at position 1 is left as it is.
            For ptr = 2 To len_eq_str
                Dim a_char_apost As String = Mid(eq_str, ptr, 1)
                If a_char_apost = "'" Then
                    Mid(eq_str, ptr - 1, 2) = "/" & Mid(eq_str, ptr - 1, 1)
                End If
            Next
            Dim result_eq_str As String = ""
            Dim len_eq_str_2 As Integer = Len(eq_str)
            ' Following every character with a space gives "a / b + c ", so each gap between
            ' two characters can take an operator.
            For ptr = 1 To len_eq_str_2
                result_eq_str = result_eq_str & Mid(eq_str, ptr, 1) & " "
            Next
            eq_str = result_eq_str
            Dim left_paren As Integer = 0
            Dim eq_char As String
            For ptr = 1 To Len(eq_str) - 1
                eq_char = Mid(eq_str, ptr, 1)
                If eq_char = "/" Then
                ElseIf eq_char = "+" Then
                    left_paren = 0
                ElseIf eq_char = " " And left_paren > 0 And Mid(eq_str, ptr + 1, 1) <> "+" Then
                    Mid(eq_str, ptr, 1) = "*"
                    left_paren = 0
                ElseIf eq_char <> " " Then
                    left_paren = 1
                End If
            Next
            If eq_str <> "" Then eq_str = Replace(eq_str, " ", "") : eq_str = Replace(eq_str, "+", " + ")
            eq_str = eq_label & " = " & eq_str & ";" & eq_comment
            Return eq_str
        End If

        ' Full equation: characters are copied through the first ";", then any spaces and tabs
        ' after it, and the first other character ends the loop. If the input ends before the
        ' ";", 2000 is raised, so the caller gets "".
        If comment_status = "equation" Then
            bq_Equation_input = True
            Dim found_semicolon As Boolean = False
            SKIP_LEADING_SPACES_and_TABS(spec, False, False, False, False)
            spec.starting_line = spec.curr_line

            Do
                If spec.end_of_string Then
                    Err.Raise(2000, "Read BEQ_GSUB", "End Of Input#1")
                Else
                    a_char = GET_NEXT_CHAR(spec, False, True, False, False, False)
                End If
                If Not found_semicolon Then
                    y2.Append(a_char)
                    If a_char = ";" Then found_semicolon = True
                Else
                    If a_char = " " Or a_char = vbTab Then
                        y2.Append(a_char)
                    Else
                        Exit Do
                    End If
                End If
            Loop

            ' If that character starts a "'", "//" or "--" comment, the rest of the line is
            ' appended so the trailing comment stays with its equation. Otherwise the
            ' character is pushed back to begin the next item.
            If a_char = "'" Or (spec.new_line_is_next = False And (Mid(spec.in_str, spec.inx, 2) = "//" Or Mid(spec.in_str, spec.inx, 2) = "--")) Then
                y2.Append(a_char & GET_NEXT_LINE(spec, False, True, False))
            Else
                BACKUP_CHAR(spec, 1, True)
            End If
            Return y2.ToString
        End If

        ' Truth table: the header line and each row are joined with CRLF. Rows are read until
        ' SemiColon_before_Comment finds one with a ";".
        If comment_status = "truth_table" Then
            bq_Truth_Table_input = True
            SKIP_LEADING_SPACES_and_TABS(spec, False, True, False, False)
            spec.starting_line = spec.curr_line

            Dim in_string = GET_NEXT_LINE(spec, False, False, True)
            y2.Append(in_string & vbCrLf)
            Dim temp_out_string As String
            Do
                SKIP_LEADING_SPACES_and_TABS(spec, False, False, False, True)
                in_string = GET_NEXT_LINE(spec, False, False, True)
                y2.Append(in_string)
                Dim error_txt As String
                ' Chr(3) marks that the input ran out before the closing ";".
                If in_string = Chr(3) Then
                    error_txt = "missing "";"" at end of truth table"
                    bq_PUT_ERROR_AT_LINE(spec, buff, error_txt)
                    Return ""
                End If
                ' Each row must pass Check_01X; the first bad row reports an error and returns
                ' "".
                temp_out_string = Check_01X(in_string)
                If temp_out_string = "" Or temp_out_string = ";" Then
                Else
                    error_txt = "illegal character """ & temp_out_string & _
                                      """ for a Truth Table"
                    bq_PUT_ERROR_AT_LINE(spec, buff, error_txt)
                    Return ""
                End If
                If SemiColon_before_Comment(in_string) Then Exit Do
                y2.Append(vbCrLf)
            Loop
            Return y2.ToString
        End If
        Return ""
L1:

        ' 2000 is the end-of-input signal raised above. Other errors show a message box and,
        ' since no value is assigned, return Nothing.
        If Err.Number = 2000 Then
            a_char = ""
            Return ""
        End If
        MsgBox("Function GET_NEXT_Equation_or_COMMENT_line() syntax error - " & Err.Description)
        Exit Function
    End Function

    '------------------------------------------------------------------------------------------------------------------------
    Friend Sub bq_PUT_ERROR(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef message As String)
        ' Every error is counted, including in the SYN tool, where the message is not written.
        spec.ERROR_COUNT = spec.ERROR_COUNT + 1
        If spec.app <> apptool.SYN Then bq_put_line_mgr(buff, " " & message)
    End Sub

    Friend Sub bq_PUT_ERROR_AT_LINE(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef message As String)
        spec.ERROR_COUNT = spec.ERROR_COUNT + 1
        If spec.app <> apptool.SYN Then
            bq_put_line_mgr(buff, "")
            bq_put_line_mgr(buff, " * " & message & " at line " & spec.curr_line + spec.line_number_offset)
        End If
    End Sub

    ''' <summary>
    ''' Same layout as bq_PUT_ERROR_AT_LINE, but without the " * " mark and without counting an
    ''' error.
    ''' </summary>
    Friend Sub bq_PUT_AT_LINE(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef message As String)
        If spec.app <> apptool.SYN Then
            bq_put_line_mgr(buff, "")
            bq_put_line_mgr(buff, " " & message & " at line " & spec.curr_line + spec.line_number_offset)
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------------------
    Friend Function BOOLEAN_OPERATOR(ByRef word As String, ByRef bq_BOOLEAN_OPERATOR_INTERNAL As String) As Boolean
        Dim result As Boolean

        ' Matching is case-insensitive and the first match wins. bq_BOOLEAN_OPERATOR_INTERNAL
        ' is set to "" when nothing matches, so no stale value survives. For example, "XOR"
        ' and "^" both give "xor".
        Dim temp_string As String = LCase(word)
        Dim ptr As Integer
        bq_BOOLEAN_OPERATOR_INTERNAL = ""
        For ptr = 0 To UBound(BOOLEAN_OPERATOR_ARRAY_Symbol)
            If temp_string = BOOLEAN_OPERATOR_ARRAY_Symbol(ptr) Then
                bq_BOOLEAN_OPERATOR_INTERNAL = BOOLEAN_OPERATOR_ARRAY_Internal(ptr)
                result = True
                Return result
            End If
        Next
        result = False
        Return result
    End Function

    '------------------------------------------------------------------------------------------------------------------------
    Friend Sub bq_GET_NEXT_WORD(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef bq_BOOLEAN_OPERATOR_INTERNAL As String, ByRef bq_NEXT_WORD As String, _
                       ByRef skip_parens As Boolean, Optional ByVal equation_mode As Boolean = False, Optional ByVal allow_parens_in_name As Boolean = True)
        Dim char_count As Integer, ptr As Integer, in_paren_flag As Boolean = False
        Dim char_in_string As Boolean = False ' one of these in the string *+()&|=#
        Dim a_char As String
        bq_NEXT_WORD = ""
        ' Leading blanks are skipped first. At end of input the word stays "", and
        ' spec.next_word is set to Chr(3), the end marker.
        SKIP_LEADING_SPACES_and_TABS(spec, skip_parens, True, equation_mode, False)
        If spec.end_of_string Then spec.next_word = Chr(3) : Exit Sub
        ' At most 33 characters are read; the 33rd triggers the length error below, so a word
        ' keeps at most 32 characters.
        For char_count = 1 To 33
            a_char = GET_NEXT_CHAR(spec, True, equation_mode, False, True, False)
            If spec.end_of_string Then Exit For
            ' A "(" after the first character is checked: if the word so far is an operator,
            ' as in "not(", the paren is pushed back and the operator is returned alone.
            ' Otherwise it opens an index that stays in the name, such as "q(3)". Inside the
            ' index ":" and ")" are kept, so "bus(7:0)" is one word, while any other delimiter
            ' still ends it.
            If char_count > 1 And allow_parens_in_name AndAlso Not in_paren_flag AndAlso a_char = "(" Then
                If BOOLEAN_OPERATOR(bq_NEXT_WORD, bq_BOOLEAN_OPERATOR_INTERNAL) Then
                    BACKUP_CHAR(spec, 1, True)
                    Exit For
                End If
                in_paren_flag = True
            ElseIf in_paren_flag AndAlso a_char = ":" Then
            ElseIf in_paren_flag AndAlso a_char = ")" Then
                in_paren_flag = False

            ElseIf char_count = 1 _
            And ((a_char = "&" And Mid(spec.in_str, spec.inx + 1, 1) = "&") _
                Or (a_char = "|" And Mid(spec.in_str, spec.inx + 1, 1) = "|")) Then
            ElseIf char_count = 2 _
            And (bq_NEXT_WORD & a_char = "&&" Or bq_NEXT_WORD & a_char = "||") Then
                ' A first "&" or "|" followed by the same character skips the delimiter test
                ' and is appended. On the second pass the pair is completed and returned as
                ' "&&" or "||".
                bq_NEXT_WORD = bq_NEXT_WORD & a_char
                Exit For
            Else

                char_in_string = False
                ' A delimiter read as the first character is the whole word. Read after other
                ' characters, it is pushed back so it starts the next word.
                For ptr = 1 To Len(DELIM_ARRAY)
                    If a_char = Mid(DELIM_ARRAY, ptr, 1) Then
                        If char_count = 1 Then
                            bq_NEXT_WORD = a_char
                        Else
                            BACKUP_CHAR(spec, 1, True)
                        End If
                        char_in_string = True
                        Exit For
                    End If
                Next
                If char_in_string Then Exit For
            End If
            ' On the 33rd character the error is reported and that character is pushed back,
            ' leaving the first 32 as the word.
            If char_count > 32 Then
                bq_PUT_ERROR_AT_LINE(spec, buff, "Word is > " & 32 & " characters")
                BACKUP_CHAR(spec, 1, True)
                Exit For
            End If

            bq_NEXT_WORD = bq_NEXT_WORD & a_char
        Next
        ' The word is also stored in spec.next_word, where it stays "" only when the input
        ' ended during the read.
        spec.next_word = bq_NEXT_WORD
    End Sub
End Module
