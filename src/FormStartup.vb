''' <summary>
''' On load, checks that the Courier New family is installed with a regular style. It calls SS_Main
''' only when the font is found; otherwise it shows a message naming the font and where a copy is
''' kept.
''' </summary>
Friend Class FormStartup
	Inherits System.Windows.Forms.Form
    Private Sub FormStartup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim pfc As New System.Drawing.Text.InstalledFontCollection()
        Dim ff() As System.Drawing.FontFamily = pfc.Families
        Dim mono_font As String = "Courier New"
        Dim font_found As Boolean = False

        For Each ffc As System.Drawing.FontFamily In ff
            If ffc.Name = mono_font AndAlso ffc.IsStyleAvailable(System.Drawing.FontStyle.Regular) Then
                font_found = True
                Exit For
            End If
        Next ffc
        If Not font_found Then
            MsgBox("Font """ & mono_font & " Regular"" must be installed before running SimpleSolver." & vbCrLf & "A copy of this Courier font file (COUR.TTF) is in the SSolver\bin\SupportFiles directory.")
        Else
            SS_Main()
        End If

        ' In command-line mode the form closes after the check, whether or not SS_Main ran.
        If SubMain.Command_Line_App Then Me.Close()

    End Sub
End Class
