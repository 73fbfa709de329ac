Option Strict Off
Option Explicit On


Imports VB = Microsoft.VisualBasic
Module SYN_Get_word
    ''' <summary>
    ''' read_char returns chETX once the input is used up, and GET_NEXT_WORD and GET_NEXT_LINE pass
    ''' it on, so callers can test the returned text for the end of input.
    ''' </summary>
    Friend Const chETX As String = Chr(3)
    ''' <summary>
    ''' Esc_Time1 holds the QueryPerformanceCounter reading taken at the last progress display, and
    ''' Esc_Time2 holds the newest reading; both are counted in QPC_Freq ticks.
    ''' </summary>
    Dim Esc_Time1 As Long
    Dim Esc_Time2 As Long
    '===================================================================
    '  Name: Intialize_Esc_Time1
    '  Abstract: 
    '  Called by:
    '  Returns:
    '===================================================================
    Friend Sub Initialize_Esc_Time1()
        ' With the mark at zero, the next Check_if_ESC_key compares the raw counter against zero,
        ' so the display refreshes at once if the counter has passed 2.5 seconds' worth of ticks.
        Esc_Time1 = 0
    End Sub
    '===================================================================
    '  Name: Check_if_ESC_key
    '  Abstract: If Spartan app is in Focus keep track of Time.
    '    Use waiting time for KeyState. If ESC is down, then abort. 
    '  Called by:  Read_in_one_SYN_Part
    '  Calls:
    '  Returns:    Global    ESC_key 
    '  Modules:
    '===================================================================
    Friend Sub Check_if_ESC_key(ByRef spec As SpecRecord_h.SpecRecord, ByRef QPC1 As Long)
        '
        Dim s As String
        '
        ESC_key_sample_counter = 0
        ' A command-line run has no window to update and no focus to test, so it returns here,
        ' after the sample counter has already been reset.
        If Command_Line_App Then Exit Sub
        ' Any failure below shows a message box and is then raised again as error 2100.
        On Error GoTo Check_if_ESC_key_Error
        '
        Call QueryPerformanceCounter(Esc_Time2)
        ' The display refreshes at most once per 2.5 seconds, with seconds given by ticks divided
        ' by QPC_Freq; for example, with QPC_Freq at 10,000,000 and 30,000,000 ticks since the
        ' last mark, 3.0 > 2.5 and the text is rebuilt.
        If ((Esc_Time2 - Esc_Time1) / QPC_Freq) > 2.5 Then
            ' The elapsed time counts from QPC1, the caller's start reading, not from the last
            ' refresh.
            s = vbCrLf & "  Elapsed time = " & _
                FormatNumber((Esc_Time2 - QPC1) / QPC_Freq, 2) & _
                " seconds  -  Esc key to stop"
            ' Moving the mark here starts the next 2.5-second window.
            Esc_Time1 = Esc_Time2
            s = s & vbCrLf & vbCrLf & "  " & spec.Combinational_Sequential & _
                vbCrLf & "  " & spec.Parts_list_initial_String & _
                vbCrLf & "  " & spec.Part_count_totl & " part" & s_null(spec.Part_count_totl)
            ' The text shows the solution count once any solution exists; otherwise it shows the
            ' furthest tic reached, and only when parts exist, so with zero parts and no solutions
            ' this part stays empty.
            If Circuit_solutions_count > 0 Then
                s = s & vbCrLf & "  " & Circuit_solutions_count & " solution" & _
                    s_null(Circuit_solutions_count) & " found"
            ElseIf spec.Part_count_totl > 0 Then
                s = s & vbCrLf & "   Furthest output match is at tic " & _
                    spec.Tic_furthest & " (of " & spec.Out_vector_length & " tics total)"
            End If
            ' Refresh repaints the box straight away, because the search is still running and the
            ' message loop is not.
            frmSynWindow.txtResult.Text = s
            frmSynWindow.txtResult.Refresh()
        End If
        ' DoEvents lets pending window messages run, so the form stays responsive and its focus
        ' state is current before the key test.
        My.Application.DoEvents()
        ' GetKeyState returns a negative value while the key is held down, so Escape is sampled at
        ' this moment rather than queued.
        If Not (GetKeyState(Keys.Escape) < 0) Then Exit Sub
        ' Escape counts only while the synthesis window has focus, so pressing it in another
        ' application does not stop the run.
        If Not frmSynWindow.Form_is_in_Focus() Then Exit Sub
        ' The global flag and spec.Fall_thru_and_Terminate are both set, so code that tests either
        ' one can unwind.
        ESC_key = True
        spec.Fall_thru_and_Terminate = True
        Exit Sub
