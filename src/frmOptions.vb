Imports System.ComponentModel
Partial Friend Class frmOptions
#Region " Declares and Init "
  Dim FontSiz_Initial As Single
  ''' <summary>
  ''' Twice the chosen point size, so half-point steps stay whole numbers; e.g. picking "9.5" gives
  ''' 19, which OK stores as config value 96.
  ''' </summary>
  Dim fs_font_sz_up_down As Single
  ''' <summary>
  ''' Stays False until Load finishes, so the CheckedChanged raised when Load sets the checkbox is
  ''' ignored; Load sets txtDays.Enabled itself.
  ''' </summary>
  Dim form_loaded As Boolean = False
  Dim font_example_text As String = " abcjklABCDEFGHIJKLMNOPQRSTUVWXYZ" & vbLf & _
                                    " 0123456789!@#$%^&*()_-+=|\{}[]<>"
#End Region

#Region " Form_Stuff "
    Private Sub frmOptions_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load
    txtSpaces.Text = Str_Config(95)
    If Str_Config(94) = "0" Then
      rbBuiltIn.Checked = True
    Else
      rbWeb.Checked = True
    End If
    cbVersionCheckEna.Checked = CBool(Str_Config(91))
    txtDays.Enabled = CBool(Str_Config(91))
    txtDays.Text = Str_Config(92)
    Dim fis_tmp As String
    fis_tmp = Str_Config(96)
    ' Config value 96 holds the doubled size, so halving it gives the list text; e.g. "19" becomes
    ' 9.5, shown as "9.5".
    DomainUpDown1.SelectedItem = CStr(CSng(fis_tmp) / 2)
    FontSiz_Initial = CSng(fis_tmp)
    fs_font_sz_up_down = FontSiz_Initial
    Example_rtb.Text = font_example_text
    Dim fontX As Font
    fontX = New Font("Courier New", (CSng(fis_tmp) / 2), FontStyle.Regular)
    Example_rtb.Font = fontX
    form_loaded = True
    End Sub
    Private Sub frmOptions_FormClosing(eventSender As System.Object, eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    Me.Dispose()
  End Sub
  Private Sub frmOptions_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles Me.HelpButtonClicked
    SubCommon.Open_Options_Help()
  End Sub
  Private Sub frmOptions_KeyDown(eventSender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    If e.KeyCode = Keys.F1 Then
      SubCommon.Open_Options_Help()
    End If
  End Sub
  Private Sub DomainUpDown1_SelectedItemChanged(sender As Object, e As EventArgs) Handles DomainUpDown1.SelectedItemChanged
    ' The list text is doubled back; e.g. "12.5" becomes 25.
    fs_font_sz_up_down = CSng(DomainUpDown1.Text) * 2
    Dim fontX As Font
    fontX = New Font("Courier New", (fs_font_sz_up_down / 2), FontStyle.Regular)
    Example_rtb.Font = fontX
  End Sub
#End Region

#Region " OK & CANCEL Stuff "
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' On a failed check the method exits before DialogResult is set, so the dialog stays open
        ' with nothing saved.
        Dim tabSpaces As Integer
        If Not (Integer.TryParse(txtSpaces.Text, tabSpaces) AndAlso tabSpaces > 0) Then
            MsgBox("Please enter a positive integer for Tab size")
            Exit Sub
        End If
        ' Days are checked even when the version check is off; MaxLength 2 on the box caps the
        ' value at 99.
        If Not (IsNumeric(txtDays.Text) AndAlso CInt(txtDays.Text) >= 1) Then
            MsgBox("Please enter an integer from 1 to 99 for version-check Days")
            Exit Sub
        End If
        ' CStr of a Boolean gives "True" or "False", which CBool in Load reads back.
        Str_Config(91) = CStr(cbVersionCheckEna.Checked)
        Str_Config(92) = Trim(txtDays.Text)
        If (rbBuiltIn.Checked) Then
            Str_Config(94) = "0"
        Else
            Str_Config(94) = "1"
        End If
        ' Tab size takes effect at once, while the font size is only saved.
        TabSize = tabSpaces
        Str_Config(95) = txtSpaces.Text
        Str_Config(96) = CStr(fs_font_sz_up_down)
        If (Not (fs_font_sz_up_down = Font_Size_SessionFixed)) Then
            MsgBox("The Font-size change will take effect when SimpleSolver is restarted")
        End If
        ' Setting DialogResult on a modal form closes it.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
#End Region


    Private Sub cbVersionCheckEna_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbVersionCheckEna.CheckedChanged
    If Not form_loaded Then Exit Sub
    txtDays.Enabled = cbVersionCheckEna.Checked
  End Sub

End Class
