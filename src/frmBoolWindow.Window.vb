Imports System.IO

Partial Friend Class frmBoolWindow
	Inherits System.Windows.Forms.Form
	
	Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtSearch As System.Windows.Forms.TextBox

	''' <summary>
	''' The guard reads the current font's point size, not fontSizeMem, so at 2.0 points one more
	''' click still runs and leaves 1.25 points; after that no further decrease happens.
	''' </summary>
	Private Sub mnuZoomDecrease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomDecrease.Click
		'decrease font by 0.75 points, don't if we're already at size 2
		If txtEquation.Font.SizeInPoints >= 2 Then
			fontSizeMem -= 0.75
			' Each click creates one Font and hands it to both boxes, so the equation and result
			' text always share a size.
			Dim NewFont As New System.Drawing.Font("Courier New", fontSizeMem, System.Drawing.FontStyle.Regular)

			txtEquation.Font = NewFont
			txtResult.Font = NewFont
		End If

	End Sub

	''' <summary>
	''' There is no upper limit here; each click adds 0.75, so 9 points becomes 9.75 and then 10.5.
	''' </summary>
	Private Sub mnuZoomIncrease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomIncrease.Click
		'increase font by 0.75 points
		fontSizeMem += 0.75

		Dim NewFont As New System.Drawing.Font("Courier New", fontSizeMem, System.Drawing.FontStyle.Regular)

		txtEquation.Font = NewFont
		txtResult.Font = NewFont
	End Sub

	''' <summary>
	''' The zoom is set to 2 and then to 1, so the final assignment is always a change from the
	''' current value, and both boxes end at zoom 1 whatever zoom they had before.
	''' </summary>
	Private Sub mnuZoomNormal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuZoomNormal.Click

		'Reset zoom and set fonts to Courier New at the session size
		txtEquation.ZoomFactor = 2
		txtEquation.ZoomFactor = 1
		txtResult.ZoomFactor = 2
		txtResult.ZoomFactor = 1
        ' Halving means a session value of 20 gives 10-point text. Load calls this handler, so
        ' this halved size is where Increase and Decrease start.
        fontSizeMem = Font_Size_SessionFixed / 2       'to bring it down to old value

		Dim NewFont As New System.Drawing.Font("Courier New", fontSizeMem, System.Drawing.FontStyle.Regular)

		txtEquation.Font = NewFont
		txtResult.Font = NewFont
    End Sub


    ''' <summary>
    ''' Str_Config entries are assigned directly to Integer and Boolean properties, so each stored
    ''' value must convert implicitly or Load fails.
    ''' </summary>
    Private Sub frmBoolWindow_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'restore Boolean window box settings here

        'set: form location on screen
        Me.Left = Str_Config(151)
        Me.Top = Str_Config(152)
        Me.Width = Str_Config(153)
        Me.Height = Str_Config(154)

        Me.TopMost = True
        ' These baselines are read only after the saved bounds are applied, because the split-bar
        ' layout and Resize measure from them.
        initial_window_Height = Me.Height
        initial_txtEquation_Top = txtEquation.Top
        txtEquation.AllowDrop = True
        mnuZoomNormal_Click(Me, Nothing) 'setup zoom and font factors
        txtResult.Text = ""
        txtResultText_is_not_Empty = False

        'set to prior settings
        cbMinimize.Checked = Str_Config(2)
        cbInvert.Checked = Str_Config(3)
        cbAlign.Checked = Str_Config(82)
        cbTruthTablePLA.Checked = Str_Config(81)
        cbTruthTable.Checked = Str_Config(4)
        cbSortNames.Checked = Str_Config(5)
        cbInComments.Checked = Str_Config(6)

        'check valid file, open, load entire file to EDITBOX
        ' CASE spec file open in another program
        If File_Exists(Str_Config(7), True) Then                                           'file is in the config file string
            If File_Is_Open(Str_Config(7)) Then                                         'file is open in another program
                Print_File_Open_Error(Str_Config(7), False)                                                 'print error: file open
                Str_Config(7) = ""
                Rqmts_Spec_File_Name = ""
            Else
                txtEquation.LoadFile(Str_Config(7), RichTextBoxStreamType.PlainText)
                Rqmts_Spec_File_Name = Str_Config(7)
                Update_Form_Caption(Me, Rqmts_Spec_File_Name, "BEQ")
            End If
        End If
        'in case of case above or string is blank because of not ever been set, set it now
        'CASE no file available use this default text in the EDITBOX
        If Not File_Exists(Str_Config(7), True) Or File_Is_Open(Str_Config(7)) Then
            'create default example
            txtEquation.Text = vbCrLf & "' design comments" & vbCrLf & vbCrLf & " F = A or B;" & vbCrLf & vbCrLf & " A B  F" & vbCrLf & " 0 x  0" & vbCrLf & " x 0  0" & vbCrLf & " 1 1  1;"
            Rqmts_Spec_File_Name = ""
            Me.Text = " BEQ"
        End If
        ' lblMoveFence_DragDrop_2 does nothing unless Move_Split_bar is True, so the flag is
        ' raised around this call. Str_Config(8) holds the lblSplit.Top saved by the last drag.
        Move_Split_bar = True
        lblMoveFence_DragDrop_2(Str_Config(8))
        Move_Split_bar = False

        'get the spec text and make the global the same
        Spec_Text_after_Load_or_Save = txtEquation.Text

        cbSynTable.Checked = Str_Config(9)
        txtOutFormat.Text = Str_Config(10)

        cbInputEqn.Checked = Str_Config(11)

        'ensure that we DONT let the default blank new file be saved
        SaveToolStripButton.Enabled = False
        mnuSave.Enabled = False
        mnuSaveOutput.Enabled = False
        mnuPrintOutput.Enabled = False


        Dim Temp_Dir As String
        ' Dialogs start in Examples\Boolean when that folder exists and no spec is loaded, and in
        ' the loaded spec's folder when one is. Without the Examples folder they start in
        ' App_root, even if a spec is loaded.
        If Dir(App_root & "\Examples\Boolean", FileAttribute.Directory) <> "" Then
            If Rqmts_Spec_File_Name = "" Then
                Temp_Dir = App_root & "\Examples\Boolean"
            Else
                Temp_Dir = Path.GetDirectoryName(Rqmts_Spec_File_Name)
            End If
        Else
            Temp_Dir = App_root
        End If
        CommonDialog1Open.InitialDirectory = Temp_Dir
        CommonDialog1Save.InitialDirectory = Temp_Dir

        StatusBar_Insert.Text = " Insert " 'changes have not been made to document yet
        mnuAboutSS.Text += "  v5.5.5"
        Dim Margins As New System.Drawing.Printing.Margins(50, 50, 50, 50)
        PrintDocument1.DefaultPageSettings.Margins = Margins 'define margins
        ComboBox1.Items.AddRange(New String() {"Logic Designer - Draw", "Logic Designer - Auto", "Logic Simulator", "Permutation Generator", "Random Generator"})

        lblNewVersion.Visible = New_Version_Available
        'ensures that when a link in the input editbox is clicked, the link is followed
        AddHandler txtEquation.LinkClicked, AddressOf Link_Clicked
        Timer1.Enabled = True
        ' Set last: Resize exits until this is True, which skips the resizes caused by assigning
        ' Width and Height at the top of Load.
        form_loaded = True
    End Sub




    ''' <summary>
    ''' Only the first dropped path is used, and a dropped folder is ignored without a message.
    ''' Non-file data sets Effect to Move.
    ''' </summary>
    Private Sub txtEquation_DragDrop(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.DragEventArgs) Handles txtEquation.DragDrop
        Dim FileNames() As String ' Array for all the paths to the selected files.

        If ((eventArgs.Data.GetDataPresent(DataFormats.FileDrop))) Then


            'Initialize the array to the number of selected files.
            FileNames = eventArgs.Data.GetData(DataFormats.FileDrop)

            If System.IO.Directory.Exists(FileNames(0)) = False Then                       '== if its not a directory (like the start folder) then..........
                'load the first file dropped
                If (File_is_ASCII(FileNames(0))) Then
                    eventArgs.Effect = DragDropEffects.None
                    load_file(FileNames(0))
                Else
                    eventArgs.Effect = DragDropEffects.None
                    MsgBox("File must be standard ASCII text format")
                End If
                ' Brings this window back to the front after a drop from another program, finding
                ' it by the form caption.
                AppActivate(Me.Text)
                txtEquation.Focus()
            End If

        Else
            eventArgs.Effect = DragDropEffects.Move
        End If

    End Sub


    Private Sub lblSplit_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblSplit.MouseMove
        lblSplit.Cursor = System.Windows.Forms.Cursors.SizeNS
    End Sub

    ''' <summary>
    ''' The drag carries the label itself, and lblMoveFence_DragOver accepts only Label data, so
    ''' only this bar can be dropped on the fence.
    ''' </summary>
    Private Sub lblSplit_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblSplit.MouseDown
        Move_Split_bar = True
        'when mouse is pressed start drag and drop
        lblSplit.DoDragDrop(lblSplit, DragDropEffects.Copy)

    End Sub




    'for specified drop targets.
    Private Sub lblMoveFence_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblMoveFence.DragOver
        If e.Data.GetDataPresent(GetType(Label)) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    'in the target form, its control_DragDrop code
    Private Sub lblMoveFence_DragDrop(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.DragEventArgs) Handles lblMoveFence.DragDrop
        ' The drop Y is in screen coordinates; removing the form's Top and the menu height gives a
        ' client-area Y. For example, Y 500, Top 100 and a 24-pixel menu give 376.
        lblMoveFence_DragDrop_2(eventArgs.Y - Me.Top - MainMenu1.Height)
    End Sub

    ''' <summary>
    ''' For split top T: T=300, initial_txtEquation_Top 60 and window Height 600 give
    ''' txtEquation.Height 218, txtResult.Top 324 and txtResult.Height 600-42-300-50=208.
    ''' </summary>
    Private Sub lblMoveFence_DragDrop_2(ByVal Y_Mouse As Integer)

        If Move_Split_bar = True Then
            Dim lblCommentMove_Top = Y_Mouse
            lblSplit.Top = lblCommentMove_Top
            txtEquation.Height = lblCommentMove_Top - 24 - initial_txtEquation_Top + 2 'move bottom of text window up too
            lblOutput.Top = lblCommentMove_Top + 2
            lbl_3gates.Top = lblCommentMove_Top + 2
            txtSearch.Top = lblCommentMove_Top - 8
            lblSearchCount.Top = lblCommentMove_Top - 8
            txtResult.Top = lblCommentMove_Top + 24
            txtResult.Height = Me.Height - 42 - lblCommentMove_Top - 50       '42 - height of caption = approx
            ' These become the new baselines, so Resize grows the result box from the layout set
            ' by this move rather than from the startup size.
            initial_txtResult_Height = txtResult.Height
            initial_window_Height = Me.Height
            Str_Config(8) = lblSplit.Top
            Move_Split_bar = False
            txtEquation.Refresh()
            txtResult.Refresh()
        End If

    End Sub
    ''' <summary>
    ''' The change in window height is added to the result box height. With a baseline of 208,
    ''' shrinking the window by 250 gives -42, so the height is left unchanged.
    ''' </summary>
    Private Sub frmBoolWindow_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        Dim diff As Integer

        'don't execute on startup
        If form_loaded = False Then Exit Sub

        Update_Form_Caption(Me, Rqmts_Spec_File_Name, "BEQ")

        diff = Me.Height - initial_window_Height
        If initial_txtResult_Height + diff >= 0 Then txtResult.Height = initial_txtResult_Height + diff    'extend with the window size

        Me.txtResult.Refresh()


    End Sub
    Private Sub frmBoolWindow_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim cancel_closing_setting As Boolean

        ' Save window position if not max or min
        If Not Me.WindowState = FormWindowState.Minimized And Not Me.WindowState = FormWindowState.Maximized Then
            'set: form location on screen
            Str_Config(151) = Me.Left
            Str_Config(152) = Me.Top
            Str_Config(153) = Me.Width
            Str_Config(154) = Me.Height
        End If

        'if changes need saving then do that here
        cancel_closing_setting = False

        ' Save_Changes_Query returns True to cancel the close, and the config is saved only when
        ' the close goes ahead. When cmdDoIt is disabled, the close is always cancelled and
        ' Fall_thru_and_Terminate is set instead.
        If cmdDoIt.Enabled = True Then          'can only save of you DID the analysis ie pressed CREATE button
            cancel_closing_setting = Save_Changes_Query()
            If cancel_closing_setting = False Then Save_Config()
            If cancel_closing_setting = False Then RemoveHandler txtEquation.LinkClicked, AddressOf Link_Clicked
        Else
            cancel_closing_setting = True
            spec.Fall_thru_and_Terminate = True
        End If

        eventArgs.Cancel = cancel_closing_setting

    End Sub

    ''' <summary>
    ''' The menu item and the toolbar button share this handler, and both act only on txtEquation,
    ''' never on txtResult.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuUndo.Click, UnDoToolStripButton.Click
        txtEquation.Undo()
    End Sub

    Private Sub mnuRedo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRedo.Click, ReDoToolStripButton.Click
        txtEquation.Redo()
    End Sub

    
End Class