Check_if_ESC_key_Error:
        MsgBox("Check_if_ESC_key() - " & Err.Description)
        Err.Raise(2100)
    End Sub
    '===================================================================
    '  Name: BACKUP_CHAR
    '  Abstract: Used by Get_next_char. Implements the reading of 
    '    a non-filtered character. Accounts for end-of-line.
    '  Called by:
    '  Returns:    countx = number of chars to be backed up (normally 1).
    '===================================================================
    Friend Sub BACKUP_CHAR(ByRef spec As SpecRecord_h.SpecRecord, ByRef countx As Integer, Optional ByRef modify_paren_count As Boolean = True)
        'Decrement paren_count
        If modify_paren_count Then
            ' This undoes the paren counting that GET_NEXT_CHAR applied to the character being
            ' backed over; Check_if_Comment passes False because it backs over a character read by
            ' read_char, which never counts parens.
            If spec.next_char = "(" Then
                spec.paren_count = spec.paren_count - 1
            ElseIf spec.next_char = ")" Then
                spec.paren_count = spec.paren_count + 1
            End If
        End If
        If Not (spec.curr_col = 1 And spec.curr_line = 1) Then
            ' Column 1 means the last character read was the vbLf of a CrLf pair; for "ab" CrLf
            ' "c", inx 4 steps back to 2 ("b"), and prev_col restores b's column.
            If spec.curr_col = 1 Then
                spec.inx = spec.inx - 2
                spec.curr_line = spec.curr_line - 1
                spec.curr_col = spec.prev_col
                ' new_line_is_next is set so that GET_NEXT_LINE and Check_if_Comment see the
                ' pending vbCr again.
                spec.end_of_line = False
                spec.new_line_is_next = True
            Else
                spec.inx = spec.inx - 1
                spec.curr_col = spec.curr_col - 1
                spec.new_line_is_next = False
            End If
        End If
        ' Mid needs a start of at least 1, so an index of 0, before the first character, is
        ' handled apart.
        If spec.inx = 0 Then
            spec.next_char = ""
        Else
            spec.next_char = Mid(spec.in_str, spec.inx, 1)
        End If
    End Sub
    '===================================================================
    '  Name: read_char
    '  Abstract: Used by Get_next_char and Skip_leading_spaces_and_tabs. 
    '    Reads in one (non-filtered) character
    '  Called by: 
    '  Returns: 
    '===================================================================
Private Function read_char(ByRef spec As SpecRecord_h.SpecRecord, Optional ByRef replace_CrLf As Boolean = True) As String
        '
        Dim next_read_char As String
        ' Reading again after the end has been reached raises an error: 2000 for BEQ and 2100 for
        ' LDD, SIM and SYN.
        If spec.end_of_string Then
            If spec.app = e_h.apptool.BEQ Then
                Err.Raise(2000, spec.app, "read_char, end_of_string")
            ElseIf spec.app = e_h.apptool.LDD Then
                Err.Raise(2100, spec.app, "read_char, end_of_string")
            ElseIf spec.app = e_h.apptool.SIM Then
                Err.Raise(2100, spec.app, "read_char, end_of_string")
            ElseIf spec.app = e_h.apptool.SYN Then
                Err.Raise(2100, spec.app, "read_char, end_of_string")
            End If
        End If
        ' Read_Char_try checks that another character exists and then jumps to
        ' Call_read_char_again; a vbCr in replace mode loops back through the same check to take
        ' its vbLf.
        GoTo Read_Char_try
