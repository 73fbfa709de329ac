Module SYN_Ssl_pp1

    ''' <summary>
    ''' Counts per sort tag, rebuilt by Post_Process_SSL and lowered by Delete_all_but_SSL_number.
    ''' Indexes run from 0 to 45.
    ''' </summary>
    Friend ssl_tag_cnt(45) As Integer

    'Currently (see the need to qualify this as
    '               only on a Sink and Source Input is the routine 
    '               post_Process_SSL called) not sure if any uses 
    '               of the LT_EQ are as effective as GT_EQ since
    '               I travel from left to right in the Sink list
    '               so processing is going every previous higher sink
    '               direction instead of near the previous sink that it
    '               would be if moving left to right
    '
    Friend Sub Delete_SSL_dupt_list_items_LT_EQ(ByRef i_snk As Integer, ByVal Num As Integer)
        Dim j_src As Integer
        Dim finished As Boolean = False

        ' Removes from column i_snk every entry whose dupt value is at most Num. Each pass scans
        ' from slot 1, deletes the first match and restarts, since the shift moves the next entry
        ' into the slot just checked. The loop ends once a pass reaches the zero terminator with
        ' no match. Example: dupt {3,7,5} with Num 5 leaves {7}.
        Do
            For j_src = 1 To SYN_Globals_h.SSL_Src_count_max
                If SYN_Globals_h.SSL_base_list(i_snk, j_src) = 0 Then
                    finished = True
                    Exit For
                ElseIf SYN_Globals_h.SSL_dupt_list(i_snk, j_src) <= Num Then
                    Delete_SSL_list_item(i_snk, j_src)
                    Exit For
                End If
            Next j_src
        Loop While Not finished

    End Sub
    ''' <summary>
    ''' Mirrors the LT_EQ routine: it removes every entry whose dupt value is at least Num, with the
    ''' same restart after each delete and the same stop on the terminator. Example: dupt {3,7,5}
    ''' with Num 5 leaves {3}.
    ''' </summary>
    Friend Sub Delete_SSL_dupt_list_items_GT_EQ(ByRef i_snk As Integer, ByVal Num As Integer)
        Dim j_src As Integer
        Dim finished As Boolean = False

        Do
            For j_src = 1 To SYN_Globals_h.SSL_Src_count_max
                If SYN_Globals_h.SSL_base_list(i_snk, j_src) = 0 Then
                    finished = True
                    Exit For
                ElseIf SYN_Globals_h.SSL_dupt_list(i_snk, j_src) >= Num Then
                    Delete_SSL_list_item(i_snk, j_src)
                    Exit For
                End If
            Next j_src
        Loop While Not finished

    End Sub

    ''' <summary>
    ''' Deletes the entry at j_src by shifting every later slot of all three lists one place left,
    ''' so base, sort and dupt stay aligned. Each copy reads one slot past k_src, and the shift
    ''' stops after moving the zero terminator. When that zero lands in slot 1 the column has no
    ''' source left, so Sink_stim_lists_OK is cleared; callers test that flag after deleting.
    ''' </summary>
    Friend Sub Delete_SSL_list_item(ByRef i_snk As Integer, ByRef j_src As Integer)
        Dim start As Integer
        Dim k_src As Integer

        start = j_src

        For k_src = start To SYN_Globals_h.SSL_Src_count_max

            SYN_Globals_h.SSL_base_list(i_snk, k_src) = SYN_Globals_h.SSL_base_list(i_snk, k_src + 1)
            SYN_Globals_h.SSL_sort_list(i_snk, k_src) = SYN_Globals_h.SSL_sort_list(i_snk, k_src + 1)
            SYN_Globals_h.SSL_dupt_list(i_snk, k_src) = SYN_Globals_h.SSL_dupt_list(i_snk, k_src + 1)
            If SYN_Globals_h.SSL_base_list(i_snk, k_src) = 0 Then
                If k_src = 1 Then
                    'Lost one forever!
                    'This is a temp kludge to get something out onto paper
                    '
                    SYN_Globals_h.Sink_stim_lists_OK = False
                    Exit Sub
                End If
                Exit For
            End If
        Next k_src

    End Sub


    ''' <summary>
    ''' Returns the smallest dupt value in column col that is strictly greater than Num, or 0 when
    ''' none is. The flag lets the first qualifying value seed result. Example: dupt {5,9,7} gives 7
    ''' for Num 6 and 0 for Num 9.
    ''' </summary>
    Friend Function Smallest_GT_in_dupt_list(ByRef col As Integer, ByRef Num As Integer) As Integer
        Dim j_src As Integer
        Dim first_time_found As Boolean = False
        Dim result As Integer = 0

        For j_src = 1 To SYN_Globals_h.SSL_Src_count_max
            If SYN_Globals_h.SSL_base_list(col, j_src) = 0 Then
                Exit For
            ElseIf SYN_Globals_h.SSL_dupt_list(col, j_src) > Num AndAlso _
                    (Not first_time_found Or SYN_Globals_h.SSL_dupt_list(col, j_src) < result) Then
                first_time_found = True
                result = SYN_Globals_h.SSL_dupt_list(col, j_src)
            End If
        Next j_src
        If Not first_time_found Then
            Smallest_GT_in_dupt_list = 0
        Else
            Smallest_GT_in_dupt_list = result
        End If
    End Function

    ''' <summary>
    ''' Returns the slot of the smallest dupt value. min is seeded from slot 1 and only a strictly
    ''' smaller value replaces it, so ties keep the earliest slot and an empty column returns 1.
    ''' </summary>
    Friend Function inx_Smallest_in_dupt_list(ByRef i_snk As Integer) As Integer
        Dim j_src As Integer
        Dim min As Integer = SYN_Globals_h.SSL_dupt_list(i_snk, 1)
        Dim result As Integer = 1

        For j_src = 1 To SYN_Globals_h.SSL_Src_count_max
            If SYN_Globals_h.SSL_base_list(i_snk, j_src) = 0 Then
                Exit For
            ElseIf SYN_Globals_h.SSL_dupt_list(i_snk, j_src) < min Then
                min = SYN_Globals_h.SSL_dupt_list(i_snk, j_src)
                result = j_src
            End If
        Next j_src

        inx_Smallest_in_dupt_list = result

    End Function
    ''' <summary>
    ''' Returns the slot of the largest dupt value. Because max starts at 0 and only a strictly
    ''' larger value replaces it, ties keep the earliest slot, and an empty column or one with no
    ''' positive value returns 1.
    ''' </summary>
    Friend Function inx_Largest_in_dupt_list(ByRef i_snk As Integer) As Integer
        Dim j_src As Integer
        Dim max As Integer = 0
        Dim result As Integer = 1

        For j_src = 1 To SYN_Globals_h.SSL_Src_count_max
            If SYN_Globals_h.SSL_base_list(i_snk, j_src) = 0 Then
                Exit For
            ElseIf SYN_Globals_h.SSL_dupt_list(i_snk, j_src) > max Then
                max = SYN_Globals_h.SSL_dupt_list(i_snk, j_src)
                result = j_src
            End If
        Next j_src

        inx_Largest_in_dupt_list = result

    End Function

    ''' <summary>
    ''' Finds the first sink column that has more than one entry and an entry whose base value
    ''' equals Num, collapses it to that entry and returns True. It first lowers ssl_tag_cnt for
    ''' every other entry's sort tag, leaving the kept entry's count alone, so the counts keep
    ''' matching the lists. At most one column changes per call; with no match, action_flag is
    ''' returned unchanged.
    ''' </summary>
    Friend Function Delete_all_but_SSL_number(ByRef spec As SpecRecord_h.SpecRecord, ByRef Num As Integer, ByRef action_flag As Boolean) As Boolean
        Dim k_snk As Integer
        Dim j_src As Integer
        Dim n As Integer

        Delete_all_but_SSL_number = action_flag
        For k_snk = 1 To spec.Snk_count_totl
            For j_src = 1 To SYN_Globals_h.SSL_Src_count_max
                If SYN_Globals_h.SSL_base_list(k_snk, j_src) = 0 Then
                    Exit For
                ElseIf SYN_Globals_h.SSL_base_list(k_snk, j_src) = Num _
                             AndAlso SYN_Globals_h.SSL_base_list(k_snk, 2) <> 0 Then
                    'Clean it up people
                    For n = 1 To SYN_Globals_h.SSL_Src_count_max
                        If SYN_Globals_h.SSL_base_list(k_snk, n) = 0 Then Exit For
                        If n <> j_src Then ssl_tag_cnt(SYN_Globals_h.SSL_sort_list(k_snk, n)) -= 1
                    Next n
                    'Show it as a primary issue for the Closing of Sink portion
                    SYN_Globals_h.SSL_base_list(k_snk, 1) = Num
                    SYN_Globals_h.SSL_sort_list(k_snk, 1) = SYN_Globals_h.SSL_sort_list(k_snk, j_src)
                    SYN_Globals_h.SSL_dupt_list(k_snk, 1) = SYN_Globals_h.SSL_dupt_list(k_snk, j_src)
                    ' Slot 2 is zeroed only after slot 1 has been filled from j_src, which may
                    ' itself be slot 2; the zero then leaves slot 1 as the whole list.
                    SYN_Globals_h.SSL_base_list(k_snk, 2) = 0
                    Delete_all_but_SSL_number = True
                    Exit Function
                End If
            Next j_src
        Next k_snk
    End Function

    ''' <summary>
    ''' Returns the highest pin position, counting down from 10, at which Parts_List_Primitive_count
    ''' records any part of primitive prim, or 0 when none does. Example: counts at positions 2 and
    ''' 4 give 4.
    ''' </summary>
    Friend Function Maximum_number_of_inputs_for_Primitive(ByRef spec As SpecRecord_h.SpecRecord, ByRef prim As Integer) As Integer
        Dim i_pin_posit As Integer

        'This will not work for ff SSL probably because the test Value on the 
        'source end for a FF is a 2 and not a 1
        '

        i_pin_posit = 10
        Do
            If spec.Parts_List_Primitive_count(prim, i_pin_posit) > 0 Then
                Return i_pin_posit
            End If
            i_pin_posit -= 1
        Loop While i_pin_posit >= 1

        Return 0

    End Function

    ''' <summary>
    ''' Returns the base value of the last live entry, the one just before the first zero. For an
    ''' empty column this reads slot 0; if no zero appears within SSL_Src_count_max slots, it
    ''' returns 0.
    ''' </summary>
    Friend Function Last_in_base_list(ByRef col As Integer) As Integer
        Dim row As Integer
        For row = 1 To SYN_Globals_h.SSL_Src_count_max
            'Stuff either zeroed or rotated in (this has the out dedicated problem
            'with the ZZZ rotation when this routine is last called)
            If SYN_Globals_h.SSL_base_list(col, row) = 0 Then
                Last_in_base_list = SYN_Globals_h.SSL_base_list(col, row - 1)
                Exit Function
            End If
        Next row

        Last_in_base_list = 0
    End Function
    ''' <summary>
    ''' Uses the same scan on base_list's terminator but returns the sort value, so all three
    ''' Last_in functions pick the same slot.
    ''' </summary>
    Friend Function Last_in_sort_list(ByRef col As Integer) As Integer
        Dim row As Integer
        For row = 1 To SYN_Globals_h.SSL_Src_count_max
            'Stuff either zeroed or rotated in (this has the out dedicated problem
            'with the ZZZ rotation when this routine is last called)
            If SYN_Globals_h.SSL_base_list(col, row) = 0 Then
                Last_in_sort_list = SYN_Globals_h.SSL_sort_list(col, row - 1)
                Exit Function
            End If
        Next row

        Last_in_sort_list = 0
    End Function
    ''' <summary>
    ''' Uses the same scan but returns the dupt value of that last live entry.
    ''' </summary>
    Friend Function Last_in_dupt_list(ByRef col As Integer) As Integer
        Dim row As Integer
        For row = 1 To SYN_Globals_h.SSL_Src_count_max
            'Stuff either zeroed or rotated in (this has the out dedicated problem
            'with the ZZZ rotation when this routine is last called)
            If SYN_Globals_h.SSL_base_list(col, row) = 0 Then
                Last_in_dupt_list = SYN_Globals_h.SSL_dupt_list(col, row - 1)
                Exit Function
            End If
        Next row

        Last_in_dupt_list = 0
    End Function


End Module
