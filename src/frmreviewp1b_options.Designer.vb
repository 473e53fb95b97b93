<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmreviewp1b_options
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
        Me.lbl_option = New System.Windows.Forms.TextBox
        Me.lstoption = New System.Windows.Forms.ListView
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbl_option
        '
        Me.lbl_option.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl_option.Location = New System.Drawing.Point(2, 2)
        Me.lbl_option.Name = "lbl_option"
        Me.lbl_option.ReadOnly = True
        Me.lbl_option.Size = New System.Drawing.Size(340, 13)
        Me.lbl_option.TabIndex = 1
        Me.lbl_option.Text = "Select Option:"
        '
        'lstoption
        '
        Me.lstoption.FullRowSelect = True
        Me.lstoption.HideSelection = False
        Me.lstoption.Location = New System.Drawing.Point(2, 21)
        Me.lstoption.MultiSelect = False
        Me.lstoption.Name = "lstoption"
        Me.lstoption.Size = New System.Drawing.Size(340, 120)
        Me.lstoption.TabIndex = 2
        Me.lstoption.UseCompatibleStateImageBehavior = False
        '
        'btnOK
        '
        Me.btnOK.AutoSize = True
        Me.btnOK.Location = New System.Drawing.Point(220, 147)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(61, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.AutoSize = True
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.Location = New System.Drawing.Point(281, 147)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(61, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmreviewp1b_options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 171)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lstoption)
        Me.Controls.Add(Me.lbl_option)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmreviewp1b_options"
        Me.Text = "Review P1b Options Window"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_option As System.Windows.Forms.TextBox
    Friend WithEvents lstoption As System.Windows.Forms.ListView
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