Call_read_char_again:
        ' inx is the 1-based index in in_str of the last character read.
        spec.inx = spec.inx + 1
        next_read_char = Mid(spec.in_str, spec.inx, 1)
        spec.next_char = next_read_char
        ' The lookahead is true when the next character is vbCr or the current one is last, so
        ' line readers also stop at the end of the string.
        If Len(spec.in_str) > spec.inx Then
            spec.new_line_is_next = (Mid(spec.in_str, spec.inx + 1, 1) = vbCr)
        Else
            spec.new_line_is_next = True
        End If
        If Len(spec.in_str) >= spec.inx Then
            ' A vbCr never changes the column; in replace mode the following vbLf is read at once,
            ' so a CrLf pair comes out as a single space.
            If next_read_char = vbCr Then
                spec.end_of_line = True
                If replace_CrLf Then GoTo Read_Char_try
                spec.next_char = vbCr
                read_char = vbCr
                Exit Function
            ElseIf next_read_char = vbLf Then
                spec.end_of_line = False
                spec.curr_line = spec.curr_line + 1
                spec.prev_col = spec.curr_col
                spec.curr_col = 1
                If replace_CrLf Then
                    spec.next_char = " "
                    read_char = " "
                Else
                    spec.next_char = vbLf
                    read_char = vbLf
                End If
                Exit Function
            Else
                spec.curr_col = spec.curr_col + 1
                spec.next_char = next_read_char
                read_char = next_read_char
                Exit Function
            End If
        End If
Read_Char_try:
        ' Reaching this point means inx already sits on the last character.
        If Not (Len(spec.in_str) > spec.inx) Then GoTo read_char_past_end_of_string
        GoTo Call_read_char_again
read_char_past_end_of_string:
        ' Setting end_of_string makes every later read_char call raise an error.
        spec.end_of_line = True
        spec.end_of_string = True
        spec.next_char = chETX
        read_char = chETX
        Exit Function
End Function
'===================================================================
    '  Name: Check_if_Comment
    '  Abstract: Starts after a char is read
    '  Modules used: read_char, 
    '===================================================================
    Private Sub Check_if_Comment(ByRef spec As SpecRecord_h.SpecRecord, Optional ByRef replace_CrLf As Boolean = True, Optional ByRef stop_at_new_line As Boolean = False)
        Dim this_read_char As String, saved_char As String
        '
        this_read_char = spec.next_char
        saved_char = ""
        ' Only ' and # start a comment on their own; for - and / one more character is read to
        ' test for "--" or "//".
        If Not (this_read_char = "'" Or this_read_char = "#") Then
            ' A line break comes next, so a doubled marker cannot be completed and nothing is read
            ' ahead.
            If spec.new_line_is_next Then Exit Sub
            saved_char = read_char(spec, replace_CrLf)
        End If
Comment_character_entry_point:
        ' And binds tighter than Or, so "//" counts as a comment always for BEQ, but for LDD, SIM
        ' and SYN only while IO_VECTOR_LOOP_in_process is False.
        If this_read_char = "'" Or this_read_char = "#" Or _
            this_read_char = "-" And saved_char = "-" Or _
            this_read_char = "/" And saved_char = "/" And _
            (spec.app = e_h.apptool.BEQ Or (spec.app = e_h.apptool.LDD Or spec.app = e_h.apptool.SIM Or spec.app = e_h.apptool.SYN) And _
            Not IO_VECTOR_LOOP_in_process) Then
