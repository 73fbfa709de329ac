Imports SSolver.Perm_Globals

Module Perm_Visit_N_Sum
    ''' <summary>
    ''' Scratch values for Curr_Number_OK: the mapped values, not the indices, at the previous
    ''' column and at the current one. No other code in this module reads them.
    ''' </summary>
    Private Prev_number As Int32 = Nothing
    Private Curr_number As Int32 = Nothing

    ''' <summary>
    ''' Perm_number(col) holds the source index chosen for column col. Tag_cnt(i) counts how many
    ''' lower columns currently hold index i. Both are used from index 1, so up to 999 columns or
    ''' sources fit.
    ''' </summary>
    Private Perm_number(999) As Int32
    Private Tag_cnt(999) As Int32

    'Be sure to Enable Automatic garbage collection if performing lengthy permutations
    Friend Sub Visit_cps_N_Sum(ByRef StrBuffer As Text.StringBuilder,
                               ByRef StrBuf_All As Text.StringBuilder,
                               ByVal col As Int32)
        Dim i As Int32, j As Int32

        'this assumes the Perm_number [row] Array is initialized to zeros
        'either by the designer or by previous Visit ops
        For i = 1 To PERM_Src_count
            ' This flag is set when the output byte limit is reached. Every recursion level leaves
            ' its loop here, so the whole search unwinds.
            If pm_Fall_thru_and_Terminate Then Exit For
            pm_Visit_Count += 1
            If pm_Visit_Count Mod 1000 = 0 Then frmPermWindow.DoEvents_Sub() 'MUST have this or we get a total lockup on multi-threads

            Perm_number(col) = i
            ' Column 1 has no predecessor to compare with, so it is always accepted. Index i is
            ' tagged only while deeper columns are explored and is untagged on return, so Tag_cnt
            ' always matches the current prefix.
            If col = 1 Or Curr_Number_OK(col) Then
                If col < PERM_Snk_count Then
                    Tag_cnt(i) += 1
                    Visit_cps_N_Sum(StrBuffer, StrBuf_All, col + 1)
                    Tag_cnt(i) -= 1
                Else
                    ' Leaf: every column is filled. Example: values 1, 2, 3 at indices 1..3, two
                    ' columns and a target of 4 give 1+3, 2+2 and 3+1. With the sort option only
                    ' 1+3 and 2+2 remain, and adding the unique option leaves only 1+3.
                    SumLimit_sum = 0
                    For j = 1 To PERM_Snk_count
                        SumLimit_sum = SumLimit_sum + PERM_Number_Array(Perm_number(j))
                    Next j
                    Write_Perm_Enable = SumLimit_sum = SumLimit_Value

                    If Write_Perm_Enable Then
                        Write_Perm_N_Sum(StrBuffer, StrBuf_All)
                        TOTAL_Perms += 1
                        ' Exit Sub leaves only this level of the recursion; the callers stop
                        ' through the flag checked at the top of their loops.
                        If Perm_Byte_Count >= Perm_Byte_Limit Then
                            pm_put_line_mgr(StrBuffer, StrBuf_All, Permutation_generation_stopped)
                            pm_Fall_thru_and_Terminate = True
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Next i
    End Sub

    Private Function Curr_Number_OK(ByVal col As Int32) As Boolean
        ' Adjacent columns are compared by mapped value, while uniqueness below is checked by
        ' index, so two indices with equal values may both appear. Only the first sort option that
        ' is set applies.
        Prev_number = PERM_Number_Array(Perm_number(col - 1))
        Curr_number = PERM_Number_Array(Perm_number(col))

        If PERM_Option_Sort Then
            If Curr_number < Prev_number Then Return False
        ElseIf PERM_Option_SortGroups Then
            If Groups_Value = 1 Then
                If Curr_number < Prev_number Then Return False
            Else
                If Group_Size > 1 Then
                    ' Order is enforced only inside a group. The first column of each group (col
                    ' Mod Group_Size = 1) may drop below the last column of the previous group;
                    ' with Group_Size 3, column 4 is not checked.
                    If col Mod Group_Size <> 1 And Curr_number < Prev_number Then Return False
                End If
            End If
        ElseIf PERM_Option_RevSort Then
            If Curr_number > Prev_number Then Return False
        ElseIf PERM_Option_RevSortGroups Then
            If Groups_Value = 1 Then
                If Curr_number > Prev_number Then Return False
            Else
                If Group_Size > 1 Then
                    If col Mod Group_Size <> 1 And Curr_number > Prev_number Then Return False
                End If
            End If
        End If

        ' Rejects an index already held by a lower column, as tagged by Visit_cps_N_Sum.
        If PERM_Option_Unique Then
            If Tag_cnt(Perm_number(col)) > 0 Then Return False
        End If

        Return True
    End Function

    Private Sub Write_Perm_N_Sum(ByRef StrBuffer As Text.StringBuilder,
                                 ByRef StrBuf_All As Text.StringBuilder)
        Dim j As Int32, idx As Int32
        Dim perm_line As String = ""

        For j = 1 To PERM_Snk_count
            idx = Perm_number(j)
            ' Puts a dot before the first column of every group after the first. With Group_Size 2
            ' and four columns mapped A, B, C, D the line is AB.CD, or " A B. C D" with the space
            ' option.
            If Groups_Value > 1 Then
                If j Mod Group_Size = 1 Or Group_Size = 1 Then
                    If j > 1 Then
                        perm_line &= "."
                    End If
                End If
            End If
            If PERM_Option_Space Then
                perm_line &= " " & PERM_Map_Array(idx)
            Else
                perm_line &= PERM_Map_Array(idx)
            End If
        Next j

        pm_put_line_mgr(StrBuffer, StrBuf_All, perm_line)

    End Sub
End Module
