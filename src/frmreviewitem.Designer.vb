<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmreviewitem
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
        Me.txt_item_title = New System.Windows.Forms.TextBox
        Me.lbl_original = New System.Windows.Forms.TextBox
        Me.txt_original = New System.Windows.Forms.TextBox
        Me.lbl_review = New System.Windows.Forms.TextBox
        Me.cbo_value = New System.Windows.Forms.ComboBox
        Me.txt_value = New System.Windows.Forms.TextBox
        Me.cbo_special = New System.Windows.Forms.ComboBox
        Me.btn_icd = New System.Windows.Forms.Button
        Me.lbl_reason = New System.Windows.Forms.TextBox
        Me.cbo_reason = New System.Windows.Forms.ComboBox
        Me.lbl_notes = New System.Windows.Forms.TextBox
        Me.txt_notes = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txt_item_title
        '
        Me.txt_item_title.Location = New System.Drawing.Point(10, 6)
        Me.txt_item_title.Size = New System.Drawing.Size(440, 34)
        Me.txt_item_title.Multiline = True
        Me.txt_item_title.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_item_title.ReadOnly = True
        Me.txt_item_title.TabStop = False
        Me.txt_item_title.Text = "Item"
        Me.txt_item_title.Name = "txt_item_title"
        '
        'lbl_original
        '
        Me.lbl_original.Location = New System.Drawing.Point(10, 46)
        Me.lbl_original.Size = New System.Drawing.Size(440, 13)
        Me.lbl_original.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl_original.ReadOnly = True
        Me.lbl_original.TabStop = False
        Me.lbl_original.Text = "Original Value:"
        Me.lbl_original.Name = "lbl_original"
        '
        'txt_original
        '
        Me.txt_original.Location = New System.Drawing.Point(10, 62)
        Me.txt_original.Size = New System.Drawing.Size(440, 20)
        Me.txt_original.ReadOnly = True
        Me.txt_original.TabIndex = 1
        Me.txt_original.TabStop = False
        Me.txt_original.Name = "txt_original"
        '
        'lbl_review
        '
        Me.lbl_review.Location = New System.Drawing.Point(10, 90)
        Me.lbl_review.Size = New System.Drawing.Size(440, 13)
        Me.lbl_review.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl_review.ReadOnly = True
        Me.lbl_review.TabStop = False
        Me.lbl_review.Text = "Review Value:"
        Me.lbl_review.Name = "lbl_review"
        '
        'cbo_value
        '
        Me.cbo_value.Location = New System.Drawing.Point(10, 106)
        Me.cbo_value.Size = New System.Drawing.Size(440, 21)
        Me.cbo_value.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_value.TabIndex = 2
        Me.cbo_value.Name = "cbo_value"
        '
        'txt_value
        '
        Me.txt_value.Location = New System.Drawing.Point(10, 106)
        Me.txt_value.Size = New System.Drawing.Size(200, 20)
        Me.txt_value.TabIndex = 3
        Me.txt_value.Name = "txt_value"
        '
        'cbo_special
        '
        Me.cbo_special.Location = New System.Drawing.Point(216, 106)
        Me.cbo_special.Size = New System.Drawing.Size(234, 21)
        Me.cbo_special.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_special.TabIndex = 4
        Me.cbo_special.Name = "cbo_special"
        '
        'btn_icd
        '
        Me.btn_icd.Location = New System.Drawing.Point(216, 133)
        Me.btn_icd.Size = New System.Drawing.Size(120, 23)
        Me.btn_icd.AutoSize = True
        Me.btn_icd.TabIndex = 5
        Me.btn_icd.Text = "ICD Lookup..."
        Me.btn_icd.UseVisualStyleBackColor = True
        Me.btn_icd.Name = "btn_icd"
        '
        'lbl_reason
        '
        Me.lbl_reason.Location = New System.Drawing.Point(10, 162)
        Me.lbl_reason.Size = New System.Drawing.Size(440, 13)
        Me.lbl_reason.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl_reason.ReadOnly = True
        Me.lbl_reason.TabStop = False
        Me.lbl_reason.Text = "Reason:"
        Me.lbl_reason.Name = "lbl_reason"
        '
        'cbo_reason
        '
        Me.cbo_reason.Location = New System.Drawing.Point(10, 178)
        Me.cbo_reason.Size = New System.Drawing.Size(440, 21)
        Me.cbo_reason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_reason.TabIndex = 6
        Me.cbo_reason.Name = "cbo_reason"
        '
        'lbl_notes
        '
        Me.lbl_notes.Location = New System.Drawing.Point(10, 206)
        Me.lbl_notes.Size = New System.Drawing.Size(440, 13)
        Me.lbl_notes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl_notes.ReadOnly = True
        Me.lbl_notes.TabStop = False
        Me.lbl_notes.Text = "Notes:"
        Me.lbl_notes.Name = "lbl_notes"
        '
        'txt_notes
        '
        Me.txt_notes.Location = New System.Drawing.Point(10, 222)
        Me.txt_notes.Size = New System.Drawing.Size(440, 80)
        Me.txt_notes.Multiline = True
        Me.txt_notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_notes.TabIndex = 7
        Me.txt_notes.Name = "txt_notes"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(314, 310)
        Me.btnOK.Size = New System.Drawing.Size(65, 23)
        Me.btnOK.AutoSize = True
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(385, 310)
        Me.btnCancel.Size = New System.Drawing.Size(65, 23)
        Me.btnCancel.AutoSize = True
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Name = "btnCancel"
        '
        'frmreviewitem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 340)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txt_notes)
        Me.Controls.Add(Me.lbl_notes)
        Me.Controls.Add(Me.cbo_reason)
        Me.Controls.Add(Me.lbl_reason)
        Me.Controls.Add(Me.btn_icd)
        Me.Controls.Add(Me.cbo_special)
        Me.Controls.Add(Me.txt_value)
        Me.Controls.Add(Me.cbo_value)
        Me.Controls.Add(Me.lbl_review)
        Me.Controls.Add(Me.txt_original)
        Me.Controls.Add(Me.lbl_original)
        Me.Controls.Add(Me.txt_item_title)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.CancelButton = Me.btnCancel
        Me.Name = "frmreviewitem"
        Me.Text = "Review Item Window"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt_item_title As System.Windows.Forms.TextBox
    Friend WithEvents lbl_original As System.Windows.Forms.TextBox
    Friend WithEvents txt_original As System.Windows.Forms.TextBox
    Friend WithEvents lbl_review As System.Windows.Forms.TextBox
    Friend WithEvents cbo_value As System.Windows.Forms.ComboBox
    Friend WithEvents txt_value As System.Windows.Forms.TextBox
    Friend WithEvents cbo_special As System.Windows.Forms.ComboBox
    Friend WithEvents btn_icd As System.Windows.Forms.Button
    Friend WithEvents lbl_reason As System.Windows.Forms.TextBox
    Friend WithEvents cbo_reason As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_notes As System.Windows.Forms.TextBox
    Friend WithEvents txt_notes As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
