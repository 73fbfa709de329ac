''' <summary>
''' Builds the truth table of a logic equation as an array of 0 and 1 values with one entry per row,
''' from index 0 to bq_TRUTH_TABLE_END. BUILD_TRUTH_TABLE_FROM_EQN skips the left side, then
''' EQUATION_TRUTH_TABLE reads words until ")" or ";" and calls itself for each opening bracket.
''' Each symbol gets its own column from BUILD_SYMBOL_TRUTH_TABLE. APPLY_OPERATOR_PRI_1_2 applies
''' not and folds the column into a running and/nand term. APPLY_OPERATOR_PRI_3 then merges that
''' term into a running or/nor/xor/xnor result, so and binds tighter than or and xor.
''' </summary>
Module BEQ_BLD

    Private Sub BUILD_SYMBOL_TRUTH_TABLE(ByRef bq_NEXT_Eqn_spec As SpecRecord, ByRef SYMBOL_TRUTH_TABLE() As SByte _
                  , ByRef bq_NEXT_WORD As String, ByRef bq_SYMBOL_ARRAY() As String, ByRef bq_SYMBOL_CTR As Integer _
                  , ByRef bq_TRUTH_TABLE_END As Integer)

        'build truth table of symbols
        Dim SYMBOL_NUMBER As Integer
        Dim i As Integer
        Dim j As Integer

        'reset symbol truth table to zero
        For i = 0 To UBound(SYMBOL_TRUTH_TABLE)
            ' The fill loop below only ever writes ones, so the column must be cleared first or
            ' bits from the previously read symbol would stay in this shared array.
            SYMBOL_TRUTH_TABLE(i) = 0
        Next
        'find symbol in bq_NEXT_WORD
        For i = 0 To bq_SYMBOL_CTR
            ' The loop runs up to bq_SYMBOL_CTR inclusive and stops at the first match, so if a
            ' name appears twice the lowest index is used.
            If bq_NEXT_Eqn_spec.OPERATOR_FORMAT = 3 Then
                'compare strings exactly
                If bq_NEXT_WORD <> bq_SYMBOL_ARRAY(i) Then
                    GoTo BUILD_SYMBOL_NEXT1
                End If
                SYMBOL_NUMBER = i
                Exit For
            Else
                'ucase compare for equation+ and card
                If Microsoft.VisualBasic.UCase(bq_NEXT_WORD) <> Microsoft.VisualBasic.UCase(bq_SYMBOL_ARRAY(i)) Then
                    GoTo BUILD_SYMBOL_NEXT1
                End If
                SYMBOL_NUMBER = i
                Exit For
            End If
