Imports System.IO
Imports System.Drawing.Printing

''' <summary>
''' Shared helpers used by the suite's windows. The private printing fields carry state from
''' PrintPreview or PrintTxt into the PrintPage handler at the end of the module.
''' </summary>
Module SubCommon

    Friend Const fontSizeDelta As Single = 0.75
    Friend Const StrBuf_char_cnt_Max As Integer = 1000
    Friend Const stdASCII As String = "File must be standard ASCII text format"
    Friend rf_error_sequence() As String = {"0f", "1r", "xr", "xf", "rx", "fx", "rf", "fr"}
    ''' <summary>
    ''' Inserted into the About text by About_SS, right after the build text.
    ''' </summary>
    Friend Const strAbout_SS_2 As String = " R)" & vbCrLf
    Const strAbout_SS_3 As String = "  An environment for digital-logic & computer-system Education and Design" & vbCrLf &
       "  Copyright 2022    Gatewright Labs    Patent 6253365"
    ''' <summary>
    ''' Show_Form compares its argument with indices 0 to 5 of this array, and each index is tied to
    ''' one window. Reordering or inserting entries therefore changes which window a name opens.
    ''' </summary>
    Friend app_list() As String = {"Boolean Minimizer", "Logic Designer - Draw", "Logic Designer - Auto", "Logic Simulator", "Permutation Generator", "Random Generator"}
    Friend New_Version_Available As Boolean = False
    ''' <summary>
    ''' Base address that every web help, download and support page name is appended to. The names
    ''' are joined without a separator, so this value must end with a slash.
    ''' </summary>
    Dim http_ssl As String = "https://www.gatewright.example/"

#Region "Enhanced Printing Routines"
    Private print_text_all As String            ' String to be printed for print routine if PrinterSettings.PrintRange<>Selection
    Private print_text_selected As String       ' String to be printed for print routine if PrinterSettings.PrintRange=Selection
    Private print_font As Font
    ''' <summary>
    ''' Replaced by the caller's dialog in PrintPreview and PrintTxt, so PrintPage reads the print
    ''' range the user actually chose.
    ''' </summary>
    Private PrintDialog1 As New PrintDialog
    ''' <summary>
    ''' Declared WithEvents, so assigning the caller's document to this field moves the PrintPage
    ''' handler below onto that document.
    ''' </summary>
    Private WithEvents PrintDocument1 As New PrintDocument
    Dim SelectionLength_Min As Integer = 10     ' If selection.length >= SelectionLength_Min ... Set print_range=Selection...
    ''' <summary>
    ''' Number of the page being rendered. It is reset to 0 at the start of each print or preview
    ''' and advanced by PrintPage.
    ''' </summary>
    Private page_count As Integer
#End Region

    ''' <summary>
    ''' Handler for a RichTextBox LinkClicked event that passes the link text to the shell. Any
    ''' failure is shown in a message box instead of propagating.
    ''' </summary>
    Friend Sub Link_Clicked(sender As Object, e As LinkClickedEventArgs)
        On Error GoTo Err1
        Shell_Open(e.LinkText)
        Exit Sub
Err1:   MsgBox("Hyperlink Error: " & Err.Description)
    End Sub

    ''' <summary>
    ''' Acts only once the search text holds a CR-LF. It then highlights up to 100 case-insensitive
    ''' matches in rtb in bold Courier New at fontSizeMem on light green. It adds them to
    ''' search_count, shows the count and moves the caret to the first match.
    ''' </summary>
    Friend Sub textSearch(ByRef rtb As RichTextBox, ByRef txtSearch As TextBox, ByRef lblSearchCount As Label, ByVal form_loaded As Boolean, ByRef First_click As Boolean, fontSizeMem As Single, ByRef search_count As Integer)

        ' Calls made while the form is still loading are ignored.
        If form_loaded = False Then Exit Sub

        ' A call made while First_click is False only sets it True and returns. The clear path
        ' below sets it False again, so the call that follows a clear is also skipped.
        If First_click = False Then
            First_click = True
            Exit Sub
        End If

        ' Static, so it persists across calls. Setting txtSearch.Text inside the branch can cause
        ' a nested call, which skips the branch while Busy is True.
        Static Busy As Boolean = False
        Dim find_pos As Integer = 0
        Dim find_offset As Integer = 1
        Dim first_pos As Integer = 0
        Dim Search_string As String = txtSearch.Text               ' search string
        Dim rtb_cursor_pos As Integer = rtb.SelectionStart              ' Current cursor position

        If InStr(Search_string, vbLf) >= 1 And Busy = False Then       ' Enter: vbCrLf, or vbLf alone under Mono
            Busy = True
            Search_string = Replace_Multiple(Replace_Multiple(Search_string, vbCr, ""), vbLf, "")

            If Search_string <> "" Then             ' Replace TAB with SPACE
                ' Tabs become single spaces before matching.
                Search_string = Replace(Search_string, vbTab, " ")
            End If

            ' For an empty or whitespace-only search, the box is cleared and refilled with its own
            ' text. This drops all earlier highlight formatting while the caret position is
            ' restored. The box then shows the "Search" placeholder and the count 0.
            If Trim(Search_string) = "" Then        ' Nothing to do

                Dim save_Rtb_text As String = rtb.Text          ' to conserve and restore
                rtb.Clear()
                rtb.Text = save_Rtb_text
                rtb.SelectionStart = rtb_cursor_pos              ' restore cursor position
                txtSearch.Text = "Search"
                First_click = False
                rtb.Focus()
                search_count = 0
                lblSearchCount.Text = search_count
                Busy = False
                Exit Sub
            End If

            ' Writes the cleaned string back and puts the caret at its end, so typing continues
            ' after it.
            txtSearch.Text = Search_string
            txtSearch.SelectionStart = Len(Search_string)

            Dim search_text As String = rtb.Text       ' on vbCrLf, Loop thru rtb.Text Searching for moving search_string and highlighting in LightGreen color
            Dim search_text_len As Integer = Len(search_text)   ' length of text to search

            ' Match positions in search_text are used directly as offsets into rtb. This keeps
            ' them aligned only while each replaced symbol has the same length as "|". The
            ' replacements let a typed "|" find those symbols.
            If search_text <> "" Then               ' Replace LU, VE, and LL with "|" character
                search_text = Replace(search_text, SYN_Symbols.LU, "|")
                search_text = Replace(search_text, SYN_Symbols.VE, "|")
                search_text = Replace(search_text, SYN_Symbols.LL, "|")
            End If

            ' Stops after 100 matches or when the text runs out. Each scan restarts just past the
            ' previous match, so matches never overlap: "aa" in "aaaa" is found at 1 and then at
            ' 3, giving two highlights.
            For i As Integer = 1 To 100
                If find_offset > search_text_len Then Exit For
                ' CompareMethod.Text makes the match ignore case.
                find_pos = InStr(find_offset, search_text, Search_string, CompareMethod.Text)
                If find_pos < 1 Then Exit For

                If first_pos = 0 Then
                    first_pos = find_pos
                End If

                ' InStr positions are 1-based and SelectionStart is 0-based, hence the minus one.
                rtb.SelectionStart = find_pos - 1
                rtb.SelectionLength = Len(Search_string)
                rtb.SelectionFont = New Font("Courier New", fontSizeMem, FontStyle.Bold)
                rtb.SelectionBackColor = Color.LightGreen
                find_offset = find_pos + Len(Search_string)     ' one word beyond current search string
                search_count += 1
            Next

            lblSearchCount.Text = search_count

            If first_pos > 0 Then                   ' Position cursor at first found pos
                rtb.SelectionStart = first_pos - 1
                rtb.ScrollToCaret()
            End If

            ' Collapses the selection so the last match is not left selected after the caret
            ' moves.
            rtb.SelectionLength = 0
            rtb.Focus()
            Busy = False
        End If
    End Sub

    ''' <summary>
    ''' QPC1 is an earlier QueryPerformanceCounter reading. The tick difference is divided by
    ''' QPC_Freq and shown to two decimals, e.g. a difference of 25,000,000 with QPC_Freq 10,000,000
    ''' reads " Processing time = 2.50 seconds".
    ''' </summary>
    Friend Function ProcessingTime(QPC1 As Long) As String
        Dim QPC2 As Long
        QueryPerformanceCounter(QPC2)
        Dim dec_pts As Integer = 2
        Return " Processing time = " & FormatNumber((QPC2 - QPC1) / QPC_Freq, dec_pts) & " seconds"
    End Function

    ''' <summary>
    ''' Shows frmMBox modally after sizing its text box 48 pixels narrower and 110 pixels shorter
    ''' than the form. For OK, Yes and Cancel are hidden and OK is centred. OKCancel hides Yes and
    ''' shows Cancel again beside OK, as the form has it, since an earlier OK box hid it and a hidden
    ''' button is not moved when the form is resized.
    ''' </summary>
    Friend Sub MBox(prompt As String, Optional buttons As e_h.MBoxButton = e_h.MBoxButton.OK, Optional title As String = "",
                              Optional fwidth As Integer = 438, Optional fheight As Integer = 232)

        frmMBox.Text = title
        frmMBox.txtHelp.Text = prompt
        frmMBox.Width = fwidth
        frmMBox.Height = fheight
        frmMBox.txtHelp.Width = frmMBox.Width - 48
        frmMBox.txtHelp.Height = frmMBox.Height - 110

        Select Case buttons
            Case e_h.MBoxButton.OK
                frmMBox.ButtonYes.Visible = False
                frmMBox.ButtonCancel.Visible = False
                ' Integer-divided centring shifted 3 pixels left: with width 438 and a 75-pixel
                ' button, X = 219 - 37 - 3 = 179.
                Dim xy As New Point(frmMBox.Width \ 2 - frmMBox.ButtonOK.Width \ 2 - 3, frmMBox.ButtonOK.Location.Y)
                frmMBox.ButtonOK.Location = xy

            Case e_h.MBoxButton.OKCancel
                frmMBox.ButtonYes.Visible = False
                frmMBox.ButtonCancel.Location = New Point(frmMBox.ButtonOK.Left + 85, frmMBox.ButtonOK.Location.Y)
                frmMBox.ButtonCancel.Visible = True
        End Select

        frmMBox.ShowDialog()
    End Sub

    ''' <summary>
    ''' A failed ping reply falls through to Return False. Any exception raised by Ping jumps to the
    ''' same line.
    ''' </summary>
    Friend Function Ping_OK() As Boolean
        On Error GoTo NotOK
        If My.Computer.Network.Ping("www.gatewright.example") = True Then Return True
NotOK:  Return False                ' expecting Ping error
    End Function

    Friend Sub Show_PartData()
        SS_Open_Help("doc_Parts.html", PartData_PathName)
    End Sub

    Friend Sub Show_Computer_Help()
        SS_Open_Help("doc_Computer.html", Computer_Help_PathName)
    End Sub

    Friend Sub Show_Metastable_Help()
        SS_Open_Help("Help_Metastability.html", Metastable_Help_PathName)
    End Sub

    Friend Sub Open_Web_Home()
        Shell_Open(http_ssl)
    End Sub

    Friend Sub Open_Web_Download()
        Dim http_download As String = http_ssl & "download.html"
        Shell_Open(http_download)
    End Sub

    ''' <summary>
    ''' Maps an application code to its support page. An unrecognised code opens nothing.
    ''' </summary>
    Friend Sub Tech_support(app As String)
        If app = "BEQ" Then Shell_Open(http_ssl & "support BEQ.html") : Exit Sub
        If app = "LDD" Then Shell_Open(http_ssl & "support LDD.html") : Exit Sub
        If app = "PERM" Then Shell_Open(http_ssl & "support PERM.html") : Exit Sub
        If app = "RAND" Then Shell_Open(http_ssl & "support RAND.html") : Exit Sub
        If app = "SIM" Then Shell_Open(http_ssl & "support SIM.html") : Exit Sub
        If app = "SYN" Then Shell_Open(http_ssl & "support SYN.html")
    End Sub

    ''' <summary>
    ''' Opens the web copy only when the open_help_web setting is "1" and the ping succeeds;
    ''' otherwise it opens the local file. AndAlso skips the ping entirely when the setting is off.
    ''' Any failure to start either target is reported in a message box.
    ''' </summary>
    Friend Sub SS_Open_Help(file_name_web As String, file_path_local As String)
        On Error GoTo Err1
        If Str_Config(open_help_web) = "1" AndAlso Ping_OK() Then
            Shell_Open(http_ssl & file_name_web)
        Else
            Shell_Open(file_path_local)
        End If
        Exit Sub
Err1:   MsgBox("Open HelpFile error: " & Err.Description)
    End Sub

    Friend Sub Open_Options_Help()
        SS_Open_Help("doc_Options.html", Options_Help_PathName)
    End Sub

    Friend Sub Show_Overview()
        SS_Open_Help("doc_Overview.html", Overview_Help_PathName)
    End Sub

    Friend Sub Credits_SS()
        Shell_Open(Credits_Help_PathName)
    End Sub

    ''' <summary>
    ''' Uses a wider, shorter box than MBox's defaults so the long About lines fit.
    ''' </summary>
    Friend Sub About_SS()

        MBox(vbCrLf & _
             "  FendeTo - Version 5.5.5  (build 1-23-2022 " & strAbout_SS_2 & strAbout_SS_3,
             e_h.MBoxButton.OK, "About", 580, 200)
    End Sub

    ''' <summary>
    ''' Restores the matching window if it is minimised, shows it and focuses its main text box. A
    ''' name not found in app_list does nothing.
    ''' </summary>
    Friend Sub Show_Form(ByRef app As String)       ' Show defined form
        If app = app_list(0) Then
            If frmBoolWindow.WindowState = FormWindowState.Minimized Then frmBoolWindow.WindowState = FormWindowState.Normal
            frmBoolWindow.Show()
            frmBoolWindow.txtResult.Focus()
        ElseIf app = app_list(1) Then
            If frmLddWindow.WindowState = FormWindowState.Minimized Then frmLddWindow.WindowState = FormWindowState.Normal
            frmLddWindow.Show()
            frmLddWindow.txtEquation.Focus()
        ElseIf app = app_list(2) Then
            If frmSynWindow.WindowState = FormWindowState.Minimized Then frmSynWindow.WindowState = FormWindowState.Normal
            frmSynWindow.Show()
            frmSynWindow.txtResult.Focus()

        ElseIf app = app_list(3) Then
            If frmSimWindow.WindowState = FormWindowState.Minimized Then frmSimWindow.WindowState = FormWindowState.Normal
            frmSimWindow.Show()
            frmSimWindow.txtResult.Focus()
        ElseIf app = app_list(4) Then
            If frmPermWindow.WindowState = FormWindowState.Minimized Then frmPermWindow.WindowState = FormWindowState.Normal
            frmPermWindow.Show()
            frmPermWindow.txtResult.Focus()
        ElseIf app = app_list(5) Then
            If frmRandWindow.WindowState = FormWindowState.Minimized Then frmRandWindow.WindowState = FormWindowState.Normal
            frmRandWindow.Show()
            frmRandWindow.txtResult.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Str_Config slots doc_start to doc_start+9 hold ten recent names, newest first. The list is
    ''' shifted down, dropping the entry in the last slot, and the new name goes on top. Later
    ''' case-insensitive copies are then blanked and the gaps closed. Re-adding B to A,B,C gives
    ''' B,A,B,C, then B,A,blank,C, then B,A,C.
    ''' </summary>
    Friend Sub Add_Recent_Doc(file_name As String, doc_start As Integer)
        ' Runs bottom-up so each slot is copied onward before it is overwritten.
        For i As Integer = doc_start + 9 To doc_start + 1 Step -1
            Str_Config(i) = Str_Config(i - 1)
        Next i
        Str_Config(doc_start) = file_name           ' make latest doc to appear 1st     

        ' Keeps the first, newer occurrence of each name and blanks every later copy.
        For j As Integer = doc_start To doc_start + 9 - 1
            For k As Integer = j + 1 To doc_start + 9
                If LCase(Str_Config(j)) = LCase(Str_Config(k)) Then Str_Config(k) = "" ' erase duplicates
            Next k
        Next j

        Flush_Empty_Docs(doc_start)
    End Sub

    ''' <summary>
    ''' Each blank slot among the first nine pulls all later slots of the list up by one. The tenth
    ''' slot is then blanked.
    ''' </summary>
    Friend Sub Flush_Empty_Docs(doc_start As Integer)
        For j As Integer = doc_start + 9 - 1 To doc_start Step -1
            If Str_Config(j) = "" Then
                For k As Integer = j To doc_start + 9 - 1
                    Str_Config(k) = Str_Config(k + 1)
                Next k
                Str_Config(doc_start + 9) = ""
            End If
        Next j
    End Sub

    ''' <summary>
    ''' True only when the name is non-empty and Dir finds a matching file.
    ''' </summary>
    Friend Function File_Exists(ByRef file_name As String,
                    Optional message As Boolean = True) As Boolean

        If file_name <> "" And Dir(file_name) <> "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Tries a read-only open and closes the file again. Any open error jumps to File_locked and
    ''' returns True. Empty or missing names return False without an attempt.
    ''' </summary>
    Friend Function File_Is_Open(ByRef file_name As String) As Boolean      ' take advantage of OpenAccess.Read attempt
        If file_name <> "" And Dir(file_name) <> "" Then
            On Error GoTo File_locked
            Dim fn As Integer = FreeFile()
            FileOpen(fn, file_name, OpenMode.Input, OpenAccess.Read)
            FileClose(fn)
        End If

        Return False
File_locked:
        Return True
    End Function

    Friend Sub Print_File_Open_Error(ByRef file_name As String, Optional name_only As Boolean = False)
        MsgBox("File """ & file_name & """ cannot be opened because it is being used by another process")
    End Sub

    ''' <summary>
    ''' Stores lines from index 1 upward and never writes index 0. ia_line_number ends as the number
    ''' of lines read, capped at UBound(input_array), so a 600-line file read into an array with
    ''' UBound 500 yields 500. A missing file shows a message and leaves the count at 0.
    ''' </summary>
    Friend Sub ReadFile(filename As String, ByRef ia_line_number As Integer, ByRef input_array() As String)
        Dim dim_max As Integer = UBound(input_array)
        On Error GoTo Err1
        ia_line_number = 0              ' Start at 0
        If Dir(filename) = "" Then
            MsgBox("Error opening file for input, File """ & filename & """ not found")
            Exit Sub
        End If

        Dim fn As Integer = FreeFile()
        FileOpen(fn, filename, OpenMode.Input, OpenAccess.Read)

        Do While Not EOF(fn) And ia_line_number < dim_max       ' dim_max = UBound(input_array)
            ia_line_number += 1
            input_array(ia_line_number) = LineInput(fn)
        Loop
        FileClose(fn)
        Exit Sub
Err1:   MsgBox("ReadFile error: " & Err.Description)
    End Sub

    ''' <summary>
    ''' Plural suffix for counts: 0 and 2 give "s", and only 1 gives none.
    ''' </summary>
    Friend Function s_null(Number As Integer) As String
        'Return an s or nothing depending on Number value
        If Number = 1 Then
            s_null = ""
        Else
            s_null = "s"
        End If
    End Function

    ''' <summary>
    ''' Caption suffix; a file that does not exist gets none.
    ''' </summary>
    Friend Function Rd_only(file_name As String) As String
        If Not File.Exists(file_name) Then Return ""

        If (GetAttr(file_name) And vbReadOnly) = vbReadOnly Then
            Rd_only = " (Read-Only)"
        Else
            Rd_only = ""
        End If
    End Function

    ''' <summary>
    ''' Reads the file with the system default encoding and treats it as text when it holds no NUL
    ''' character. Any read error returns False.
    ''' </summary>
    Friend Function File_is_ASCII(file_name As String) As Boolean
        On Error GoTo Err1
        Dim content As String = ""
        content = My.Computer.FileSystem.ReadAllText(file_name, System.Text.Encoding.Default)
        Dim intr As Integer = InStr(content, vbNullChar)
        Dim ASCII As Boolean = intr = 0         ' intr = 0 means no NU characters present
        ' A NUL that is the very last character is also accepted.
        If intr = Len(content) Then ASCII = True    ' Null file is OK
        If ASCII Then Return True
        Return False   ' Errors
Err1:   Return False
    End Function

    ''' <summary>
    ''' Converts bare LF line ends to CR-LF only when the text holds no CR at all. Because txt is
    ''' ByRef, the caller's string changes too. Empty text leaves the clipboard untouched.
    ''' </summary>
    Friend Sub Set_Clipboard(ByRef txt As String)        ' Convert single vbLf to vbCrLf
        If txt <> "" Then
            If InStr(txt, vbLf) >= 1 AndAlso InStr(txt, vbCr) < 1 Then
                txt = Replace(txt, vbLf, vbCrLf)
            End If
            Clipboard.SetText(txt)
        End If
    End Sub

    ''' <summary>
    ''' Measures the full caption in bold Arial 9.75. If it would come within 105 pixels of the form
    ''' width, only the part after the last backslash is shown, e.g. on a 600-pixel form a caption
    ''' 495 pixels wide or more is shortened. With no existing file the caption is the app name
    ''' alone.
    ''' </summary>
    Friend Sub Update_Form_Caption(ByRef frm As Form, file_path As String, app As String)
        If File_Exists(file_path, False) Then
            Dim gr As Graphics = frm.CreateGraphics()       ' locates graphics area on the screen    
            Dim strsize As New SizeF
            Dim fntArial As New Font("Arial", 9.75, System.Drawing.FontStyle.Bold)
            strsize = gr.MeasureString(" " & app & " - " & file_path & Rd_only(file_path), fntArial)

            If strsize.Width >= (frm.Width - 105) Then
                frm.Text = " " & app & " - " & Mid(file_path, InStrRev(file_path, "\") + 1) & Rd_only(file_path)
            Else
                frm.Text = " " & app & " - " & file_path & Rd_only(file_path)
            End If
            gr.Dispose()
            fntArial.Dispose()
        Else            ' no file name
            frm.Text = " " & app
        End If
    End Sub

#Region "Modern Printing routines"

    ''' <summary>
    ''' On OK, the edited settings become the document's DefaultPageSettings. PrintPage reads paper
    ''' size, margins and orientation from them.
    ''' </summary>
    Friend Sub PageSetup(PageSetupDialog1 As PageSetupDialog, PrintDocument1 As PrintDocument)
        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        Try
            If (PageSetupDialog1.ShowDialog() = DialogResult.OK) Then
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
            End If
        Catch exp1 As Exception
            MessageBox.Show(exp1.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the font, text and the caller's dialog and document in module fields for PrintPage. A
    ''' selection of 10 or more characters preselects the Selection range, so only that text is
    ''' rendered. Shorter selections still permit Selection in the dialog but default to all pages.
    ''' </summary>
    Friend Sub PrintPreview(rtBox As RichTextBox,
                            PrintPreviewDialog1 As PrintPreviewDialog,
                            PrntDialog As PrintDialog, PrntDocument As PrintDocument)
        page_count = 0              ' initialize
        print_font = rtBox.Font
        PrintDocument1 = PrntDocument
        PrintDialog1 = PrntDialog

        PrintDialog1.AllowSelection = rtBox.SelectionLength > 0
        print_text_all = rtBox.Text
        If rtBox.SelectionLength >= SelectionLength_Min Then
            PrintDialog1.PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.Selection
            print_text_selected = rtBox.SelectedText
        Else
            PrintDialog1.PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.AllPages
        End If
        Dim print_controller As PrintController = PrintDocument1.PrintController    ' the preview may leave its own controller on the document
        PrintPreviewDialog1.ShowDialog()
        PrintDocument1.PrintController = print_controller
    End Sub

    ''' <summary>
    ''' Same setup as PrintPreview, but it also allows page ranges and prints only if the dialog
    ''' returns OK. With a selection under 10 characters, the range is left as the dialog already
    ''' had it.
    ''' </summary>
    Friend Sub PrintTxt(rtBox As RichTextBox, PrntDialog As PrintDialog, PrntDocument As PrintDocument)
        page_count = 0              ' initialize
        print_font = rtBox.Font
        PrintDocument1 = PrntDocument
        PrintDialog1 = PrntDialog

        PrintDialog1.AllowSelection = rtBox.SelectionLength > 0
        PrintDialog1.AllowSomePages = True
        print_text_all = rtBox.Text
        print_text_selected = rtBox.SelectedText
        If rtBox.SelectionLength >= SelectionLength_Min Then
            PrintDialog1.PrinterSettings.PrintRange = System.Drawing.Printing.PrintRange.Selection
        End If

        Dim print_controller As PrintController = PrintDocument1.PrintController    ' the dialog may leave its own controller on the document
        If PrintDialog1.ShowDialog() = DialogResult.OK Then     ' Show Print dialog
            PrintDocument1.Print()                  ' calls PrintPage routine
        End If
        PrintDocument1.PrintController = print_controller
    End Sub

    ''' <summary>
    ''' Runs once per page. The static charFrom is the offset into the chosen text, carried across
    ''' pages and reset only after the last page. The drawing area is the paper minus the margins.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
    Handles PrintDocument1.PrintPage
        Static charFrom As Integer
        Dim pgSettings As System.Drawing.Printing.PageSettings = PrintDocument1.DefaultPageSettings

        Dim pHeight As Integer = pgSettings.PaperSize.Height - pgSettings.Margins.Top - pgSettings.Margins.Bottom
        Dim pWidth As Integer = pgSettings.PaperSize.Width - pgSettings.Margins.Left - pgSettings.Margins.Right
        Dim pLeft As Integer = pgSettings.Margins.Left
        Dim pTop As Integer = pgSettings.Margins.Top
        pgSettings = Nothing            ' release memory

        ' Paper size is given in portrait, so width and height are swapped for landscape: Letter
        ' 850x1100 with 100 margins gives 650x900, which becomes 900x650.
        If PrintDocument1.DefaultPageSettings.Landscape = True Then     ' correct pHeight and pWidth for Landscape
            Dim tmp As Integer = pHeight
            pHeight = pWidth
            pWidth = tmp
        End If

        Dim linesPerPage As Integer = pHeight / print_font.Height
        Dim rectF As New RectangleF(pLeft, pTop, pWidth, pHeight)
        ' LineLimit lays out only whole lines, so charsFit counts just the text fully shown and no
        ' line is cut at the bottom.
        Dim formatFlag As New StringFormat(StringFormatFlags.LineLimit)

        Dim currentText As String
        Dim PrintRange_Selection As Boolean = PrintDialog1.PrinterSettings.PrintRange = PrintRange.Selection
        If PrintRange_Selection = True Then             ' if possible print only selected text
            currentText = print_text_selected
        Else
            currentText = print_text_all
        End If

        Dim charsFit As Integer
        Dim linesFill As Integer

        ' page_count now holds the number of the page being rendered.
        page_count += 1
        If PrintDialog1.PrinterSettings.PrintRange = PrintRange.SomePages Then
            ' Pages before FromPage are measured but not drawn, which advances charFrom. With
            ' FromPage 3, pages 1 and 2 are consumed and the text of page 3 lands on the first
            ' sheet.
            Do While page_count < PrintDialog1.PrinterSettings.FromPage        ' consume text so page counter is correct
                e.Graphics.MeasureString(Mid(currentText, charFrom + 1), print_font,
                          New SizeF(pWidth, pHeight), formatFlag, charsFit, linesFill)
                charFrom += charsFit
                page_count += 1
            Loop
        End If

        e.Graphics.MeasureString(Mid(currentText, charFrom + 1), print_font,
                          New SizeF(pWidth, pHeight), formatFlag, charsFit, linesFill)
        e.Graphics.DrawString(Mid(currentText, charFrom + 1), print_font, Brushes.Black, rectF, formatFlag)

        charFrom += charsFit            ' move past printed text

        ' A page range stops once ToPage is reached or all text is consumed; other ranges stop when all
        ' text is consumed. Resetting charFrom lets the next job start from the beginning.
        If (PrintDialog1.PrinterSettings.PrintRange = PrintRange.SomePages And page_count < PrintDialog1.PrinterSettings.ToPage And charFrom < currentText.Length) Or
        (PrintDialog1.PrinterSettings.PrintRange <> PrintRange.SomePages And charFrom < currentText.Length) Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
            charFrom = 0
        End If
    End Sub

#End Region


End Module
