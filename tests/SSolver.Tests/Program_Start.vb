Imports System.Diagnostics

''' <summary>
''' Runs the built program from its own start (FormStartup, then SS_Main) in a copy of the shipped
''' program folder, the way start.sh does.
''' </summary>
Friend Module Program_Start
    Friend ReadOnly Repo_root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."))

    ''' <summary>
    ''' Copies SSolver/bin into a new folder, without the saved settings (SSolver_Config.txt) and Temp/
    ''' that a start by hand leaves there, and returns the install path above it.
    ''' </summary>
    Friend Function New_Install() As String
        Dim install As String = Path.Combine(Path.GetTempPath(), "ssolver_test_" & Guid.NewGuid().ToString("N"))
        Copy_Folder(Path.Combine(Repo_root, "SSolver", "bin"), Path.Combine(install, "SSolver", "bin"), {"SSolver_Config.txt", "Temp"})
        Return install
    End Function

    Private Sub Copy_Folder(from_dir As String, to_dir As String, Optional leave_out() As String = Nothing)
        Directory.CreateDirectory(to_dir)
        For Each f As String In Directory.GetFiles(from_dir)
            If leave_out Is Nothing OrElse Array.IndexOf(leave_out, Path.GetFileName(f)) < 0 Then File.Copy(f, Path.Combine(to_dir, Path.GetFileName(f)))
        Next
        For Each d As String In Directory.GetDirectories(from_dir)
            If leave_out Is Nothing OrElse Array.IndexOf(leave_out, Path.GetFileName(d)) < 0 Then Copy_Folder(d, Path.Combine(to_dir, Path.GetFileName(d)))
        Next
    End Sub

    ''' <summary>Starts SSolver.exe with its registry, backslash paths and font set as start.sh sets them.</summary>
    Friend Function Start(install As String, args As String) As Process
        Dim home As String = Path.Combine(install, "home")
        Dim reg As String = Path.Combine(home, ".mono", "registry", "CurrentUser", "software", "lantetro", "ssolver")
        Directory.CreateDirectory(reg)
        File.WriteAllText(Path.Combine(reg, "values.xml"), "<values><value name=""InstallPath"" type=""string"">" & install & "</value></values>")
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SSolver.exe") & """ " & args)
        psi.UseShellExecute = False
        psi.EnvironmentVariables("HOME") = home
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("FONTCONFIG_FILE") = Path.Combine(Repo_root, "stubs", "fonts.conf")
        Return Process.Start(psi)
    End Function

    ''' <summary>Runs a batch job ("sim FILE" / "syn FILE") and returns Temp\SYN_Out.txt.</summary>
    Friend Function Run_Batch(mode As String, spec_text As String) As String
        Dim install As String = New_Install()
        Dim spec_file As String = Path.Combine(install, "spec.txt")
        File.WriteAllText(spec_file, spec_text)
        Using p As Process = Start(install, mode & " " & spec_file)
            If Not p.WaitForExit(120000) Then p.Kill() : Throw New TimeoutException(mode & " run did not end")
        End Using
        Return File.ReadAllText(Path.Combine(install, "SSolver", "bin", "Temp", "SYN_Out.txt"))
    End Function

    ''' <summary>Waits for a top-level window with exactly this title (xdotool) and returns its id.</summary>
    Friend Function Wait_For_Window(title As String, seconds As Integer) As String
        Dim until As Date = Now.AddSeconds(seconds)
        Do
            Dim psi As New ProcessStartInfo("xdotool", "search --name ""^" & title & "$""")
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            Using x As Process = Process.Start(psi)
                Dim ids As String = x.StandardOutput.ReadToEnd().Trim()
                x.WaitForExit()
                If ids <> "" Then Return ids.Split(ControlChars.Lf)(0)
            End Using
            Threading.Thread.Sleep(500)
        Loop While Now < until
        Return ""
    End Function

    Private Globals_install As String

    ''' <summary>
    ''' What SS_Main sets up before a window opens, done once in this test process on a copy of the
    ''' program folder; App_root points at it again on every call. Returns the install path.
    ''' </summary>
    Friend Function Set_Up_Globals() As String
        If Globals_install Is Nothing Then
            Globals_install = New_Install()
            App_root = Globals_install & "\SSolver\bin"
            Directory.CreateDirectory(App_root & "\Temp")
            Directory.CreateDirectory(App_root & "\Macros")
            QueryPerformanceFrequency(QPC_Freq)
            Initialize_Constant_Arrays()
            Initialize_Symbol_Array()
            ReDim Part_Info_Array(98)
            Initialize_Constant_Arrays_Part_Info()
            Macro_Load_Number = 0
            Add_Macros("\Macros", 1)
            Add_Macros("\SS_mac", 2)
            Compute_Macro_Subpt_cnt_totals()
            Initialize_LineDraw_codes()
            Initialize_Scan_line_codes()
        End If
        App_root = Globals_install & "\SSolver\bin"
        Return Globals_install
    End Function

    ''' <summary>Empties the program's settings (Str_Config) and sets the "slot=value" entries given.</summary>
    Friend Sub Set_Config(ParamArray slots() As String)
        For i As Integer = 0 To 200
            Str_Config(i) = ""
        Next
        For Each slot As String In slots
            Str_Config(CInt(Split(slot, "=")(0))) = Split(slot, "=")(1)
        Next
    End Sub

    ''' <summary>Focuses the box and selects its text from character 40 to the end, scrolled down to it.</summary>
    Friend Sub Select_Scrolled_Down(box As RichTextBox)
        box.Focus()
        box.Select(40, box.TextLength - 40)
        box.ScrollToCaret()
    End Sub

    ''' <summary>Calls a handler or routine of the program that is not Friend (a Type for a Shared one).</summary>
    Friend Function Call_Private(target As Object, name As String, ParamArray args() As Object) As Object
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Return t.GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static).Invoke(If(TypeOf target Is Type, Nothing, target), args)
    End Function
End Module