Skip_Whole_Line:
            ' The rest of the line is read until the vbLf sets the column to 1 or input ends, and
            ' the break is consumed too; with stop_at_new_line it stops before the break and
            ' clears next_char, so GET_NEXT_LINE adds nothing.
            If stop_at_new_line And spec.new_line_is_next Then
                spec.next_char = ""
                Exit Sub
            Else
                this_read_char = read_char(spec, replace_CrLf)
            End If
            If spec.curr_col = 1 Or spec.end_of_string Then Exit Sub
            GoTo Skip_Whole_Line
        Else
            ' Not a comment: the lookahead character is pushed back without changing paren_count,
            ' which leaves next_char as the first character again.
            If saved_char <> "" Then
                Call BACKUP_CHAR(spec, 1, False)
            End If
            Exit Sub
        End If
    End Sub
    '===================================================================
    '  Name: Get_next_char
    '  Abstract: Implements the reading of a filtered character. 
    '    Filters out all characters following comment. 
    '  Modules used: Check_if_Comment, 
    '*** Note: Check_If_Comment also increments Paren_Count
    '  Returns:
    '  Called by:
    '===================================================================
    Friend Function GET_NEXT_CHAR(ByRef spec As SpecRecord_h.SpecRecord, _
    Optional ByRef skip_over_comments As Boolean = True, _
    Optional ByRef equation_mode As Boolean = False, _
    Optional ByRef truth_table_mode As Boolean = False, _
    Optional ByRef replace_CrLf As Boolean = True, _
    Optional ByRef stop_at_new_line As Boolean = False) As String
        Dim next_get_char As String
        next_get_char = read_char(spec, replace_CrLf)
        ' Possible comment starts are ', then # unless equation_mode, - unless truth_table_mode,
        ' and /; afterwards next_char holds either the original character or the space that
        ' replaced the skipped line's break.
        If skip_over_comments And _
            (next_get_char = "'" Or _
            Not equation_mode And next_get_char = "#" Or _
            Not truth_table_mode And next_get_char = "-" Or _
            next_get_char = "/") Then
            ' At the end of the string no lookahead is possible, because read_char would raise an
            ' error.
            If Not spec.end_of_string Then
                Call Check_if_Comment(spec, replace_CrLf, stop_at_new_line)
            End If
            next_get_char = spec.next_char
        End If
        ' paren_count counts only filtered characters, so parens inside comments are never
        ' counted; BACKUP_CHAR reverses this count.
        If next_get_char = "(" Then
            spec.paren_count = spec.paren_count + 1
        ElseIf next_get_char = ")" Then
            spec.paren_count = spec.paren_count - 1
        End If
        GET_NEXT_CHAR = next_get_char
    End Function
    '===================================================================
    '  Name: skip_leading_spaces_and_tabs
    '  Abstract: skips if character is space or tab
    '  Returns: 
    '===================================================================
    Friend Sub SKIP_LEADING_SPACES_and_TABS(ByRef spec As SpecRecord_h.SpecRecord, _
    Optional ByRef skip_parens As Boolean = False, _
    Optional ByRef skip_over_comments As Boolean = True, _
    Optional ByRef equation_mode As Boolean = False, _
    Optional ByRef truth_table_mode As Boolean = False)
        Dim next_skip_char As String
        ' Line breaks arrive as spaces and are skipped like blanks; the single back-up afterwards
        ' makes the first non-blank character the next one read, and undoes its paren count.
        Do
            If spec.end_of_string Then Exit Sub
            next_skip_char = GET_NEXT_CHAR(spec, skip_over_comments, equation_mode, truth_table_mode)
            If Not (next_skip_char = " " Or next_skip_char = vbTab Or _
                    skip_parens And (next_skip_char = "(" Or next_skip_char = ")")) Then Exit Do
        Loop
        BACKUP_CHAR(spec, 1)
    End Sub
    '===================================================================
    '  Name: Get_next_word
    '  Abstract: Gets a word b testing for delimiter. Since terminating
    '     delimiter is read in, it must be backed up.
    '  Returns: Word
    '  Called by:
    '===================================================================
    Friend Function GET_NEXT_WORD(ByRef spec As SpecRecord_h.SpecRecord, ByRef buff As BufferRecord_h.BufferRecord, ByRef delim_list As String) As String
        Dim get_word_next_char As String
        Dim i As Integer, k As Integer
        Dim Found_delimiter As Boolean
        Dim word As String
        word = ""
        'Initialize Found_delimiter
        Found_delimiter = False