BUILD_SYMBOL_NEXT1:
        Next
        'build truth table for symbol
        For j = 0 To bq_TRUTH_TABLE_END
            ' The symbol's index is the bit number and the row index j is the target, so the
            ' symbol is true in each row whose index has that symbol's BIT_ARRAY bit set.
            If bq_BIT_SET(SYMBOL_NUMBER, j) Then
                SYMBOL_TRUTH_TABLE(j) = 1
            End If
        Next

    End Sub

    Private Sub APPLY_OPERATOR_PRI_1_2(ByRef NOT_OPERATOR As Boolean, ByRef OPERATOR_PRI_2 As String _
        , ByRef TRUTH_TABLE_PRI_2() As SByte, ByRef SYMBOL_TRUTH_TABLE() As SByte, ByRef bq_TRUTH_TABLE_END As Integer)

        Dim i As Integer

        If NOT_OPERATOR = True Then
            For i = 0 To bq_TRUTH_TABLE_END
                ' The values are only ever 0 or 1, so Xor with 1 inverts each row in place.
                SYMBOL_TRUTH_TABLE(i) = 1 Xor SYMBOL_TRUTH_TABLE(i)
            Next
            ' Clearing the flag limits a pending not to the one operand just read.
            NOT_OPERATOR = False
        End If

        If OPERATOR_PRI_2 = "and" Or OPERATOR_PRI_2 = "nand" Then
            For i = 0 To bq_TRUTH_TABLE_END
                ' The running term starts as all ones, so the first operand passes through
                ' unchanged, e.g. 1 And a gives a.
                TRUTH_TABLE_PRI_2(i) = TRUTH_TABLE_PRI_2(i) And SYMBOL_TRUTH_TABLE(i)
            Next
        End If

        ' nand inverts the running term after each operand while the operator stays nand. For a
        ' nand b with a=1 and b=1, the term goes 1, then 1 And 1 = 1, then inverted to 0.
        If OPERATOR_PRI_2 = "nand" Then
            For i = 0 To bq_TRUTH_TABLE_END
                TRUTH_TABLE_PRI_2(i) = 1 Xor TRUTH_TABLE_PRI_2(i)
            Next
        End If

    End Sub

    Private Sub APPLY_OPERATOR_PRI_3(ByRef OPERATOR_PRI_2 As String, ByRef OPERATOR_PRI_3 As String _
        , ByRef TRUTH_TABLE_PRI_2() As SByte, ByRef TRUTH_TABLE_PRI_3() As SByte, ByRef bq_TRUTH_TABLE_END As Integer)

        Dim i As Integer

        ' This applies the operator read before the current one, so the term that just ended is
        ' combined with the earlier result. In a xor b, a is or'd into the all-false table, and b
        ' is then xor'd in at the end.
        If OPERATOR_PRI_3 = "or" Or OPERATOR_PRI_3 = "nor" Then
            For i = 0 To bq_TRUTH_TABLE_END
                TRUTH_TABLE_PRI_3(i) = TRUTH_TABLE_PRI_2(i) Or TRUTH_TABLE_PRI_3(i)
            Next
        ElseIf OPERATOR_PRI_3 = "xor" Or OPERATOR_PRI_3 = "xnor" Then
            For i = 0 To bq_TRUTH_TABLE_END
                TRUTH_TABLE_PRI_3(i) = TRUTH_TABLE_PRI_2(i) Xor TRUTH_TABLE_PRI_3(i)
            Next
        End If

        ' nor and xnor invert the whole accumulated result, not just the newest term.
        If OPERATOR_PRI_3 = "nor" Or OPERATOR_PRI_3 = "xnor" Then
            For i = 0 To bq_TRUTH_TABLE_END
                TRUTH_TABLE_PRI_3(i) = 1 Xor TRUTH_TABLE_PRI_3(i)
            Next
        End If

        'reset operator 2 truth table to all true due to evaluation of operator 3
        For i = 0 To UBound(TRUTH_TABLE_PRI_2)
            ' Resetting to all ones and to and starts the next term fresh, because an and-type
            ' operator always comes before the next operand.
            TRUTH_TABLE_PRI_2(i) = 1
        Next

        'set operator 2 to and since evaluation is over
        OPERATOR_PRI_2 = "and"

    End Sub

    Private Function EQUATION_TRUTH_TABLE(ByRef bq_NEXT_Eqn_spec As SpecRecord, ByRef buff As BufferRecord _
        , ByRef bq_BOOLEAN_OPERATOR_INTERNAL As String, ByRef bq_NEXT_WORD As String, ByRef bq_SYMBOL_ARRAY() As String _
        , ByRef bq_SYMBOL_CTR As Integer, ByRef bq_TRUTH_TABLE_END As Integer) As SByte()

        Dim NOT_OPERATOR As Boolean = False
        Dim OPERATOR_PRI2 As String = "and"
        Dim OPERATOR_PRI3 As String = "or"
        Dim TRUTH_TABLE() As SByte 'holds truth table
        Dim TRUTH_TABLE_PRI2() As SByte 'holds truth table
        Dim TRUTH_TABLE_PRI_3() As SByte 'holds truth table
        Dim i As Integer

        ' Each table has bq_TRUTH_TABLE_END + 1 entries, indexed 0 through bq_TRUTH_TABLE_END.
        ReDim TRUTH_TABLE(bq_TRUTH_TABLE_END)
        ReDim TRUTH_TABLE_PRI2(bq_TRUTH_TABLE_END)

        ReDim TRUTH_TABLE_PRI_3(bq_TRUTH_TABLE_END)

        'initialize truth tables for bq_BOOLEAN_OPERATOR
        NOT_OPERATOR = False
        ' Each call, including each bracketed call, starts with its own operator state, so
        ' brackets do not share pending operators.
        OPERATOR_PRI2 = "and"
        OPERATOR_PRI3 = "or"

        'set truth table 2 to all true
        For i = 0 To UBound(TRUTH_TABLE_PRI2)
            TRUTH_TABLE_PRI2(i) = 1
        Next
        'set truth table 3 to all false
        For i = 0 To UBound(TRUTH_TABLE_PRI_3)
            ' All false is the identity for or, so the first term becomes the result unchanged.
            TRUTH_TABLE_PRI_3(i) = 0
        Next

        ' The loop has no other exit condition and depends on a ")" or ";" word to end it.
        While (1)
            Call bq_GET_NEXT_WORD(bq_NEXT_Eqn_spec, buff, bq_BOOLEAN_OPERATOR_INTERNAL, bq_NEXT_WORD, False, True, True)
            If BOOLEAN_OPERATOR(bq_NEXT_WORD, bq_BOOLEAN_OPERATOR_INTERNAL) Then
                If bq_BOOLEAN_OPERATOR_INTERNAL = "not" Then
                    ' Toggling makes two nots cancel, so not not a reads as a.
                    NOT_OPERATOR = Not (NOT_OPERATOR)
                ElseIf bq_BOOLEAN_OPERATOR_INTERNAL = "and" Or bq_BOOLEAN_OPERATOR_INTERNAL = "nand" Then
                    'after a pending and or nand is or'd, start new and or nand
                    OPERATOR_PRI2 = bq_BOOLEAN_OPERATOR_INTERNAL
                ElseIf bq_BOOLEAN_OPERATOR_INTERNAL = "or" Or bq_BOOLEAN_OPERATOR_INTERNAL = "nor" _
                    Or bq_BOOLEAN_OPERATOR_INTERNAL = "xor" Or bq_BOOLEAN_OPERATOR_INTERNAL = "xnor" Then
                    'evaluate and bq_BOOLEAN_OPERATOR
                    APPLY_OPERATOR_PRI_3(OPERATOR_PRI2, OPERATOR_PRI3, TRUTH_TABLE_PRI2, TRUTH_TABLE_PRI_3, bq_TRUTH_TABLE_END)
                    'after first or nor xor, or pending xor nor xnor is xor' nor or xnor'd to truth table 3

                    OPERATOR_PRI3 = bq_BOOLEAN_OPERATOR_INTERNAL
                End If
            Else
                ' Only the first character of the word is tested, and ")" ends a nested call just
                ' as ";" ends the outer one.
                If Microsoft.VisualBasic.Left(bq_NEXT_WORD, 1) = ")" Or Microsoft.VisualBasic.Left(bq_NEXT_WORD, 1) = ";" Then
                    Exit While
                ElseIf Microsoft.VisualBasic.Left(bq_NEXT_WORD, 1) = "(" Then
                    'get truth table of equation in parenthesis
                    TRUTH_TABLE = EQUATION_TRUTH_TABLE(bq_NEXT_Eqn_spec, buff, bq_BOOLEAN_OPERATOR_INTERNAL, bq_NEXT_WORD _
                        , bq_SYMBOL_ARRAY, bq_SYMBOL_CTR, bq_TRUTH_TABLE_END)
                    ' The bracketed table is treated like a single symbol, so a pending not or and
                    ' applies to the whole group.
                    APPLY_OPERATOR_PRI_1_2(NOT_OPERATOR, OPERATOR_PRI2, TRUTH_TABLE_PRI2, TRUTH_TABLE, bq_TRUTH_TABLE_END)
                Else 'the next word is a symbol
                    'build truth table for symbol
                    BUILD_SYMBOL_TRUTH_TABLE(bq_NEXT_Eqn_spec, TRUTH_TABLE, bq_NEXT_WORD, bq_SYMBOL_ARRAY, bq_SYMBOL_CTR, bq_TRUTH_TABLE_END)
                    APPLY_OPERATOR_PRI_1_2(NOT_OPERATOR, OPERATOR_PRI2, TRUTH_TABLE_PRI2, TRUTH_TABLE, bq_TRUTH_TABLE_END)
                End If
            End If
        End While

        'evaluate last and or or which is still pending
        APPLY_OPERATOR_PRI_3(OPERATOR_PRI2, OPERATOR_PRI3, TRUTH_TABLE_PRI2, TRUTH_TABLE_PRI_3, bq_TRUTH_TABLE_END)

        ' The or-level table holds the result once the last term has been folded in.
        EQUATION_TRUTH_TABLE = TRUTH_TABLE_PRI_3

        'Set up terminating zero in buffers
        TRUTH_TABLE(bq_TRUTH_TABLE_END) = 0
        TRUTH_TABLE_PRI2(bq_TRUTH_TABLE_END) = 0

    End Function

    ''' <summary>
    ''' Reads the first word, then consumes characters one at a time until "=" or the end of the
    ''' string. Evaluation starts just after the equals sign and the result is stored in
    ''' bq_TRUTH_TABLE.
    ''' </summary>
    Friend Sub BUILD_TRUTH_TABLE_FROM_EQN(ByRef bq_NEXT_Eqn_spec As SpecRecord, ByRef buff As BufferRecord _
        , ByRef bq_BOOLEAN_OPERATOR_INTERNAL As String, ByRef bq_NEXT_WORD As String, ByRef bq_SYMBOL_ARRAY() As String _
        , ByRef bq_SYMBOL_CTR As Integer, ByRef bq_TRUTH_TABLE() As SByte, ByRef bq_TRUTH_TABLE_END As Integer)

        'obtain first word
        NEXT_WORD_ONE_ACTIVE(buff, bq_NEXT_Eqn_spec, bq_BOOLEAN_OPERATOR_INTERNAL, bq_NEXT_WORD, True)

        'skip over lhs of equation
        While bq_NEXT_Eqn_spec.end_of_string = False
            'if next character is equal sign then exit loop
            If GET_NEXT_CHAR(bq_NEXT_Eqn_spec, True, True, False, True, False) = "=" Then Exit While
        End While

        '************************************************************************************************************
        ' Start of build equation tt function
        '************************************************************************************************************

        bq_TRUTH_TABLE = EQUATION_TRUTH_TABLE(bq_NEXT_Eqn_spec, buff, bq_BOOLEAN_OPERATOR_INTERNAL, bq_NEXT_WORD _
                , bq_SYMBOL_ARRAY, bq_SYMBOL_CTR, bq_TRUTH_TABLE_END)

    End Sub

    ''' <summary>
    ''' Target is passed ByRef, so the caller's variable receives the bit.
    ''' </summary>
    Friend Sub SET_BIT(ByRef bit_number As Integer, ByRef target As Integer)
        'set the value of the selected bit in the target to true
        target = target Or BIT_ARRAY(bit_number)
    End Sub


    ''' <summary>
    ''' The Integer from And becomes True for any nonzero result.
    ''' </summary>
    Friend Function bq_BIT_SET(ByRef bit_number As Integer, ByRef target As Integer) As Boolean
        'return true if bit in the target is set
        'bit masks are 2^n-1 where n is the bit to be tested
        bq_BIT_SET = (target And BIT_ARRAY(bit_number))
    End Function

End Module
