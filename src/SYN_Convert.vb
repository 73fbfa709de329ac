Module SYN_Convert


    ''' <summary>
    ''' Runs of spaces of any length collapse to one, e.g. "a    b" becomes "a b".
    ''' </summary>
    Friend Function Single_Space(ByRef in_str As String) As String
        'Returns input string with only a single space between each word:
        Single_Space = Replace_Multiple(in_str, "  ", " ")
    End Function


    ''' <summary>
    ''' Replaces in repeated passes until str1 no longer occurs, so occurrences formed by a pass are
    ''' caught too: "a    b" becomes "a  b" and then "a b". A str2 shorter than str1 shortens every
    ''' pass and so always ends; a str2 containing str1 never ends.
    ''' </summary>
    Friend Function Replace_Multiple(ByRef in_str As String, _
                    ByVal str1 As String, _
                    ByVal str2 As String) As String
        'Converts in_str by replacing all superfluous occurances
        'of str1 with str2:
        Replace_Multiple = in_str

parse_next:
        If InStr(Replace_Multiple, str1) < 1 Then Exit Function
        Replace_Multiple = Replace(Replace_Multiple, str1, str2)
        GoTo parse_next

    End Function 'Replace_Multiple


    ''' <summary>
    ''' Reads right to left with a weight doubling per position, and any character other than "1"
    ''' counts as 0: "1011" gives 1 + 2 + 8 = 11 and "1x1" gives 5, while an empty string gives 0.
    ''' The weight overflows Integer for strings longer than 30 characters.
    ''' </summary>
    Friend Function Binary_to_Decimal(ByVal in_str As String) As Integer
        'Converts input string represending binary number to 
        'Decimal equivalent.
        'Used ahead of simulation.
        'Embedded spaces not permitted.
        Dim in_str_position As Integer
        Dim Base2_number As Integer

        Dim Base1_number As Integer

        Base1_number = 1        '2^0
        Base2_number = 0           'sets default
        For in_str_position = Len(in_str) To 1 Step -1
            If Mid(in_str, in_str_position, 1) = "1" Then
                Base2_number = Base2_number + Base1_number
            End If
            Base1_number = Base1_number * 2
        Next in_str_position
        Binary_to_Decimal = Base2_number

    End Function 'Binary_to_Decimal


    'Fast Conversion routine. (7/30/04)
    Friend Function Decimal_to_Binary(ByVal num As Integer, _
                                    ByVal MSB_to_LSB As Boolean, _
                                    ByVal digits As Integer) As String
        'Returns binary equivalent of decimal number Num
        Dim U01 As Integer
        Dim ret_str As String
        ret_str = ""

        U01 = num

        ' With MSB_to_LSB the bits run most significant first with zeros added on the left;
        ' otherwise the Mod and \ loop emits the least significant bit first with zeros added on
        ' the right. So 4 with 4 digits gives "0100" or "0010".
        If MSB_to_LSB Then
            ret_str = Convert.ToString(num, 2)
        Else
            While True
                ret_str = ret_str & (U01 Mod 2)
                U01 = U01 \ 2
                ' The test comes after emitting a digit, so 0 yields "0" rather than nothing.
                If U01 = 0 Then Exit While
            End While
        End If
        ' Padding only lengthens; a result wider than digits is kept whole.
        If (digits - Len(ret_str)) > 0 Then
            If MSB_to_LSB Then
                ret_str = ((New String("0"c, digits - Len(ret_str)))) & ret_str
            Else
                ret_str = ret_str & ((New String("0"c, digits - Len(ret_str))))
            End If
        End If
        Decimal_to_Binary = ret_str

    End Function 'Decimal_to_Binary


    Friend Function Decimal_to_Binary_bq(ByVal num As Integer, _
                                    ByVal digits As Integer) As String
        'Returns binary equivalent of decimal number Num
        ' If needed, Returns left filled with zeros to num of digits.

        Dim ret_str As String
        ' Matches the MSB_to_LSB path of Decimal_to_Binary, e.g. 5 with 6 digits gives "000101".
        ret_str = Convert.ToString(num, 2)

        If (digits - Len(ret_str)) > 0 Then
            ret_str = ((New String("0"c, digits - Len(ret_str)))) & ret_str
        End If
        Decimal_to_Binary_bq = ret_str

    End Function 'Decimal_to_Binary_bq


    Friend Function Hex_char_to_Binary(ByVal in_char As String) As String
        'Converts a valid HEX_4 number to a binary string:
        Dim def_str As String
        'In_char is always upper_case:
        def_str = UCase(in_char)
        ' Lowercase letters pass through UCase; "_" also maps to "0000" and "=" to "0001", and any
        ' other input, including several characters, gives an empty result.
        Select Case def_str
            Case "0", "_"
                Hex_char_to_Binary = "0000"
            Case "1", "="
                Hex_char_to_Binary = "0001"
            Case "2"
                Hex_char_to_Binary = "0010"
            Case "3"
                Hex_char_to_Binary = "0011"
            Case "4"
                Hex_char_to_Binary = "0100"
            Case "5"
                Hex_char_to_Binary = "0101"
            Case "6"
                Hex_char_to_Binary = "0110"
            Case "7"
                Hex_char_to_Binary = "0111"
            Case "8"
                Hex_char_to_Binary = "1000"
            Case "9"
                Hex_char_to_Binary = "1001"
            Case "A"
                Hex_char_to_Binary = "1010"
            Case "B"
                Hex_char_to_Binary = "1011"
            Case "C"
                Hex_char_to_Binary = "1100"
            Case "D"
                Hex_char_to_Binary = "1101"
            Case "E"
                Hex_char_to_Binary = "1110"
            Case "F"
                Hex_char_to_Binary = "1111"
            Case Else
                Hex_char_to_Binary = ""
        End Select
    End Function

    Friend Function Vector_array_to_hex_string(ByVal vector() As Integer) As String
        'Requires bit_array being: 1,2,4,8,16 ... for the conversion.
        'Rightmost string index is little endian.
        'Hence, vector(3) will be the leftmost hex char.
        Dim nibble_count As Integer
        Dim temp_Bin_str As String

        Vector_array_to_hex_string = ""
        ' Entries past UBound(vector) read as 0, so {L1, L0, L1} gives "0101" and then "5". L0 or
        ' Sh count as 0 and L1 or Sl as 1; any other value returns "x" at once. Only entries 0 to
        ' 3 are read.
        For nibble_count = 3 To 0 Step -1
            If nibble_count > UBound(vector) Then
                Vector_array_to_hex_string = Vector_array_to_hex_string & "0"
            ElseIf vector(nibble_count) = L0 Or vector(nibble_count) = Sh Then
                Vector_array_to_hex_string = Vector_array_to_hex_string & "0"
            ElseIf vector(nibble_count) = L1 Or vector(nibble_count) = Sl Then
                Vector_array_to_hex_string = Vector_array_to_hex_string & "1"
            Else
                Vector_array_to_hex_string = "x"
                Exit Function
            End If
        Next nibble_count
        temp_Bin_str = Vector_array_to_hex_string
        Select Case temp_Bin_str
            Case "0000"
                Vector_array_to_hex_string = "0"
            Case "0001"
                Vector_array_to_hex_string = "1"
            Case "0010"
                Vector_array_to_hex_string = "2"
            Case "0011"
                Vector_array_to_hex_string = "3"
            Case "0100"
                Vector_array_to_hex_string = "4"
            Case "0101"
                Vector_array_to_hex_string = "5"
            Case "0110"
                Vector_array_to_hex_string = "6"
            Case "0111"
                Vector_array_to_hex_string = "7"
            Case "1000"
                Vector_array_to_hex_string = "8"
            Case "1001"
                Vector_array_to_hex_string = "9"
            Case "1010"
                Vector_array_to_hex_string = "A"
            Case "1011"
                Vector_array_to_hex_string = "B"
            Case "1100"
                Vector_array_to_hex_string = "C"
            Case "1101"
                Vector_array_to_hex_string = "D"
            Case "1110"
                Vector_array_to_hex_string = "E"
            Case "1111"
                Vector_array_to_hex_string = "F"
            Case Else
                Vector_array_to_hex_string = "HEX_ERROR"
        End Select

    End Function


    Friend Sub Fill_string(ByRef Target_string As String, _
                            ByRef first As Integer, _
                            ByRef last As Integer, _
                            ByRef In_string As String, _
                            Optional ByRef Right_Justify As Boolean = False, _
                            Optional ByRef Fill_char As String = "")
        'In_String goes from position first (1 = leftmost) to Last.
        'Fill fill_char to length of target left adjusted               
        'Fill fill_char to length of target right adjusted               
        Dim pad_len As Integer  'Position of rightmost sig value      
        ' The guard compares In_string with all of Target_string, not with the first to last
        ' range; on failure a message box is shown and Target_string is unchanged.
        If Len(In_string) > Len(Target_string) Then
            MsgBox(" Convert Fill_string error: """ & In_string & """ > " & Len(Target_string) & " characters")
            Exit Sub
        End If

        ' The range width minus the text length, e.g. first 3, last 8 and "ab" give 8 - 3 - 2 + 1
        ' = 4. Left-justified, "ab" fills 3 to 4 and the fill goes into 5 to 8; right-justified,
        ' "ab" fills 7 to 8 and the fill goes into 3 to 6.
        pad_len = last - first - Len(In_string) + 1
        If Not (Right_Justify) Then
            If In_string <> "" Then
                ' The Mid statement overwrites in place and never changes Target_string's length.
                Mid(Target_string, first, Len(In_string)) = In_string
            End If

            If Fill_char <> "" And pad_len > 0 Then
                ' Only the first character of Fill_char is used; with none given, the rest of the
                ' range keeps its old contents.
                Mid(Target_string, first + Len(In_string), pad_len) = New String(CChar(Fill_char), pad_len)
            End If

        Else
            'Right_Justify:
            If In_string <> "" Then
                Mid(Target_string, last - Len(In_string) + 1) = In_string
            End If

            If Fill_char <> "" And pad_len > 0 Then
                Mid(Target_string, first, pad_len) = New String(CChar(Fill_char), pad_len)
            End If
        End If

    End Sub

    Friend Function BIT_SET(ByRef bit_number As Integer, _
                        ByRef target As Integer) As Boolean
        ' True when target shares any set bit with the BIT_ARRAY entry for bit_number.
        BIT_SET = ((target And BIT_ARRAY(bit_number)) <> 0)
    End Function


End Module
