Option Strict Off
Option Explicit On 

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Module BEQ_SUB
    Friend Function NEXT_WORD_ONE_ACTIVE(ByRef buff As BufferRecord, ByRef bq_NEXT_Eqn_spec As SpecRecord, ByRef bq_BOOLEAN_OPERATOR_INTERNAL As String, ByRef bq_NEXT_WORD As String, Optional ByVal equation_mode As Boolean = False) As Boolean

        NEXT_WORD_ONE_ACTIVE = True 'S904; TRUE = positive logic (ONE_ = TRUE)

        Do
            bq_GET_NEXT_WORD(bq_NEXT_Eqn_spec, buff, bq_BOOLEAN_OPERATOR_INTERNAL, bq_NEXT_WORD, True, equation_mode, True) 'S904

            If Not BOOLEAN_OPERATOR(bq_NEXT_WORD, bq_BOOLEAN_OPERATOR_INTERNAL) Then GoTo NEXT_WORD_5

            If Not bq_BOOLEAN_OPERATOR_INTERNAL = "not" Then
                Exit Do
            Else
                NEXT_WORD_ONE_ACTIVE = Not NEXT_WORD_ONE_ACTIVE 'T7011
            End If
        Loop

        bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "extra Boolean operator")
        Exit Function '*************   EXIT        

NEXT_WORD_5:

        If bq_NEXT_WORD = "" Then
            bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "Variable name missing") 'S5406
        End If

    End Function 'S420

    Friend Sub ADD_TO_SYMBOL_TABLE(ByRef spec As SpecRecord, ByRef buff As BufferRecord, ByRef in_str As String, ByRef bq_BOOLEAN_OPERATOR_INTERNAL As String, ByRef bq_FUNCTION_NAME As String, ByRef bq_SYMBOL_ARRAY() As String, ByRef bq_SYMBOL_CTR As Integer)
        'NOTE: in_str = NEXT_WORD
        Dim i As Integer
        Dim error_flag As Boolean

        error_flag = False

        If in_str = "" Then
            bq_PUT_ERROR_AT_LINE(spec, buff, "Variable Name missing") 'S704
        End If

        If IsNumeric(in_str) Then
            bq_PUT_ERROR_AT_LINE(spec, buff, "Variable Name is a number") 'S711
        End If

        If BOOLEAN_OPERATOR(in_str, bq_BOOLEAN_OPERATOR_INTERNAL) Then
            bq_PUT_ERROR_AT_LINE(spec, buff, "Variable Name is Boolean operator") 'S714
            error_flag = True
        End If

        For i = 0 To bq_SYMBOL_CTR
            If spec.OPERATOR_FORMAT = 3 Then 'S724
                If in_str = bq_SYMBOL_ARRAY(i) Then
                    error_flag = True
                    Exit For
                End If
            Else
                If UCase(in_str) = UCase(bq_SYMBOL_ARRAY(i)) Then
                    error_flag = True
                    Exit For
                End If
            End If
        Next i

