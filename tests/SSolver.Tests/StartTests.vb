' Launches the program on a new install and waits for its Boolean Minimizer window.
Imports System.Diagnostics

Public Class StartTests
    <Fact>
    Public Sub First_start_opens_the_Boolean_Minimizer()
        Dim install As String = New_Install()
        Using p As Process = Start(install, "")
            Try
                Assert.NotEqual("", Wait_For_Window(" BEQ", 60))
                Assert.False(p.HasExited)
            Finally
                ' The process is killed so it does not outlive the test.
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub
End Class
