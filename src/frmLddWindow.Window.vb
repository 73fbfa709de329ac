Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.IO


Partial Friend Class frmLddWindow
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents txtSearch As System.Windows.Forms.TextBox
#End Region

    'font size for text box when zooming in and out
    Private Sub mnuZoomDecrease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomDecrease.Click
        '-----------------------------
        'zoom the display Courier font smaller
        'size
        '-----------------------------
        Dim newFont As System.Drawing.Font

        ' Shrinking stops once the font actually shown is under 2 points; from 2.25 pt one click
        ' gives 1.5 pt, and every later click exits here.
        If txtEquation.Font.SizeInPoints < 2 Then Exit Sub

        ' fontSizeMem is the size that all three zoom handlers share, and each step is 0.75 pt, so
        ' 9 pt becomes 8.25 pt.
        fontSizeMem = fontSizeMem - 0.75F
        ' A new Font object is built each time because the size of an existing Font cannot be
        ' changed.
        newFont = New System.Drawing.Font("Courier New", fontSizeMem, Drawing.FontStyle.Regular)
        txtEquation.Font = newFont

    End Sub

    'font size for text box when zooming in and out
    Private Sub mnuZoomIncrease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomIncrease.Click
        '-----------------------------
        'zoom the display Courier font larger
        'size
        '-----------------------------
        Dim newFont As System.Drawing.Font

        ' Growing has no upper limit; four clicks starting from 9 pt give 12 pt.
        fontSizeMem = fontSizeMem + 0.75F
        newFont = New System.Drawing.Font("Courier New", fontSizeMem, Drawing.FontStyle.Regular)
        txtEquation.Font = newFont

    End Sub

    'normal font zoom
    Private Sub mnuZoomNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomNormal.Click
        '------------------------------------
        'This sub resets the zoom to its
        'default normal size
        '------------------------------------
        Dim newFont As System.Drawing.Font

        'weird behavior in VB.net
        '1st change doesn't get applied
        '2nd change does
        'so make 1st change to something other than 1 to force update pf zoom when 1 setup
        txtEquation.ZoomFactor = 2.0F
        ' ZoomFactor scales the text on top of the font size, so Normal resets both the factor and
        ' the font.
        txtEquation.ZoomFactor = 1.0F

        'normal font size for LDD
        fontSizeMem = Font_Size_SessionFixed / 2.0F

        'set font member back to Courier New so cursor does not get confused
        newFont = New System.Drawing.Font("Courier New", fontSizeMem, Drawing.FontStyle.Regular)
        ' The normal size is half of Font_Size_SessionFixed, so 20 gives 10 pt; this also resets
        ' fontSizeMem, and the next Increase or Decrease steps from this value.
        txtEquation.Font = newFont

    End Sub

    ''' <summary>
    ''' Shows the in-memory design text, not the file on disk, in the non-modal read-only viewer, so
    ''' edits that are not saved yet are visible there too.
    ''' </summary>
    Private Sub mnuViewDesignFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewDesignFile.Click
        '---------------------------------
        'this sub invokes frmLddViewSpec with
        'contents of the design file to read-only
        'box which allows the user to scroll thru the file
        '---------------------------------

        'if user minimized the form, un-minimize it
        If frmLddViewSpec.WindowState = FormWindowState.Minimized Then
            ' A minimized viewer would stay hidden after Show, so it is restored first.
            frmLddViewSpec.WindowState = FormWindowState.Normal
        End If

        ' The file name appears in the caption only when the design is backed by an existing file;
        ' a new, unnamed design gets the plain title.
        If File_Exists(Rqmts_Spec_File_Name, False) Then
            'caption user specified design file to be shown in read-only text box
            frmLddViewSpec.Text = " View Design File - " & Path.GetFileName(Rqmts_Spec_File_Name)
        Else
            frmLddViewSpec.Text = " View Design File"
        End If

        ' The text is copied into the viewer each time the menu is used, so choosing it again
        ' shows the latest edits.
        frmLddViewSpec.txtView.Text = spec.in_str
        ' Show does not block, and focus is then returned to this window so editing can go on.
        frmLddViewSpec.Show()

        'return focus to form
        Me.Focus()

    End Sub

    ''' <summary>
    ''' Clears the text-mode history; an empty string marks a slot with no saved state, and Undo
    ''' treats it as the end of the history.
    ''' </summary>
    Private Sub Initialize_UndoRedo()
        '-----------------------------------------------
        'DoPtr points to latest entry in the undoredostack
        '-----------------------------------------------
        Dim i As Integer

        'init pointer
        DoPtr = 0

        'blank out previous stack contents
        For i = 0 To UBound(UndoRedoStack)
            ' Every slot, including slot 0, is emptied, so Undo does nothing until new snapshots
            ' are stored.
            UndoRedoStack(i) = ""
        Next

    End Sub
    ''' <summary>
    ''' Clears the block-mode history, whose entries are whole block records instead of text; Undo
    ''' in block mode stops at an entry whose Primitive is 1.
    ''' </summary>
    Private Sub Initialize_UndoRedoMacro()
        '-----------------------------------------------
        'DoPtr points to latest entry in the undoredostack
        '-----------------------------------------------
        Dim i As Integer

        'init pointer
        DoPtrMacro = 0

        'blank out previous stack contents
        For i = 0 To UBound(UndoRedoStackMacro)
            ' Each record is reset in place; what Initialize leaves in Primitive decides where
            ' Undo stops in block mode.
            UndoRedoStackMacro(i).Initialize()
        Next

    End Sub
    ''' <summary>
    ''' The order matters: arrays are sized before spec is initialized, history and block are
    ''' cleared before the first drawing, and a remembered design is loaded only after that.
    ''' </summary>
    Private Sub frmLddWindow_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim startPath As String
        '-----------------------------------------
        'initialize LDD operations and
        'draw a 1st part
        '-----------------------------------------

        'load previous screen location if config data is ok
        Me.Left = Str_Config(171)
        ' Slots 171 to 174 hold Left, Top, Width and Height as written by FormClosing; with Option
        ' Strict Off they convert to integers implicitly.
        Me.Top = Str_Config(172)
        Me.Width = Str_Config(173)
        Me.Height = Str_Config(174)

        ' Keeps this window above other windows.
        TopMost = True

        'resize arrays for LDD
        spec.ReDim_Arrays(e_h.apptool.LDD)


        'initialize lexical fields
        spec.Initialize(e_h.apptool.LDD)

        'initialize undo/redo buffers
        Call Initialize_UndoRedo()

        'reset block data strucuture
        block.Initialize()

        'Draw an initial NAND gate here
        Ldd_Main.LDD_1(spec)

        'init text box to accept drag and drop
        txtEquation.AllowDrop = True
        ' The text box must be editable and accept drops before a design is loaded into it.
        txtEquation.ReadOnly = False

        'reset to normal font size
        mnuZoomNormal_Click(Me, Nothing)

        'load prior spec if it exists when form opened
        'NOTE: Rqmts_Spec_File_Name previously set back to "" in Config Data
        '      The prior design file is kept in Str_Config(93)
        If File_Exists(Str_Config(93), True) Then
            ' If the remembered design file exists but is held open elsewhere, the user is told,
            ' and both stored names are cleared so later open and save dialogs do not point at it.
            If File_Is_Open(Str_Config(93)) Then
                Print_File_Open_Error(Str_Config(93), False)
                'reset config data so dialogs work properly
                Str_Config(93) = ""
                Rqmts_Spec_File_Name = ""
            Else
                ' A free remembered file is loaded; load_file is also the path used for files
                ' dropped on the text box.
                Call load_file(Str_Config(93))
            End If
        End If

        'if user exited prematurely the spec will be empty  - so create a reasonable spec
        If Not File_Exists(Str_Config(93), True) Or File_Is_Open(Str_Config(93)) Then

            'change to standard example reqt spec for 2-input AND SImulation
            spec.in_str = "' 2-input AND Simulation" & vbCrLf & vbCrLf & _
                          "OPTIONS waveform_1" & vbCrLf & _
                          "PARTs   and  conn_output" & vbCrLf & _
                          "NETLIST   1,2    3" & vbCrLf & _
                          "IN_OUT_SIGNALS" & vbCrLf & _
                          " A  0101;  'input #1" & vbCrLf & _
                          " B  0011;  'input #2" & vbCrLf & _
                          " Compare  0001;  'comparison word" & vbCrLf & _
                          "END_OF_SPEC"

            'make spec a "New" file
            Rqmts_Spec_File_Name = ""
            ' The fallback runs when the remembered path is missing or locked, and the locked case
            ' lands here too because Str_Config(93) was just cleared; the empty file name makes
            ' the example an unnamed new design.
            Me.Text = " LDD"

            'scan it to update the DB
            Call Scan_spec_Section_Data()

            'draw circuit symbol
            Call Draw_Circuit(False, True)
        End If

        'file is current
        Spec_Text_after_Load_or_Save = spec.in_str

        'establish sample example directories as the starting points
        If Dir(App_root & "\Examples\LDD-SIM", FileAttribute.Directory) <> "" Then

            ' A new design starts in the bundled examples folder, and a loaded one starts in its
            ' own folder; if the examples folder is absent, App_root is used even when a file was
            ' loaded.
            If Rqmts_Spec_File_Name = "" Then
                startPath = App_root & "\Examples\LDD-SIM"
            Else
                startPath = Path.GetDirectoryName(Rqmts_Spec_File_Name)
            End If
        Else
            ' No examples folder, so both dialogs start at the application root.
            startPath = App_root
        End If

        'use directory of most recently saved design file 
        CommonDialog1Open.InitialDirectory = startPath
        ' Open and Save start in the same folder.
        CommonDialog1Save.InitialDirectory = startPath

        'change About caption to show version number
        mnuAboutSS.Text = mnuAboutSS.Text & "  v5.5.5"

        'change margins
        PrintDocument1.DefaultPageSettings.Margins = New Margins(50, 50, 50, 50)

        'load names into combo boxes
        Dim strCombo() As String = {"Boolean Minimizer", "Logic Designer - Auto", "Logic Simulator", "Permutation Generator", "Random Generator"}
        ' Items are appended without clearing, so the list is filled once for each load of this
        ' form instance.
        ComboBox1.Items.AddRange(strCombo)

        'load parts list in LDD
        PartsListBox.Items.AddRange(partsLB_list)

        'set visual indicator that a new version is available
        lblNewVersion.Visible = New_Version_Available

        'start timer to catch window resize mouseup event for unlimited resize
        Timer1.Enabled = True

        ' Set last so that Resize, which can fire while Left, Top, Width and Height are assigned
        ' above, ignores those events until loading is complete.
        form_loaded = True


    End Sub


    ''' <summary>
    ''' Only the first dropped item is used; a folder is ignored, a text file is loaded, and any
    ''' other file is refused with a message.
    ''' </summary>
    Private Sub txtEquation_DragDrop(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtEquation.DragDrop
        '--------------------------------------------------------------
        'extend the form_Dragdrop event to handle design file drops into this form's text box
        '--------------------------------------------------------------
        Dim filename As String

        'ensure we have our file path
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            'get the 1st file name 
            filename = CType(e.Data.GetData(DataFormats.FileDrop), String())(0)

            'ensure its not a directory
            If Not Directory.Exists(filename) Then

                'open if ascii
                If File_is_ASCII(filename) Then

                    'suppress Effect resetting back to None after this sub
                    e.Effect = DragDropEffects.None

                    'bring focus back to correct tab
                    Call lblSchematic_Click(Me, Nothing)

                    'open file
                    load_file(filename)

                Else
                    'suppress Effect resetting back to None after this sub
                    e.Effect = DragDropEffects.None

                    ' The effect is set to None on both paths, so the dropped path is not also
                    ' inserted into the text box as text.
                    MsgBox("File must be standard ASCII text format")

                End If

                'return focus back to main form window so menu works
                AppActivate(Me.Text)

            End If

        Else
            ' Data that is not a file list gets the Move effect and nothing is loaded.
            e.Effect = DragDropEffects.Move

        End If
    End Sub

    ''' <summary>
    ''' The caption is rebuilt on every resize after loading, from the current design file name.
    ''' </summary>
    Private Sub frmLddWindow_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize

        'only at end of full form load
        '       to ensure no   windows messila re-entrance
        If Not form_loaded Then Exit Sub

        'display file name being used (passed to sub)
        Update_Form_Caption(Me, Rqmts_Spec_File_Name, "LDD")
    End Sub

    ''' <summary>
    ''' Position is saved first, then the user may cancel the close; when the close goes ahead, the
    ''' companion windows are closed and the configuration is written.
    ''' </summary>
    Private Sub frmLddWindow_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'save current screen location and size unless its minmized
        If Me.WindowState <> FormWindowState.Minimized And Me.WindowState <> FormWindowState.Maximized Then
            'save screen location in config data in case user closes app and re-opens
            Str_Config(171) = Me.Left
            ' Only normal-state geometry is stored, so a window closed while minimized or
            ' maximized keeps the last normal values for the next session.
            Str_Config(172) = Me.Top
            Str_Config(173) = Me.Width
            Str_Config(174) = Me.Height
        End If

        ' Defaults to allowing the close.
        Dim Cancel_Status As Boolean = False

        'true if closing may be canceled due to user request
        Cancel_Status = Save_Changes_Query()
        ' Save_Changes_Query returns True when the close should be cancelled; only if it returns
        ' False are the viewer and simulator windows closed and Save_Config called, which is what
        ' makes the geometry above persist.
        If Not Cancel_Status Then

            'close view window if still open
            frmLddViewSpec.Close()

            'and close simulator parent form to stop timer ticking
            frmLDDSimWindow.Close()

            'update and save config data
            Call Save_Config()
        End If
        ' Passing the result back through Cancel keeps the form open when the user cancels.
        eventArgs.Cancel = Cancel_Status

    End Sub

    ''' <summary>
    ''' A higher pointer value means an older state; Undo moves the pointer up one slot and Redo
    ''' moves it down, and text mode and block mode each keep their own stack and pointer.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click, _
                                                                                                   UnDoToolStripButton.Click
        '-----------------------------------------------------------
        'This routine performs Undo or Repeats actions depending on the DoPtr's position in the 
        '"UndoRedoStack."
        '
        'If pointer DoPtr is less than UBound of the UndoRedoStack AND
        '   if seq number in that StackPtr > seq number at StackPtr
        'then the do_nn pointer can be incremented and the next command inthe stack
        '   will occur and DoPtr is NOT decremented.
        '-----------------------------------------------------------

        'DoPtr = 0 before any "undo or redo" has occured
        '       but this pointer increments as "undo"s occur
        '       and decrements when "redo" occur
        'i.e. there are more undo opportunities in the stack as this ptr is lower
        '     or there are more redo opportunities as this DoPtr increases.
        'So Undo = increments the DoPtr
        '   Redo = decrements DoPtr

        If LDD_Mode = 0 Then

            'if DoPtr is less than number of saved commands in stack then Undo should work
            If DoPtr < UBound(UndoRedoStack) Then

                'if next stack command in the stack is the same as what we just did
                'skip this entry and continue to next one
                If UndoRedoStack(DoPtr + 1) <> "" Then
                    ' From DoPtr 0, Undo moves to slot 1 and restores it; a second Undo reaches
                    ' slot 2 only if that slot holds text, and it can never go past the last slot
                    ' of the array.
                    DoPtr += 1

                    'undo last LDD operation
                    spec.in_str = UndoRedoStack(DoPtr)

                    'show change in stack
                    Call Scan_spec_Section_Data()

                    'show change in equation being edited and draw a circuit
                    Call Draw_Circuit(True, True)   'true = refresh equation section

                    'reset focus
                    txtEquation.Focus()
                End If
            End If

        Else
            'if DoPtr is less than number of saved commands in stack then Undo should work
            If DoPtrMacro < UBound(UndoRedoStackMacro) Then

                'undo last LDD operation
                If UndoRedoStackMacro(DoPtrMacro + 1).Primitive <> 1 Then
                    ' In block mode an entry whose Primitive is 1 marks the end of the saved
                    ' history, so Undo stops there.
                    DoPtrMacro += 1
                    ' The whole current block is replaced by the stored record, and then it is
                    ' redrawn from its Macro_number.
                    block = UndoRedoStackMacro(DoPtrMacro)

                    'show change in equation being edited and draw a circuit
                    Call Draw_Block(block.Macro_number, True)   'true = refresh equation section
                    ' Add to Library is enabled only when the restored block has a name other than
                    ' the default "Block_name".
                    Dim AddToLibraryBtn As Boolean = block.Block_name <> "Block_name"
                    Enable_AddToLibrary(AddToLibraryBtn)

                    'reset focus
                    txtEquation.Focus()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Redo moves the pointer back toward slot 0, the newest state; it needs no check for empty
    ''' slots because every slot below the current pointer was already passed by Undo.
    ''' </summary>
    Private Sub mnuRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRedo.Click, _
                                                                                                   ReDoToolStripButton.Click
        '-----------------------------------------------------------
        'This routine performs Undo or Repeats actions depending on the DoPtr's position in the
        '"UndoRedoStack.
        '
        'If pointer DoPtr is greater than zero then the do_nn pointer
        'can be reduced by 1 and the command replaced
        '-----------------------------------------------------------

        If LDD_Mode = 0 Then
            'if decremeenting DoPtr below zero is not possible, get out
            If DoPtr <= 0 Then Exit Sub

            'reduce pointer to stack because user is going to Redo
            DoPtr -= 1

            'redo last LDD operation
            spec.in_str = UndoRedoStack(DoPtr)

            'reset stack
            Call Scan_spec_Section_Data()

            'show change in equation being edited and draw a circuit
            Call Draw_Circuit(True, True)    'true = refresh equation section

            'reset focus
            txtEquation.Focus()

        Else
            'if decremeenting DoPtr below zero is not possible, get out
            If DoPtrMacro <= 0 Then
                ' At slot 0 there is no newer state, so Redo does nothing.
                Exit Sub
                'reduce pointer to stack because user is going to Redo
            Else
                ' One step newer; as in Undo, the restored block sets the Add to Library state.
                DoPtrMacro -= 1
                block = UndoRedoStackMacro(DoPtrMacro)

                'show change in equation being edited and draw a circuit
                Call Draw_Block(block.Macro_number, True)    'true = refresh equation section
                Dim AddToLibraryBtn As Boolean = block.Block_name <> "Block_name"
                Enable_AddToLibrary(AddToLibraryBtn)

                'reset focus
                txtEquation.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the comments dialog modally, so this window waits until it is closed.
    ''' </summary>
    Private Sub mnuComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuComments.Click
        '************************************************************************************
        'During the LDD process save the Comments of each circuit section in the
        'DoPtr logic stack and then write the entire stack to a file (.LDDSection),
        'user can review the contents of the .LDDSection file to study the LDD
        'circuit synthesis after the design process is completed.
        'This file is user generated, an LDD file would be stored when the user
        'exits the LDD module or saved with a comment for later reference
        'when using the LDD module
        'Now invoke frmLddComments to store user's comments in the stack

        frmLddComments.ShowDialog()


    End Sub

    ''' <summary>
    ''' Checked each time the Edit menu opens, so Copy is enabled only while text is selected.
    ''' </summary>
    Private Sub mnuEdit_DropDownOpened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.DropDownOpened
        '----------------------------------------
        'disable Copy if nothing selected in text box
        'so it isn't highlighted to invite a user action
        '----------------------------------------
        mnuCopy.Enabled = 0 < txtEquation.SelectionLength

    End Sub

End Class
