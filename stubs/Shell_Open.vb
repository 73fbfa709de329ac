Option Strict Off
Option Explicit On
''' <summary>
''' Stand-in for the Windows shell's "open" of a document or web address, which SubCommon asks of
''' Process.Start. Mono 6.8 runs no handler for a file that is not a program ("Access denied") nor
''' for a web address, so outside Windows the target goes to xdg-open, with the program's
''' backslash paths written with "/". A missing file still raises an error, as the shell would.
''' </summary>
Module Shell_Open_Stub
    Friend Sub Shell_Open(target As String)
        If Environment.OSVersion.Platform <> PlatformID.Unix Then
            Process.Start(target)
            Exit Sub
        End If
        If target.StartsWith("/") Then                   ' a file of the program (App_root is a full path)
            target = Replace(target, "\", "/")
            If Not IO.File.Exists(target) Then Throw New IO.FileNotFoundException("Cannot find the specified file", target)
        End If
        Dim psi As New ProcessStartInfo("xdg-open", """" & target & """")
        psi.UseShellExecute = False
        Process.Start(psi)
    End Sub
End Module
