Option Explicit On

Module LddSub
    Friend spec_COMMENTS As String
    Friend spec_COMPARE_SIGNALS As String
    Friend spec_IN_OUT_SIGNALS As String
    Friend spec_IN_OUT_SIGNALS_vector As String
    Friend spec_IN_OUT_SIGNALS_vector_array() As String
    Friend spec_IN_SIGNALS As String
    Friend spec_OPTIONS As String

    Friend spec_IN_OUT_SIGNALS_names_array() As String

    ''' <summary>
    ''' Validates every entry first, then expands each name(lo:hi) entry among all but the last
    ''' exclude_last_n into one name per index and passes the other entries through, returning the
    ''' words as an array. Any format error shows a message and returns a one-element array holding
    ''' an empty string, which Count_normal_and_grouped_signal_names counts as zero names.
    ''' </summary>
    Friend Function Expand_and_Split_names_array(ByRef names_array() As String,
                                Optional ByVal exclude_last_n As Integer = 0) As String()

        Dim ii, jj As Integer
        Dim work, header_temp As String
        Dim c1, c2, c3 As Integer
        Dim test As String
        Dim hex_lo, hex_hi As Integer

        ' The check covers the whole array, including entries that exclude_last_n later leaves
        ' unexpanded.
        For ii = 0 To UBound(names_array)
            test = names_array(ii)
            c1 = InStr(test, ":")                   ' requires at least one range specifies <number>:<number>
            c2 = InStrRev(test, "(")                ' there must be a "(" before the <number>
            c3 = InStrRev(test, ")")                ' and a ")" after the <number>
            ' The first colon must lie between the last "(" and the last ")", and "(" may not be
            ' the first character, so a bare "(0:3)" with no name is rejected. For example,
            ' "data(0:3)" gives c1=7, c2=5 and c3=9, so it passes.
            If c1 >= 1 And (c2 = 1 Or c2 = 0 Or c3 = 0 Or c2 > c1 Or c1 > c3) Then
                MsgBox("Signal Group format error: " & test)
                Return {""}
            End If
        Next ii

        work = ""               ' will contain result - long string with spaces between segments
        header_temp = ""
        For ii = 0 To UBound(names_array) - exclude_last_n
            c1 = InStr(names_array(ii), ":")                   ' look for range
            If (c1 >= 1) Then                                  ' expand the range
                hex_lo = 0
                hex_hi = -1
                Extract_signal_name_Header_and_Range(names_array(ii), c1, header_temp, hex_lo, hex_hi, True)
                If hex_hi < hex_lo Then
                    Return {""}
                End If
                ' A group may hold at most four signals: "d(0:3)" gives 3-0+1 = 4 and passes,
                ' while "d(0:4)" gives 5 and is rejected.
                If hex_hi - hex_lo + 1 > 4 Then
                    MsgBox("Signal Group " & Chr(34) & names_array(ii) & Chr(34) & "has more than 4 signals")
                    Return {""}
                End If
                ' Each index becomes header(index) followed by two spaces, so "d(1:2)" adds "d(1)
                ' d(2)  ". These doubled spaces pass through the Single_Space call in
                ' Split_String_to_Array before the split on one space.
                For jj = hex_lo To hex_hi
                    work = work & header_temp & "(" & jj & ")  "
                Next jj
            Else
                work = work & names_array(ii) & " "             ' just pass the name through
            End If
        Next
        work = RTrim(work)                                      ' remove that final space at end of string
        Return Split_String_to_Array(work)
    End Function

    ''' <summary>
    ''' Takes the numbers between the last "(" and colon_pos and between colon_pos and the last ")",
    ''' and returns them ordered so that hex_lo &lt;= hex_hi; "d(3:0)" yields 0 and 3. If either
    ''' part is not numeric, the range outputs keep whatever values the caller passed in.
    ''' </summary>
    Friend Sub Extract_signal_name_Header_and_Range(ByVal name_full As String, ByVal colon_pos As Integer,
                                      ByRef name_hdr As String, ByRef hex_lo As Integer, ByRef hex_hi As Integer,
                                      Optional ByVal message As Boolean = False)

        Dim pname As Integer                 ' position of "("
        Dim qname As Integer                 ' position of ")"
        Dim str_lo, str_hi As String

        pname = InStrRev(name_full, "(")
        qname = InStrRev(name_full, ")")
        str_lo = Mid(name_full, pname + 1, colon_pos - pname - 1)
        str_hi = Mid(name_full, colon_pos + 1, qname - colon_pos - 1)

        If IsNumeric(str_lo) And IsNumeric(str_hi) Then
            If CType(str_hi, Integer) >= CType(str_lo, Integer) Then
                hex_lo = CType(str_lo, Integer)
                hex_hi = CType(str_hi, Integer)
            Else
                hex_lo = CType(str_hi, Integer)
                hex_hi = CType(str_lo, Integer)
            End If
        ElseIf message Then
            MsgBox("ERROR: Signal Group format should be: signal(number:number)")
        End If

        ' Runs whether or not the range parsed, so name_hdr gets the text before the last "(" in
        ' both cases.
        name_hdr = Left(name_full, pname - 1)

    End Sub


    ''' <summary>
    ''' Turns a numeric range into a fixed template, so "bus(7:0)" becomes "bus(lo:hi)". Any text
    ''' after the last ")" is dropped, and a name without a numeric range between the last "(", ":"
    ''' and ")" comes back unchanged.
    ''' </summary>
    Friend Function Name_header_thru_parens(ByVal name_full As String) As String
        Dim pname As Integer                 ' position of "("
        Dim white As Integer                 ' position of ":"
        Dim qname As Integer                 ' position of ")"
        Dim str_lo As String
        Dim str_hi As String

        pname = InStrRev(name_full, "(")
        white = InStrRev(name_full, ":")
        qname = InStrRev(name_full, ")")

        ' The range "(nnn:mmm)" should come after the name but before the last ")"
        If (pname < white And white < qname) Then
            str_lo = Mid(name_full, pname + 1, white - pname - 1)
            str_hi = Mid(name_full, white + 1, qname - white - 1)
            If IsNumeric(str_lo) And IsNumeric(str_hi) Then
                Return Left(name_full, pname) & "lo:hi)"
            End If
        End If
        Return name_full
    End Function

    ''' <summary>
    ''' Counts the names a list stands for after range expansion, skipping the last range_reducer
    ''' entries. For example, {"a", "b(2:5)"} gives 1 + 4 = 5. An empty first entry, as returned on
    ''' an expansion error, gives 0.
    ''' </summary>
    Friend Function Count_normal_and_grouped_signal_names(ByVal name_array() As String,
                                           Optional ByVal range_reducer As Integer = 0) As Integer

        Dim hex_hi, hex_lo As Integer
        Dim white, ii As Integer
        Dim header_temp As String

        If name_array(0) = "" Then
            Return 0
        End If

        header_temp = ""
        Count_normal_and_grouped_signal_names = 0
        For ii = 0 To UBound(name_array) - range_reducer
            white = InStr(name_array(ii), ":")
            If (white >= 1) Then                                  ' a signal with a range
                Extract_signal_name_Header_and_Range(name_array(ii), white, header_temp, hex_lo, hex_hi, True)
                Count_normal_and_grouped_signal_names = Count_normal_and_grouped_signal_names + hex_hi - hex_lo + 1
            Else                                                ' normal signal with no range
                Count_normal_and_grouped_signal_names = Count_normal_and_grouped_signal_names + 1
            End If
        Next
    End Function

    ''' <summary>
    ''' names is passed ByRef, so the caller's own string also ends up with line feeds turned into
    ''' spaces, trimmed and passed through Single_Space.
    ''' </summary>
    Friend Function Split_String_to_Array(ByRef names As String) As String()    ' expects words and ":" to be separated by one space
        names = Replace(names, Chr(10), " ")            ' pass in a working string
        names = Trim(names)                             ' clean up ends
        names = Single_Space(names)
        Return Split(names, " ")
    End Function

End Module
