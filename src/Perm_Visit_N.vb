Option Explicit On

Module Perm_Visit_N

    Private Prev_number As Integer = 0
    Private Curr_number As Integer = 0

    ''' <summary>
    ''' Per-column choices and repeat tags for this module's recursion, kept apart from the aligned
    ''' visitors' copies.
    ''' </summary>
    Private Perm_number(Max_Base_Number) As Integer
    Private Tag_cnt(Max_Base_Number) As Integer

    ''' <summary>
    ''' Unaligned variant: the same column-by-column search, with each accepted row written as plain
    ''' concatenated items.
    ''' </summary>
    Friend Sub Visit_cps_N(ByRef StrBuffer As System.Text.StringBuilder,
                           ByRef StrBuf_All As System.Text.StringBuilder, ByVal col As Integer)

        ' Each recursion level installs its own handler, so an error shows "VcN_Err" and ends only
        ' that level, while the levels above carry on with their loops.
        On Error GoTo el1
        Dim jj1 As Integer
        For jj1 = 1 To PERM_Src_count
            ' Uses Exit Sub rather than Exit For, so the level returns at once; its caller still
            ' undoes its tag after the call.
            If pm_Fall_thru_and_Terminate Then Exit Sub

            pm_Visit_Count = pm_Visit_Count + 1
            If pm_Visit_Count Mod 1000 = 0 Then My.Forms.frmPermWindow.DoEvents_Sub()

            Perm_number(col) = jj1
            If col = 1 Or Curr_Number_OK(col) Then
                If col < PERM_Snk_count Then
                    Tag_cnt(jj1) += 1
                    Visit_cps_N(StrBuffer, StrBuf_All, col + 1)
                    Tag_cnt(jj1) += -1
                Else
                    Write_Perm_N(StrBuffer, StrBuf_All)
                    TOTAL_Perms = TOTAL_Perms + 1
                    ' The limit check follows the write, so the row that crosses the limit is
                    ' kept.
                    If Perm_Byte_Count >= Perm_Byte_Limit Then
                        pm_put_line_mgr(StrBuffer, StrBuf_All, Permutation_generation_stopped)
                        pm_Fall_thru_and_Terminate = True
                        Exit Sub
                    End If
                End If
            End If
        Next
        Exit Sub
el1:
        MsgBox("VcN_Err: " & Err.Description)
    End Sub


    ''' <summary>
    ''' Returning False at any column removes every row that would extend it, so the sort and unique
    ''' filters shrink the search as well as the output.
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
    ''' Joins the mapped strings with no padding, and a "." marks each group start after the first.
    ''' </summary>
    Private Sub Write_Perm_N(ByRef StrBuffer As System.Text.StringBuilder,
                             ByRef StrBuf_All As System.Text.StringBuilder)
        ' Write out permutation and count its bytes
        Dim jj2, jj3 As Integer
        Dim Perm_string As String = ""

        For jj2 = 1 To PERM_Snk_count
            jj3 = Perm_number(jj2)
            If Groups_Value > 1 Then
                If jj2 Mod Group_Size = 1 Or Group_Size = 1 Then
                    If jj2 = 1 Then
                    Else
                        Perm_string = Perm_string & "."         '  next group start
                    End If
                End If
            End If

            ' The space goes before every item, the first included, so with Group_Size 2 four
            ' items give " 1 2. 3 4".
            If PERM_Option_Space Then
                Perm_string = Perm_string & " " & PERM_Map_Array(jj3)
            Else
                Perm_string = Perm_string & PERM_Map_Array(jj3)
            End If
        Next

        pm_put_line_mgr(StrBuffer, StrBuf_All, Perm_string)
    End Sub

End Module