EAT_LEADING_SPACES_AND_TABS:
        ' After this call the next character read is the first non-blank character of the word.
        Call SKIP_LEADING_SPACES_and_TABS(spec) 'sets end_of_String
        If spec.end_of_string Then
            spec.next_word = chETX
            GET_NEXT_WORD = chETX
            Exit Function
        End If
        'get each character in word
        For k = 1 To Word_Length_max * 32
            get_word_next_char = GET_NEXT_CHAR(spec, True, False, False, True, False)
            ' chETX is never appended; the characters gathered so far are returned.
            If spec.end_of_string Then
                spec.next_word = word
                GET_NEXT_WORD = word
                Exit Function
            End If
            'Check if char is in delimiter list
            For i = 1 To Len(delim_list)
                ' A delimiter in first place becomes the word itself: with "(" in delim_list, "(a"
                ' yields "(", while "ab(" yields "ab" and backs up so the next call yields "(".
                If get_word_next_char = Mid(delim_list, i, 1) Then
                    If k = 1 Then
                        word = get_word_next_char
                    Else
                        Call BACKUP_CHAR(spec, 1)
                    End If
                    Found_delimiter = True
                    Exit For
                End If
            Next i
            'if delimiter found exit this loop
            If Found_delimiter Then Exit For
            'Check k restriction
            If (Not spec.Spec_Preview_scan) And (k > Word_Length_max) Then
                Call put_error_at_line(spec, buff, "Word is > " & Word_Length_max & " characters")
                Call BACKUP_CHAR(spec, 1)
                Exit For
            End If
            word = word & get_word_next_char
        Next k
        spec.next_word = word
        GET_NEXT_WORD = word
    End Function
    '===================================================================
    '  Name: Get_next_line
    '  Abstract: Gets all characters until a vbCrLf (line-feed/carriage return).
    '    vbCr is a new line, vblf is just a vbLf, and "" is end-of-string. 
    '  Returns: line
    '  Called by:
    '===================================================================
Friend Function GET_NEXT_LINE(ByRef spec As SpecRecord_h.SpecRecord, _
Optional ByRef skip_over_comments As Boolean = True, _
Optional ByRef equation_mode As Boolean = False, _
Optional ByRef truth_table_mode As Boolean = False) As String
        Dim saved_char As String
        Dim next_get_char As String, line As String
        line = ""
        If Not spec.end_of_string Then
            ' A break left pending by the previous read, or a stop on its vbCr, is consumed first
            ' with replacement, so the CrLf pair costs one read; when the string has no more
            ' characters, this read sets end_of_string instead.
            If spec.new_line_is_next Or (spec.end_of_line And spec.next_char = vbCr) Then
                'For an inadvertant failure to read the last vbLf last time.
                saved_char = GET_NEXT_CHAR(spec, True, False, False, True, False)
            End If
        End If
        If spec.end_of_string Then
Get_Next_Line_End:
            GET_NEXT_LINE = chETX
            Exit Function
        End If
        ' Each read uses replace_CrLf and stop_at_new_line, so the returned line never includes
        ' its line break.
        Do Until spec.new_line_is_next
            next_get_char = GET_NEXT_CHAR(spec, skip_over_comments, equation_mode, truth_table_mode, True, True)
            line = line & next_get_char
        Loop
        GET_NEXT_LINE = line
    End Function
End Module
