Option Strict Off
Option Explicit On
''' <summary>
''' Stand-in for the Windows DLL functions that SubMain declared from Kernel32 and user32, which
''' Mono cannot load: the performance counter and its frequency come from Stopwatch, and
''' GetKeyState answers from the key messages that the program's own windows receive.
''' </summary>
Module Win32_Kernel32_User32
    ''' <summary>
    ''' Both fill their ByRef argument. SS_Main uses the frequency call to set QPC_Freq at startup.
    ''' </summary>
    Friend Function QueryPerformanceCounter(ByRef X As Long) As Boolean
        X = Stopwatch.GetTimestamp()
        Return True
    End Function

    Friend Function QueryPerformanceFrequency(ByRef X As Long) As Boolean
        X = Stopwatch.Frequency
        Return True
    End Function

    Private Key_filter As Key_Message_Filter

    ''' <summary>
    ''' Negative while the key is down, or when it went down since the last call for that key
    ''' (a short press can come and go inside one DoEvents).
    ''' </summary>
    Friend Function GetKeyState(ByVal nVirtKey As Integer) As Short
        If Key_filter Is Nothing Then
            Key_filter = New Key_Message_Filter
            Application.AddMessageFilter(Key_filter)
            Return 0
        End If
        Return Key_filter.State(nVirtKey And &HFF)
    End Function

    Private Class Key_Message_Filter
        Implements IMessageFilter
        Private Const WM_KEYDOWN As Integer = &H100
        Private Const WM_KEYUP As Integer = &H101
        Private Key_down(255) As Boolean
        Private Key_pressed(255) As Boolean

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Dim key As Integer = m.WParam.ToInt32() And &HFF
            If m.Msg = WM_KEYDOWN Then
                Key_down(key) = True
                Key_pressed(key) = True
            ElseIf m.Msg = WM_KEYUP Then
                Key_down(key) = False
            End If
            Return False
        End Function

        Friend Function State(ByVal key As Integer) As Short
            State = If(Key_down(key) Or Key_pressed(key), CShort(-128), CShort(0))
            Key_pressed(key) = False
        End Function
    End Class
End Module
