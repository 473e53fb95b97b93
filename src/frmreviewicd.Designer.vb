<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmreviewicd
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
        Me.lbl_search = New System.Windows.Forms.TextBox
        Me.txt_search = New System.Windows.Forms.TextBox
        Me.opt_code = New System.Windows.Forms.RadioButton
        Me.opt_desc = New System.Windows.Forms.RadioButton
        Me.btn_search = New System.Windows.Forms.Button
        Me.lvw_codes = New System.Windows.Forms.ListView
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbl_search
        '
        Me.lbl_search.Location = New System.Drawing.Point(10, 6)
        Me.lbl_search.Size = New System.Drawing.Size(440, 13)
        Me.lbl_search.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl_search.ReadOnly = True
        Me.lbl_search.TabStop = False
        Me.lbl_search.Text = "Search for:"
        Me.lbl_search.Name = "lbl_search"
        '
        'txt_search
        '
        Me.txt_search.Location = New System.Drawing.Point(10, 22)
        Me.txt_search.Size = New System.Drawing.Size(250, 20)
        Me.txt_search.TabIndex = 1
        Me.txt_search.Name = "txt_search"
        '
        'opt_code
        '
        Me.opt_code.Location = New System.Drawing.Point(270, 22)
        Me.opt_code.Size = New System.Drawing.Size(70, 17)
        Me.opt_code.AutoSize = True
        Me.opt_code.Checked = True
        Me.opt_code.TabIndex = 2
        Me.opt_code.TabStop = True
        Me.opt_code.Text = "by Code"
        Me.opt_code.UseVisualStyleBackColor = True
        Me.opt_code.Name = "opt_code"
        '
        'opt_desc
        '
        Me.opt_desc.Location = New System.Drawing.Point(345, 22)
        Me.opt_desc.Size = New System.Drawing.Size(105, 17)
        Me.opt_desc.AutoSize = True
        Me.opt_desc.TabIndex = 3
        Me.opt_desc.Text = "by Description"
        Me.opt_desc.UseVisualStyleBackColor = True
        Me.opt_desc.Name = "opt_desc"
        '
        'btn_search
        '
        Me.btn_search.Location = New System.Drawing.Point(10, 48)
        Me.btn_search.Size = New System.Drawing.Size(65, 23)
        Me.btn_search.AutoSize = True
        Me.btn_search.TabIndex = 4
        Me.btn_search.Text = "Search"
        Me.btn_search.UseVisualStyleBackColor = True
        Me.btn_search.Name = "btn_search"
        '
        'lvw_codes
        '
        Me.lvw_codes.Location = New System.Drawing.Point(10, 78)
        Me.lvw_codes.Size = New System.Drawing.Size(440, 220)
        Me.lvw_codes.FullRowSelect = True
        Me.lvw_codes.HideSelection = False
        Me.lvw_codes.MultiSelect = False
        Me.lvw_codes.TabIndex = 5
        Me.lvw_codes.UseCompatibleStateImageBehavior = False
        Me.lvw_codes.Name = "lvw_codes"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(314, 306)
        Me.btnOK.Size = New System.Drawing.Size(65, 23)
        Me.btnOK.AutoSize = True
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.Name = "btnOK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(385, 306)
        Me.btnCancel.Size = New System.Drawing.Size(65, 23)
        Me.btnCancel.AutoSize = True
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Name = "btnCancel"
        '
        'frmreviewicd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 336)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lvw_codes)
        Me.Controls.Add(Me.btn_search)
        Me.Controls.Add(Me.opt_desc)
        Me.Controls.Add(Me.opt_code)
        Me.Controls.Add(Me.txt_search)
        Me.Controls.Add(Me.lbl_search)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.CancelButton = Me.btnCancel
        Me.Name = "frmreviewicd"
        Me.Text = "ICD Code Lookup Window"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_search As System.Windows.Forms.TextBox
    Friend WithEvents txt_search As System.Windows.Forms.TextBox
    Friend WithEvents opt_code As System.Windows.Forms.RadioButton
    Friend WithEvents opt_desc As System.Windows.Forms.RadioButton
    Friend WithEvents btn_search As System.Windows.Forms.Button
    Friend WithEvents lvw_codes As System.Windows.Forms.ListView
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
