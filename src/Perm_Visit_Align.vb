Option Explicit On

Module Perm_Visit_Align

    Private Prev_number As Integer = 0
    Private Curr_number As Integer = 0

    ''' <summary>
    ''' Perm_number(c) is the item chosen for column c. Tag_cnt(i) counts how many columns to the
    ''' left of the current one already hold item i.
    ''' </summary>
    Private Perm_number(Max_Base_Number) As Integer
    Private Tag_cnt(Max_Base_Number) As Integer

    ''' <summary>
    ''' Puts each item from 1 to PERM_Src_count in column col in turn and keeps those Curr_Number_OK
    ''' accepts. It recurses to the next column until PERM_Snk_count columns are set, then writes
    ''' the row. Column 1 is accepted without the check because it has no previous column.
    ''' </summary>
    Friend Sub Visit_cps_Align(ByRef StrBuffer As System.Text.StringBuilder,
                               ByRef StrBuf_All As System.Text.StringBuilder, ByVal col As Integer)

        Dim jj1 As Integer
        For jj1 = 1 To PERM_Src_count
            ' Once the byte limit sets this flag, each level leaves its loop, and its caller still
            ' decrements its tag, so the recursion unwinds with Tag_cnt back in balance.
            If pm_Fall_thru_and_Terminate Then Exit For

            pm_Visit_Count = pm_Visit_Count + 1
            If pm_Visit_Count Mod 1000 = 0 Then My.Forms.frmPermWindow.DoEvents_Sub()

            Perm_number(col) = jj1
            If col = 1 Or Curr_Number_OK(col) Then
                If col < PERM_Snk_count Then
                    ' The tag is held only while deeper columns are explored, which is what lets
                    ' the Unique option reject repeats.
                    Tag_cnt(jj1) += 1
                    Visit_cps_Align(StrBuffer, StrBuf_All, col + 1)
                    Tag_cnt(jj1) += -1
                Else
                    Write_Perm_Align(StrBuffer, StrBuf_All)
                    TOTAL_Perms = TOTAL_Perms + 1
                    ' Tested after each written row, so the stop message is the last line added.
                    If Perm_Byte_Count >= Perm_Byte_Limit Then
                        pm_put_line_mgr(StrBuffer, StrBuf_All, Permutation_generation_stopped)
                        pm_Fall_thru_and_Terminate = True
                        Exit Sub
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Compares the mapped numbers of columns col-1 and col, not their item indexes, and only the
    ''' first sort option set applies. With grouping, the comparison is skipped at each group start:
    ''' Group_Size 3 lets column 4 be smaller than column 3, but not column 5 smaller than column 4.
    ''' </summary>
    Private Function Curr_Number_OK(ByVal col As Integer) As Boolean

        Prev_number = PERM_Number_Array(Perm_number(col - 1))
        Curr_number = PERM_Number_Array(Perm_number(col))

        If PERM_Option_Sort Then
            If Curr_number < Prev_number Then Return False
        ElseIf PERM_Option_SortGroups Then
            If Groups_Value = 1 Then
                If Curr_number < Prev_number Then Return False
            ElseIf Group_Size > 1 Then
                If Not (col Mod Group_Size = 1) And Curr_number < Prev_number Then Return False
            End If
        ElseIf PERM_Option_RevSort Then
            If Curr_number > Prev_number Then Return False
        ElseIf PERM_Option_RevSortGroups Then
            If Groups_Value = 1 Then
                If Curr_number > Prev_number Then Return False
            ElseIf Group_Size > 1 Then
                If Not (col Mod Group_Size = 1) And Curr_number > Prev_number Then Return False
            End If
        End If

        If PERM_Option_Unique Then
            If Tag_cnt(Perm_number(col)) > 0 Then Return False
        End If

        Return True             ' it's OK
    End Function

    ''' <summary>
    ''' Builds one row of fixed-width fields. With mapped names, each name is left-justified and
    ''' padded after it; otherwise the padding goes before so numbers line up right, and width 4
    ''' with "12" gives "  12". A "." goes before every group start except column 1.
    ''' </summary>
    Private Sub Write_Perm_Align(ByRef StrBuffer As System.Text.StringBuilder,
                                 ByRef StrBuf_All As System.Text.StringBuilder)
        ' Write out permutation and count its bytes
        Dim jj2, jj3 As Integer
        Dim Perm_string As String = ""
        Dim extra_blanks As String

        If PERM_Option_MapNames Then
            For jj2 = 1 To PERM_Snk_count
                jj3 = Perm_number(jj2)

                If Groups_Value > 1 Then
                    If jj2 Mod Group_Size = 1 Or Group_Size = 1 Then
                        If jj2 = 1 Then
                        Else
                            Perm_string = Perm_string & "."                 '  next group start
                        End If
                    End If
                End If

                extra_blanks = Space(Max_length_of_Perm_string_plus1 - Len(PERM_Map_Array(jj3)))
                Perm_string = Perm_string & PERM_Map_Array(jj3) & extra_blanks
            Next
        Else
            For jj2 = 1 To PERM_Snk_count
                jj3 = Perm_number(jj2)

                If Groups_Value > 1 Then
                    If jj2 Mod Group_Size = 1 Or Group_Size = 1 Then
                        If jj2 = 1 Then
                        Else
                            Perm_string = Perm_string & "."                 '  next group start
                        End If
                    End If
                End If

                extra_blanks = Space(Max_length_of_Perm_string_plus1 - Len(PERM_Map_Array(jj3)))
                Perm_string = Perm_string & extra_blanks & PERM_Map_Array(jj3)
            Next
        End If

        pm_put_line_mgr(StrBuffer, StrBuf_All, Perm_string)
    End Sub

End Module