ADD_TO_SYMBOL_TABLE_6:
        If Not error_flag Then
            Dim in_str_temp As String = in_str
            Dim function_name_temp As String = bq_FUNCTION_NAME 'S745

            If spec.OPERATOR_FORMAT <> 3 Then
                in_str_temp = UCase(in_str_temp)
                function_name_temp = UCase(function_name_temp)
            End If

            If bq_SYMBOL_CTR = 29 Then
                bq_PUT_ERROR(spec, buff, """" & in_str &
                    """ exceeds the limit of " & CStr(30) & " Variable names") 'S600
                Err.Raise(2000, "VARIABLES_MAX_ALL_err", "Close_and_Quit", Nothing, Nothing) 'S7557
                Exit Sub
            End If

            If Not spec.SYN_SPEC And Not spec.app = apptool.SYN _
                   And in_str_temp = function_name_temp Then
                bq_put_line_mgr(buff, """" & in_str & """ is in both the left-hand and the right-hand side of the Boolean equation ending at line " & CStr(spec.curr_line + spec.line_number_offset) & ".")
                bq_put_line_mgr(buff, "This feedback indicates sequential logic which the Boolean function does not support.")
                bq_put_line_mgr(buff, "Use Output Option ""SYN Specification"" to export this equation to the Logic Design function.")
                bq_put_line_mgr(buff, "Additional editing may also be required.")
                Err.Raise(2000, "feedback_error", "Close_and_Quit", Nothing, Nothing) 'T8833
                Exit Sub
            End If

            bq_SYMBOL_CTR = bq_SYMBOL_CTR + 1 'S933
            bq_SYMBOL_CTR_F = bq_SYMBOL_CTR 'S937
            bq_SYMBOL_ARRAY(bq_SYMBOL_CTR) = in_str
        End If

    End Sub 'S900

    Friend Sub SORT_or_TRANSPOSE_SYMBOL_TABLE(ByRef spec As SpecRecord, ByRef bq_SORT_SYMBOL_Order() As Integer, ByRef bq_SYMBOL_ARRAY() As String, ByRef bq_SYMBOL_CTR As Integer)
        Dim i, j As Integer
        Dim swapped As Boolean
        Dim temp_str As String
        Dim temp_num As Integer

        For j = 0 To bq_SYMBOL_CTR
            bq_SORT_SYMBOL_Order(j) = j
        Next j 'T6251

        If spec.SORT_NAMES Then
SORT_or_TRANSPOSE_SYMBOL_TABLE_A:
            'PROCEDURE: SORT_SYMBOL_TABLE_BUBBLE       
            For j = 0 To bq_SYMBOL_CTR - 1
                swapped = False
                For i = 0 To bq_SYMBOL_CTR - 1

                    If LCase(bq_SYMBOL_ARRAY(i)) > LCase(bq_SYMBOL_ARRAY(i + 1)) Then
                        temp_str = bq_SYMBOL_ARRAY(i)
                        bq_SYMBOL_ARRAY(i) = bq_SYMBOL_ARRAY(i + 1)
                        bq_SYMBOL_ARRAY(i + 1) = temp_str
                        temp_num = bq_SORT_SYMBOL_Order(i)
                        bq_SORT_SYMBOL_Order(i) = bq_SORT_SYMBOL_Order(i + 1)
                        bq_SORT_SYMBOL_Order(i + 1) = temp_num
                        swapped = True
                    End If
                Next i

                If Not swapped Then GoTo SORT_or_TRANSPOSE_SYMBOL_TABLE_B_END

            Next j
SORT_or_TRANSPOSE_SYMBOL_TABLE_B_END:
            'PROCEDURE: SORT_SYMBOL_TABLE_END

        End If 'S1002

SORT_or_TRANSPOSE_SYMBOL_TABLE_C:
        'PROCEDURE: TRANSPOSE_SYMBOL_TABLE (formerly REVERSE)       
        For j = 0 To (bq_SYMBOL_CTR - 1) \ 2

            temp_str = bq_SYMBOL_ARRAY(j)
            bq_SYMBOL_ARRAY(j) = bq_SYMBOL_ARRAY(bq_SYMBOL_CTR - j)
            bq_SYMBOL_ARRAY(bq_SYMBOL_CTR - j) = temp_str

        Next j
SORT_or_TRANSPOSE_SYMBOL_TABLE_D:
    End Sub 'S1200; SORT_SYMBOL_TABLE complete

    Friend Sub BUILD_SYMBOL_TABLE_EQN(ByRef bq_NEXT_Eqn_spec As SpecRecord, ByRef buff As BufferRecord, ByRef bq_BOOLEAN_OPERATOR_INTERNAL As String, ByRef bq_FUNCTION_NAME As String, ByRef bq_FUNCTION_NAME_1_ACTIVE As Boolean, ByRef bq_FUNCTION_NAME_ASSIGN As String, ByRef bq_NEXT_WORD As String, ByRef bq_SORT_SYMBOL_Order() As Integer, ByRef bq_SYMBOL_ARRAY() As String, ByRef bq_SYMBOL_CTR As Integer, ByRef bq_TRUTH_TABLE() As SByte, ByRef bq_TRUTH_TABLE_END As Integer, ByRef bq_TRUTH_TABLE_Status() As Integer)

        'SUBROUTINE: BUILD_SYMBOL_TABLE_EQN

        bq_SYMBOL_CTR = -1 'S1507
        bq_FUNCTION_NAME_1_ACTIVE = NEXT_WORD_ONE_ACTIVE(buff, bq_NEXT_Eqn_spec, bq_BOOLEAN_OPERATOR_INTERNAL, bq_NEXT_WORD, True)
        'PROCEDURE: READ_FUNCTION_NAME    
        bq_FUNCTION_NAME = bq_NEXT_WORD

        If IsNumeric(bq_FUNCTION_NAME) Then
            bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "Variable name is a number") 'S804
        End If

        bq_GET_NEXT_WORD(bq_NEXT_Eqn_spec, buff, bq_BOOLEAN_OPERATOR_INTERNAL, bq_NEXT_WORD, True, False, True) 'S824

        If Left(bq_NEXT_WORD, 1) = ":" Then
            bq_FUNCTION_NAME_ASSIGN = ":"
            SKIP_LEADING_SPACES_and_TABS(bq_NEXT_Eqn_spec, False, True, True, False) 'S904

            GET_NEXT_CHAR(bq_NEXT_Eqn_spec, True, False, False, True, False)

        ElseIf Left(bq_NEXT_WORD, 1) = "=" Then
            bq_FUNCTION_NAME_ASSIGN = " "
        Else
            bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, """="" missing") 'S914
        End If

        If Not bq_NEXT_Eqn_spec.paren_count = 0 Then bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "Parenthesis mismatch") 'S934
        bq_NEXT_Eqn_spec.paren_count = 0 'S940
        'PROCEDURE: READ_FUNCTION_NAME complete

BUILD_SYMBOL_TABLE_EQN_A:
        Do
            NEXT_WORD_ONE_ACTIVE(buff, bq_NEXT_Eqn_spec, bq_BOOLEAN_OPERATOR_INTERNAL, bq_NEXT_WORD, True)

            If bq_NEXT_WORD = ";" Then
                bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "Variable Name missing") 'S1702
                Exit Do
            End If

            ADD_TO_SYMBOL_TABLE(bq_NEXT_Eqn_spec, buff, bq_NEXT_WORD, bq_BOOLEAN_OPERATOR_INTERNAL, bq_FUNCTION_NAME, bq_SYMBOL_ARRAY, bq_SYMBOL_CTR) 'S1710

            If bq_NEXT_Eqn_spec.ERROR_COUNT > 0 Then Err.Raise(2000, "Eqn ADD_TO_SYMBOL_TABLE", "Close_and_Quit", Nothing, Nothing)  'S7559

            bq_GET_NEXT_WORD(bq_NEXT_Eqn_spec, buff, bq_BOOLEAN_OPERATOR_INTERNAL, bq_NEXT_WORD, True, True, True) 'S1724

            If bq_NEXT_WORD = "" Then
                bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "Boolean operator missing") 'S1730
                Exit Do
            End If

            If Left(bq_NEXT_WORD, 1) = ";" Then
                Exit Do
            Else
                If BOOLEAN_OPERATOR(bq_NEXT_WORD, bq_BOOLEAN_OPERATOR_INTERNAL) = False Or bq_BOOLEAN_OPERATOR_INTERNAL = "not" Then
                    bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "Boolean Operator missing") 'S1746
                    Exit Do
                End If
            End If 'S1754
        Loop

BUILD_SYMBOL_TABLE_EQN_G:
        'PROCEDURE: SEARCH_SYMBOL_TABLE_eqn complete

        '*******************************************************************
        'PROCEDURE: BUILD_TRUTH_TABLE_AOSY_INIT (formerly INITIALIZE_TRUTH_TABLE_AOSY)

        bq_TRUTH_TABLE_END = CInt(2 ^ (bq_SYMBOL_CTR + 1) - 1) 'S302
        ReDim bq_TRUTH_TABLE(bq_TRUTH_TABLE_END)
        'PROCEDURE: SORT_OR_TRANSPOSE_SYMBOL_TABLE

SORT_or_TRANSPOSE_SYMBOL_TABLE_E:
        SORT_or_TRANSPOSE_SYMBOL_TABLE(bq_NEXT_Eqn_spec, bq_SORT_SYMBOL_Order, bq_SYMBOL_ARRAY, bq_SYMBOL_CTR)

        If Not bq_NEXT_Eqn_spec.paren_count = 0 Then
            bq_PUT_ERROR_AT_LINE(bq_NEXT_Eqn_spec, buff, "Parenthesis mismatch") 'S1344
        End If

        bq_NEXT_Eqn_spec.paren_count = 0 'S1346

    End Sub 'S1500; BUILD_SYMBOL_TABLE_EQN complete

    Friend Sub COMPLEMENT_TRUTH_TABLE(ByRef bq_FUNCTION_NAME_1_ACTIVE As Boolean,
                ByRef bq_TRUTH_TABLE() As SByte, ByRef bq_TRUTH_TABLE_END As Integer)
        Dim i As Integer

        bq_FUNCTION_NAME_1_ACTIVE = Not bq_FUNCTION_NAME_1_ACTIVE 'T7011

        For i = 0 To bq_TRUTH_TABLE_END
            If Not bq_TRUTH_TABLE(i) = Lx Then bq_TRUTH_TABLE(i) = bq_TRUTH_TABLE(i) Xor 1
        Next i
    End Sub 'T7000
End Module
