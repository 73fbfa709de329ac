<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLddSimOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.cbNoInitialize = New System.Windows.Forms.CheckBox
        Me.cbNoGlitch = New System.Windows.Forms.CheckBox
        Me.cbNoOutputGlitch = New System.Windows.Forms.CheckBox
        Me.gbTiming = New System.Windows.Forms.GroupBox
        Me.optWave3 = New System.Windows.Forms.RadioButton
        Me.optWave2 = New System.Windows.Forms.RadioButton
        Me.optWave1 = New System.Windows.Forms.RadioButton
        Me.optWave0 = New System.Windows.Forms.RadioButton
        Me.lblNote = New System.Windows.Forms.Label
        Me.gbTiming.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(175, 269)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(86, 23)
        Me.ButtonCancel.TabIndex = 5
        Me.ButtonCancel.TabStop = False
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(30, 269)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(86, 23)
        Me.ButtonOK.TabIndex = 4
        Me.ButtonOK.TabStop = False
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'cbNoInitialize
        '
        Me.cbNoInitialize.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.cbNoInitialize.AutoSize = True
        Me.cbNoInitialize.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbNoInitialize.Location = New System.Drawing.Point(30, 24)
        Me.cbNoInitialize.Name = "cbNoInitialize"
        Me.cbNoInitialize.Size = New System.Drawing.Size(368, 19)
        Me.cbNoInitialize.TabIndex = 36
        Me.cbNoInitialize.TabStop = False
        Me.cbNoInitialize.Text = "NO_FF_INItialize  -  Flip-flops start at 'x'  - Refer to Help/Options"
        Me.cbNoInitialize.UseVisualStyleBackColor = True
        '
        'cbNoGlitch
        '
        Me.cbNoGlitch.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.cbNoGlitch.AutoSize = True
        Me.cbNoGlitch.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbNoGlitch.Location = New System.Drawing.Point(30, 49)
        Me.cbNoGlitch.Name = "cbNoGlitch"
        Me.cbNoGlitch.Size = New System.Drawing.Size(318, 19)
        Me.cbNoGlitch.TabIndex = 37
        Me.cbNoGlitch.TabStop = False
        Me.cbNoGlitch.Text = "NO_GLITches  -  All signals are monitored for glitches"
        Me.cbNoGlitch.UseVisualStyleBackColor = True
        '
        'cbNoOutputGlitch
        '
        Me.cbNoOutputGlitch.AccessibleRole = System.Windows.Forms.AccessibleRole.CheckButton
        Me.cbNoOutputGlitch.AutoSize = True
        Me.cbNoOutputGlitch.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbNoOutputGlitch.Location = New System.Drawing.Point(30, 74)
        Me.cbNoOutputGlitch.Name = "cbNoOutputGlitch"
        Me.cbNoOutputGlitch.Size = New System.Drawing.Size(414, 19)
        Me.cbNoOutputGlitch.TabIndex = 38
        Me.cbNoOutputGlitch.TabStop = False
        Me.cbNoOutputGlitch.Text = "NO_OUTPUT_GLITch  -  The first output signal is monitored for glitches"
        Me.cbNoOutputGlitch.UseVisualStyleBackColor = True
        '
        'gbTiming
        '
        Me.gbTiming.Controls.Add(Me.optWave3)
        Me.gbTiming.Controls.Add(Me.optWave2)
        Me.gbTiming.Controls.Add(Me.optWave1)
        Me.gbTiming.Controls.Add(Me.optWave0)
        Me.gbTiming.ForeColor = System.Drawing.Color.Black
        Me.gbTiming.Location = New System.Drawing.Point(23, 111)
        Me.gbTiming.Name = "gbTiming"
        Me.gbTiming.Size = New System.Drawing.Size(130, 134)
        Me.gbTiming.TabIndex = 45
        Me.gbTiming.TabStop = False
        Me.gbTiming.Text = "WAVEFORM  0-3"
        '
        'optWave3
        '
        Me.optWave3.AutoSize = True
        Me.optWave3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWave3.Location = New System.Drawing.Point(13, 99)
        Me.optWave3.Name = "optWave3"
        Me.optWave3.Size = New System.Drawing.Size(68, 19)
        Me.optWave3.TabIndex = 44
        Me.optWave3.Text = "Graphic"
        Me.optWave3.UseVisualStyleBackColor = True
        '
        'optWave2
        '
        Me.optWave2.AutoSize = True
        Me.optWave2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWave2.Location = New System.Drawing.Point(13, 74)
        Me.optWave2.Name = "optWave2"
        Me.optWave2.Size = New System.Drawing.Size(44, 19)
        Me.optWave2.TabIndex = 43
        Me.optWave2.Text = "_=x"
        Me.optWave2.UseVisualStyleBackColor = True
        '
        'optWave1
        '
        Me.optWave1.AutoSize = True
        Me.optWave1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWave1.Location = New System.Drawing.Point(13, 49)
        Me.optWave1.Name = "optWave1"
        Me.optWave1.Size = New System.Drawing.Size(44, 19)
        Me.optWave1.TabIndex = 42
        Me.optWave1.Text = "01x"
        Me.optWave1.UseVisualStyleBackColor = True
        '
        'optWave0
        '
        Me.optWave0.AutoSize = True
        Me.optWave0.Checked = True
        Me.optWave0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optWave0.Location = New System.Drawing.Point(13, 24)
        Me.optWave0.Name = "optWave0"
        Me.optWave0.Size = New System.Drawing.Size(40, 19)
        Me.optWave0.TabIndex = 41
        Me.optWave0.TabStop = True
        Me.optWave0.Text = "Off"
        Me.optWave0.UseVisualStyleBackColor = True
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.Location = New System.Drawing.Point(159, 165)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(178, 15)
        Me.lblNote.TabIndex = 46
        Me.lblNote.Tag = ""
        Me.lblNote.Text = "These settings are only used ..."
        '
        'frmLddSimOptions
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(453, 314)
        Me.Controls.Add(Me.lblNote)
        Me.Controls.Add(Me.gbTiming)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.cbNoInitialize)
        Me.Controls.Add(Me.cbNoOutputGlitch)
        Me.Controls.Add(Me.cbNoGlitch)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = New System.Drawing.Point(4, 42)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLddSimOptions"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Edit Options"
        Me.gbTiming.ResumeLayout(False)
        Me.gbTiming.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents cbNoInitialize As System.Windows.Forms.CheckBox
    Friend WithEvents cbNoGlitch As System.Windows.Forms.CheckBox
    Friend WithEvents cbNoOutputGlitch As System.Windows.Forms.CheckBox
    Friend WithEvents gbTiming As System.Windows.Forms.GroupBox
    Friend WithEvents optWave3 As System.Windows.Forms.RadioButton
    Friend WithEvents optWave2 As System.Windows.Forms.RadioButton
    Friend WithEvents optWave1 As System.Windows.Forms.RadioButton
    Friend WithEvents optWave0 As System.Windows.Forms.RadioButton
    Friend WithEvents lblNote As System.Windows.Forms.Label
End Class
