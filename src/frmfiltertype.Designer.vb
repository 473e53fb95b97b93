<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmfiltertype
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
        Me.lbl_type = New System.Windows.Forms.TextBox
        Me.lsttype = New System.Windows.Forms.ListView
        Me.btn_ok = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbl_type
        '
        Me.lbl_type.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl_type.Location = New System.Drawing.Point(10, 4)
        Me.lbl_type.Name = "lbl_type"
        Me.lbl_type.ReadOnly = True
        Me.lbl_type.Size = New System.Drawing.Size(180, 13)
        Me.lbl_type.TabIndex = 1
        Me.lbl_type.Text = "Select Filter Type:"
        '
        'lsttype
        '
        Me.lsttype.FullRowSelect = True
        Me.lsttype.HideSelection = False
        Me.lsttype.Location = New System.Drawing.Point(10, 21)
        Me.lsttype.MultiSelect = False
        Me.lsttype.Name = "lsttype"
        Me.lsttype.Size = New System.Drawing.Size(180, 110)
        Me.lsttype.TabIndex = 2
        Me.lsttype.UseCompatibleStateImageBehavior = False
        '
        'btn_ok
        '
        Me.btn_ok.AutoSize = True
        Me.btn_ok.Location = New System.Drawing.Point(10, 137)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(61, 23)
        Me.btn_ok.TabIndex = 3
        Me.btn_ok.Text = "OK"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'btn_cancel
        '
        Me.btn_cancel.AutoSize = True
        Me.btn_cancel.CausesValidation = False
        Me.btn_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_cancel.Location = New System.Drawing.Point(129, 137)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(61, 23)
        Me.btn_cancel.TabIndex = 4
        Me.btn_cancel.Text = "Cancel"
        Me.btn_cancel.UseVisualStyleBackColor = True
        '
        'frmfiltertype
        '
        Me.CancelButton = Me.btn_cancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(200, 166)
        Me.Controls.Add(Me.lbl_type)
        Me.Controls.Add(Me.lsttype)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.btn_cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmfiltertype"
        Me.Text = "Filter Type Window"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_type As System.Windows.Forms.TextBox
    Friend WithEvents lsttype As System.Windows.Forms.ListView
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
End Class
