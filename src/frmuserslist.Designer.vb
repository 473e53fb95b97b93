<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmuserslist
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
        Me.btn_close = New System.Windows.Forms.Button
        Me.btn_edit = New System.Windows.Forms.Button
        Me.btn_add = New System.Windows.Forms.Button
        Me.btn_delete = New System.Windows.Forms.Button
        Me.lstusers = New System.Windows.Forms.ListView
        Me.lbl_users = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.AutoSize = True
        Me.btn_close.CausesValidation = False
        Me.btn_close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_close.Location = New System.Drawing.Point(187, 219)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Size = New System.Drawing.Size(61, 23)
        Me.btn_close.TabIndex = 6
        Me.btn_close.Text = "Close"
        Me.btn_close.UseVisualStyleBackColor = True
        '
        'btn_edit
        '
        Me.btn_edit.AutoSize = True
        Me.btn_edit.CausesValidation = False
        Me.btn_edit.Location = New System.Drawing.Point(129, 219)
        Me.btn_edit.Name = "btn_edit"
        Me.btn_edit.Size = New System.Drawing.Size(61, 23)
        Me.btn_edit.TabIndex = 5
        Me.btn_edit.Text = "Edit User"
        Me.btn_edit.UseVisualStyleBackColor = True
        '
        'btn_add
        '
        Me.btn_add.AutoSize = True
        Me.btn_add.CausesValidation = False
        Me.btn_add.Location = New System.Drawing.Point(4, 219)
        Me.btn_add.Name = "btn_add"
        Me.btn_add.Size = New System.Drawing.Size(61, 23)
        Me.btn_add.TabIndex = 3
        Me.btn_add.Text = "Add User"
        Me.btn_add.UseVisualStyleBackColor = True
        '
        'btn_delete
        '
        Me.btn_delete.AutoSize = True
        Me.btn_delete.CausesValidation = False
        Me.btn_delete.Location = New System.Drawing.Point(59, 219)
        Me.btn_delete.Name = "btn_delete"
        Me.btn_delete.Size = New System.Drawing.Size(73, 23)
        Me.btn_delete.TabIndex = 4
        Me.btn_delete.Text = "Delete User"
        Me.btn_delete.UseVisualStyleBackColor = True
        '
        'lstusers
        '
        Me.lstusers.FullRowSelect = True
        Me.lstusers.HideSelection = False
        Me.lstusers.Location = New System.Drawing.Point(2, 21)
        Me.lstusers.MultiSelect = False
        Me.lstusers.Name = "lstusers"
        Me.lstusers.Size = New System.Drawing.Size(246, 192)
        Me.lstusers.TabIndex = 2
        Me.lstusers.UseCompatibleStateImageBehavior = False
        '
        'lbl_users
        '
        Me.lbl_users.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl_users.Location = New System.Drawing.Point(2, 2)
        Me.lbl_users.Name = "lbl_users"
        Me.lbl_users.ReadOnly = True
        Me.lbl_users.Size = New System.Drawing.Size(246, 13)
        Me.lbl_users.TabIndex = 1
        Me.lbl_users.Text = "Select User:"
        '
        'frmuserslist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(250, 243)
        Me.Controls.Add(Me.lbl_users)
        Me.Controls.Add(Me.lstusers)
        Me.Controls.Add(Me.btn_delete)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.btn_edit)
        Me.Controls.Add(Me.btn_add)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "frmuserslist"
        Me.Text = "User Maintenance Window"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_close As System.Windows.Forms.Button
    Friend WithEvents btn_edit As System.Windows.Forms.Button
    Friend WithEvents btn_add As System.Windows.Forms.Button
    Friend WithEvents btn_delete As System.Windows.Forms.Button
    Friend WithEvents lstusers As System.Windows.Forms.ListView
    Friend WithEvents lbl_users As System.Windows.Forms.TextBox
End Class
