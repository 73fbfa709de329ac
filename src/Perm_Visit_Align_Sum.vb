Option Explicit On

Module Perm_Visit_Align_Sum

    Private Prev_number As Integer = 0
    Private Curr_number As Integer = 0

    ''' <summary>
    ''' The same per-column state as the other visitors, but private to this module, so the sum
    ''' visitor keeps its own choices and tags.
    ''' </summary>
    Private Perm_number(Max_Base_Number) As Integer
    Private Tag_cnt(Max_Base_Number) As Integer

    ''' <summary>
    ''' Walks the same search as Visit_cps_Align but applies the target sum only to complete rows.
    ''' Only rows whose mapped numbers add up to SumLimit_Value are written and counted in
    ''' TOTAL_Perms, while pm_Visit_Count still grows for every candidate.
    ''' </summary>
    Friend Sub Visit_cps_Align_Sum(ByRef StrBuffer As System.Text.StringBuilder,
                                   ByRef StrBuf_All As System.Text.StringBuilder, ByVal col As Integer)

        Dim jj2, jj1 As Integer
        For jj1 = 1 To PERM_Src_count
            ' Set by the byte limit below; every level then ends its loop on its next pass.
            If pm_Fall_thru_and_Terminate Then Exit For

            pm_Visit_Count = pm_Visit_Count + 1
            If pm_Visit_Count Mod 1000 = 0 Then My.Forms.frmPermWindow.DoEvents_Sub()

            Perm_number(col) = jj1
            If col = 1 Or Curr_Number_OK(col) Then
                If col < PERM_Snk_count Then
                    ' The tag is taken before the deeper call and released after it, so Tag_cnt
                    ' only reflects the columns to the left.
                    Tag_cnt(jj1) += 1
                    Visit_cps_Align_Sum(StrBuffer, StrBuf_All, col + 1)
                    Tag_cnt(jj1) += -1
                Else
                    ' Reset for each row. For example, numbers 2, 3 and 5 sum to 10, and the row
                    ' is written only if SumLimit_Value is 10.
                    SumLimit_sum = 0
                    For jj2 = 1 To PERM_Snk_count
                        SumLimit_sum = SumLimit_sum + PERM_Number_Array(Perm_number(jj2))
                    Next
                    ' Assigns the result of the comparison; the shared Write_Perm_Enable is
                    ' overwritten at every complete row.
                    Write_Perm_Enable = SumLimit_sum = SumLimit_Value
                    If Write_Perm_Enable Then
                        Write_Perm_Align_Sum(StrBuffer, StrBuf_All)
                        TOTAL_Perms = TOTAL_Perms + 1
                        If Perm_Byte_Count >= Perm_Byte_Limit Then
                            pm_put_line_mgr(StrBuffer, StrBuf_All, Permutation_generation_stopped)
                            pm_Fall_thru_and_Terminate = True
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Enforces ascending or descending order between neighbouring columns by their
    ''' PERM_Number_Array values, except across group starts where col Mod Group_Size = 1. With
    ''' Unique set, it also rejects an item already tagged further left. A False result cuts off
    ''' every row that would extend this column.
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
    ''' Uses the same row layout as the plain aligned writer: names are left-justified and numbers
    ''' right-justified, each to Max_length_of_Perm_string_plus1, with a "." ahead of each group
    ''' after the first.
    ''' </summary>
    Private Sub Write_Perm_Align_Sum(ByRef StrBuffer As System.Text.StringBuilder,
                                     ByRef StrBuf_All As System.Text.StringBuilder)
        ' Write out permutation and count its bytes
        Dim jj2, jj3 As Integer
        Dim Perm_string As String = ""
        Dim extra_blanks As String

        If PERM_Option_MapNames Then
            For jj2 = 1 To PERM_Snk_count
                jj3 = Perm_number(jj2)

                If Groups_Value > 1 Then
                    ' With Group_Size 1, every column starts a group, so a dot separates every
                    ' item; with Group_Size 2, dots fall before columns 3, 5 and so on.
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
