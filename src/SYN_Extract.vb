Option Strict Off
Option Explicit On
Module SYN_Extract
    ''' <summary>
    ''' Maps each level code to one character. An unknown code shows a message box and returns an
    ''' empty string.
    ''' </summary>
    Friend Function Level_to_String(ByRef level As Integer) As String
        Level_to_String = ""
        Select Case level
            Case L0
                Level_to_String = "0"
            Case L1
                Level_to_String = "1"
            Case Lx
                Level_to_String = "x"
            Case Lr
                Level_to_String = "r"
            Case Sh
                Level_to_String = "h"
            Case Lf
                Level_to_String = "f"
            Case Sl
                Level_to_String = "l"
            Case Su
                Level_to_String = "u"
            Case Oz
                Level_to_String = "~"
            Case L_R
                Level_to_String = "R"
            Case L_F
                Level_to_String = "F"
            Case Else
                MsgBox("Missing Level_to_String level: " & CStr(level))
        End Select
    End Function
    ''' <summary>
    ''' Returns the text from the last dot to the end, including the dot. For example, "a.b.vec"
    ''' gives ".vec". A name with no dot gives "".
    ''' </summary>
    Friend Function File_Name_Extension(ByRef file_name As String) As String
        Dim file_ext_pos As Integer

        file_ext_pos = InStrRev(file_name, ".")

        If file_ext_pos > 0 Then
            File_Name_Extension = Mid(file_name, file_ext_pos)
        Else
            File_Name_Extension = ""
        End If
    End Function
    ''' <summary>
    ''' Each table entry is either a bare name or "alias root". Matching ignores case against the
    ''' text before the first space, and the result is the root, or the bare name itself. For
    ''' example, "NAND4" matches "nand4 nand" and gives "nand". Names outside the table that start
    ''' with "rom_" or "ROM4_" (any case) give "rom" or "rom4", and anything else gives "".
    ''' </summary>
    Friend Function Name_Extract(ByRef part_in As String) As String
        Dim i As Integer
        Dim j As Integer
        Dim jnw As String = ""
        Dim part_root_wkg As String = ""

        For i = 0 To UBound(Primitive_part_name_array)
            jnw = LCase(Primitive_part_name_array(i))
            j = InStr(jnw, " ")
            If j >= 1 Then
                jnw = Left(jnw, j - 1)
            End If
            If (LCase(part_in) = jnw) Then
                If j >= 1 Then
                    part_root_wkg = LCase(Mid(Primitive_part_name_array(i), j + 1))
                Else
                    part_root_wkg = jnw
                End If
                Name_Extract = part_root_wkg
                Exit Function
            End If
        Next i
        If LCase(Left(part_in, 4)) = "rom_" Then
            Name_Extract = "rom"
        ElseIf UCase(Left(part_in, 5)) = "ROM4_" Then
            Name_Extract = "rom4"
        Else
            Name_Extract = ""
        End If

    End Function
    ''' <summary>
    ''' Scans from the right. It skips trailing spaces, marks the last non-space character, and
    ''' walks left over digits. For example, "and12 " gives "12". If the last non-space character is
    ''' not a digit, the result is "". More than nine digits also gives "", so any result is below
    ''' 1,000,000,000 and fits an Integer.
    ''' </summary>
    Friend Function Number_Extract(ByRef Name_number As String) As String

        Dim digit_begin As Integer = 1
        Dim digit_end As Integer = Len(Name_number)
        Dim digit_found As Boolean = False
        Dim space_begin As Boolean = False

        Dim k As Integer

        For k = Len(Name_number) To 1 Step -1

            Dim ch As String = Mid(Name_number, k, 1)

            If ch <> " " And space_begin = False Then
                digit_end = k
                space_begin = True
            End If

            If IsNumeric(ch) And ch >= "0" And ch <= "9" Then
                digit_found = True
            ElseIf space_begin = True Then
                digit_begin = k + 1
                Exit For
            End If
        Next k

        If digit_found = True Then
            If digit_end - digit_begin + 1 > 9 Then
                Number_Extract = ""
            Else
                Number_Extract = Mid(Name_number, digit_begin, _
                                     digit_end - digit_begin + 1)
            End If
        Else
            Number_Extract = ""
        End If

    End Function
    ''' <summary>
    ''' On a tie both functions return B.
    ''' </summary>
    Friend Function Smaller_of(ByRef A As Integer, ByRef B As Integer) As Integer
        If A < B Then Smaller_of = A Else Smaller_of = B
    End Function
    Friend Function Larger_of(ByRef A As Integer, ByRef B As Integer) As Integer
        If A > B Then Larger_of = A Else Larger_of = B
    End Function

End Module
