<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmreviewoptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_screensets = New System.Windows.Forms.TextBox
        Me.lstscreensets = New System.Windows.Forms.ListBox
        Me.lstscreennames = New System.Windows.Forms.ListBox
        Me.lstscreennumbers = New System.Windows.Forms.ListBox
        Me.chk_t = New System.Windows.Forms.CheckBox
        Me.chk_facop = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbl_screensets
        '
        Me.lbl_screensets.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl_screensets.Location = New System.Drawing.Point(10, 4)
        Me.lbl_screensets.Name = "lbl_screensets"
        Me.lbl_screensets.ReadOnly = True
        Me.lbl_screensets.Size = New System.Drawing.Size(400, 13)
        Me.lbl_screensets.TabIndex = 1
        Me.lbl_screensets.TabStop = False
        Me.lbl_screensets.Text = "Select Default Item Set:"
        '
        'lstscreensets
        '
        Me.lstscreensets.FormattingEnabled = True
        Me.lstscreensets.Location = New System.Drawing.Point(10, 22)
        Me.lstscreensets.Name = "lstscreensets"
        Me.lstscreensets.Size = New System.Drawing.Size(400, 147)
        Me.lstscreensets.TabIndex = 2
        '
        'lstscreennames
        '
        Me.lstscreennames.FormattingEnabled = True
        Me.lstscreennames.Location = New System.Drawing.Point(48, 60)
        Me.lstscreennames.Name = "lstscreennames"
        Me.lstscreennames.Size = New System.Drawing.Size(100, 17)
        Me.lstscreennames.TabIndex = 13
        Me.lstscreennames.Visible = False
        '
        'lstscreennumbers
        '
        Me.lstscreennumbers.FormattingEnabled = True
        Me.lstscreennumbers.Location = New System.Drawing.Point(160, 60)
        Me.lstscreennumbers.Name = "lstscreennumbers"
        Me.lstscreennumbers.Size = New System.Drawing.Size(100, 17)
        Me.lstscreennumbers.TabIndex = 14
        Me.lstscreennumbers.Visible = False
        '
        'chk_t
        '
        Me.chk_t.AutoSize = True
        Me.chk_t.Location = New System.Drawing.Point(10, 176)
        Me.chk_t.Name = "chk_t"
        Me.chk_t.Size = New System.Drawing.Size(200, 17)
        Me.chk_t.TabIndex = 3
        Me.chk_t.Text = "Include the therapy (T) items"
        Me.chk_t.UseVisualStyleBackColor = True
        '
        'chk_facop
        '
        Me.chk_facop.AutoSize = True
        Me.chk_facop.Location = New System.Drawing.Point(10, 198)
        Me.chk_facop.Name = "chk_facop"
        Me.chk_facop.Size = New System.Drawing.Size(200, 17)
        Me.chk_facop.TabIndex = 4
        Me.chk_facop.Text = "Facility option (3)"
        Me.chk_facop.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.AutoSize = True
        Me.btnOK.Location = New System.Drawing.Point(274, 224)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(65, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.AutoSize = True
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(345, 224)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(65, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmreviewoptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(420, 252)
        Me.Controls.Add(Me.lstscreennumbers)
        Me.Controls.Add(Me.lstscreennames)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chk_facop)
        Me.Controls.Add(Me.chk_t)
        Me.Controls.Add(Me.lstscreensets)
        Me.Controls.Add(Me.lbl_screensets)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmreviewoptions"
        Me.ShowInTaskbar = False
        Me.Text = "Default Item Set Window"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_screensets As System.Windows.Forms.TextBox
    Friend WithEvents lstscreensets As System.Windows.Forms.ListBox
    Friend WithEvents lstscreennames As System.Windows.Forms.ListBox
    Friend WithEvents lstscreennumbers As System.Windows.Forms.ListBox
    Friend WithEvents chk_t As System.Windows.Forms.CheckBox
    Friend WithEvents chk_facop As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
