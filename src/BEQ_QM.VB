Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Module BEQ_QM

    Friend Sub SYN_QM_MINIMIZE(ByRef spec As SpecRecord)
        'PROCEDURE: "SYN_QM_MINIMIZE"

        On Error GoTo ERROR_1
        Dim i As Integer = 1 'S6441
        Dim error_msg As String = ""
        Dim min_opt As min_option = min_option.NOT_SPECD
        Dim COMPLEMENT_STATUS As String = "" 'T8557
        Dim MINIMIZE_INVERSE_STATUS As Boolean = False 'S3530
        Dim TEMP_STATUS_STR As String = ""
        Dim SYM_COUNT(30) As Integer 'T6521
        Dim SYM_NAME(30) As String 'S4521
        Dim SYM_CTR As Integer = -1 'S1130
        Dim QM_SYM_array(46) As SrcRecord 'S6535
        Dim PROD_CTR As Integer = -1 'S1424
        Dim symbol_num_offset As Integer = 1 'S1425
        Dim PROD_NUM_OFFSET As Integer = 1 'S2616
        Dim TRUTH_VAL() As SByte = {0} 'S4956
        Dim number_of_in As Integer = 0
        Dim pin_arr() As Integer = {0}
        Dim in_out_str As String = "" 'T753
        Dim temp_1 As String = ""
        If spec.app = apptool.SYN Then

            Dim j As Integer
            Dim buff As New BufferRecord
            buff.Construct_StringBuilders(apptool.SYN)
            '-------------------------------
            '  Build truth table and
            '   associated symbol
            '    table from expression

            'PROCEDURE: BUILD_SYMBOL_TABLE_TT (formerly STORE_INPUT)
            'Command$: CreateTT			'T2727
            BEQ_TT.BUILD_SYMBOL_TABLE_TT(spec, buff, in_out_str, COMPLEMENT_STATUS,
                  MINIMIZE_INVERSE_STATUS, TEMP_STATUS_STR, SYM_COUNT,
                  QM_SYM_array, SYM_NAME, SYM_CTR, PROD_CTR, symbol_num_offset,
                  PROD_NUM_OFFSET, TRUTH_VAL, number_of_in, pin_arr)

            'PROCEDURE: READ_TRUTH_TABLE_FROM_SYNTAX (formerly BUILD_TRUTH_TABLE)
            BEQ_TT.BUILD_TRUTH_TABLE_FROM_TT(spec, buff, COMPLEMENT_STATUS,
                   MINIMIZE_INVERSE_STATUS, SYM_COUNT, QM_SYM_array, SYM_NAME, SYM_CTR, PROD_CTR,
                   PROD_NUM_OFFSET, TRUTH_VAL, number_of_in, pin_arr)

            'PROCEDURE: QM_MINIMIZE or QM_INVERSE_MINIMIZE
            'Command$: Min_ON_Set  or  Min_OFF_Set
            If spec.ERROR_COUNT > 0 Then

                'PROCEDURE: SYN_QM_MINIMIZE complete
                spec.inv_input_count = -1 'T1700
                spec.and_input_count = -1 'T1702
                spec.or_input_count = -1 'T1704
                Exit Sub   '*************
            End If

            Dim and_count As Integer
            Dim max_j As Integer = 0
            If (CHECK_ALL_01X(TRUTH_VAL, number_of_in) = "") Then

                'PROCEDURE: QM_MINIMIZE or QM_INVERSE_MINIMIZE
                BEQ_Main.bq_MINIMIZE_or_INV_MINIMIZE(spec, buff, i, COMPLEMENT_STATUS, MINIMIZE_INVERSE_STATUS,
                             TEMP_STATUS_STR, SYM_NAME, SYM_CTR, TRUTH_VAL,
                             number_of_in, temp_1, error_msg,
                             min_opt)

                Dim max_param_val As Integer = 500 'T12233
                If SYM_CTR > -1 Then
                    max_param_val = BIT_ARRAY(SYM_CTR) + max_param_val
                End If
                Dim temp_arr(max_param_val) As String
                ReadFile(Espresso_Output_File_PathName, j, temp_arr)
                If Left(temp_arr(1), 2) = ".i" Then
                    Dim eof = False
                    Dim temp_str As String
                    Dim max_col = 0
                    max_j = 0
                    Dim j1 As Integer, i1 As Integer
                    For j1 = 1 To j
                        If Left(temp_arr(j1), 2) = ".e" Then Exit For
                        If Left(temp_arr(j1), 2) = ".p" Then
                            spec.or_input_count = CInt(Mid(temp_arr(j1), 4))
                            Exit For
                        End If
                    Next
                    eof = False
                    For j1 = 1 To j
                        If Left(temp_arr(j1), 2) = ".e" Then Exit For
                        If eof Then
                            and_count = 0
                            For i1 = 1 To max_col
                                temp_str = Mid(temp_arr(j1), i1, 1)
                                If temp_str = "0" Or temp_str = "1" Then
                                    and_count = and_count + 1
                                End If
                                If temp_str = "0" Then
                                    'PROCEDURE: SET_BIT 
                                    SET_BIT(i1, max_j)
                                End If
                            Next
                            If spec.and_input_count < and_count Then spec.and_input_count = and_count

                        Else
                            If Left(temp_arr(j1), 2) = ".p" Then eof = True
                            max_col = Len(temp_arr(j1 + 1)) - 2
                        End If
                    Next
                    For j1 = 1 To max_col
                        If bq_BIT_SET(j1, max_j) Then spec.inv_input_count += 1
                    Next
                End If

            End If 'T1000
        End If
        Exit Sub   '*************   EXIT        

ERROR_1:
    End Sub
End Module
