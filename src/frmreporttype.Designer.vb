<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmreporttype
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
        Me.lbl_type = New System.Windows.Forms.Label
        Me.opt_pdf = New System.Windows.Forms.RadioButton
        Me.opt_xls = New System.Windows.Forms.RadioButton
        Me.opt_txt = New System.Windows.Forms.RadioButton
        Me.opt_rtf = New System.Windows.Forms.RadioButton
        Me.opt_htm = New System.Windows.Forms.RadioButton
        Me.opt_print = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbl_type
        '
        Me.lbl_type.AutoSize = True
        Me.lbl_type.Location = New System.Drawing.Point(10, 9)
        Me.lbl_type.Name = "lbl_type"
        Me.lbl_type.TabIndex = 0
        Me.lbl_type.Text = "Save the report as:"
        '
        'opt_pdf
        '
        Me.opt_pdf.AutoSize = True
        Me.opt_pdf.Checked = True
        Me.opt_pdf.Location = New System.Drawing.Point(20, 30)
        Me.opt_pdf.Name = "opt_pdf"
        Me.opt_pdf.TabIndex = 1
        Me.opt_pdf.TabStop = True
        Me.opt_pdf.Text = "&PDF file (pdf)"
        '
        'opt_xls
        '
        Me.opt_xls.AutoSize = True
        Me.opt_xls.Location = New System.Drawing.Point(20, 53)
        Me.opt_xls.Name = "opt_xls"
        Me.opt_xls.TabIndex = 2
        Me.opt_xls.Text = "&Excel file (xls)"
        '
        'opt_txt
        '
        Me.opt_txt.AutoSize = True
        Me.opt_txt.Location = New System.Drawing.Point(20, 76)
        Me.opt_txt.Name = "opt_txt"
        Me.opt_txt.TabIndex = 3
        Me.opt_txt.Text = "&Text file (txt)"
        '
        'opt_rtf
        '
        Me.opt_rtf.AutoSize = True
        Me.opt_rtf.Location = New System.Drawing.Point(20, 99)
        Me.opt_rtf.Name = "opt_rtf"
        Me.opt_rtf.TabIndex = 4
        Me.opt_rtf.Text = "&Rich text file (rtf)"
        '
        'opt_htm
        '
        Me.opt_htm.AutoSize = True
        Me.opt_htm.Location = New System.Drawing.Point(20, 122)
        Me.opt_htm.Name = "opt_htm"
        Me.opt_htm.TabIndex = 5
        Me.opt_htm.Text = "&Web page (htm)"
        '
        'opt_print
        '
        Me.opt_print.AutoSize = True
        Me.opt_print.Location = New System.Drawing.Point(20, 145)
        Me.opt_print.Name = "opt_print"
        Me.opt_print.TabIndex = 6
        Me.opt_print.Text = "Pr&int"
        '
        'btnOK
        '
        Me.btnOK.AutoSize = True
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(60, 172)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.AutoSize = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(135, 172)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmreporttype
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(220, 205)
        Me.Controls.Add(Me.lbl_type)
        Me.Controls.Add(Me.opt_pdf)
        Me.Controls.Add(Me.opt_xls)
        Me.Controls.Add(Me.opt_txt)
        Me.Controls.Add(Me.opt_rtf)
        Me.Controls.Add(Me.opt_htm)
        Me.Controls.Add(Me.opt_print)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmreporttype"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_type As System.Windows.Forms.Label
    Friend WithEvents opt_pdf As System.Windows.Forms.RadioButton
    Friend WithEvents opt_xls As System.Windows.Forms.RadioButton
    Friend WithEvents opt_txt As System.Windows.Forms.RadioButton
    Friend WithEvents opt_rtf As System.Windows.Forms.RadioButton
    Friend WithEvents opt_htm As System.Windows.Forms.RadioButton
    Friend WithEvents opt_print As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
