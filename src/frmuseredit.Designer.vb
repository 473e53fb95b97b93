<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmuseredit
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
        Me.lbl_userid = New System.Windows.Forms.Label
        Me.txt_userid = New System.Windows.Forms.TextBox
        Me.lbl_password = New System.Windows.Forms.Label
        Me.txt_password = New System.Windows.Forms.TextBox
        Me.lbl_lastname = New System.Windows.Forms.Label
        Me.txt_lastname = New System.Windows.Forms.TextBox
        Me.lbl_firstname = New System.Windows.Forms.Label
        Me.txt_firstname = New System.Windows.Forms.TextBox
        Me.lbl_rights = New System.Windows.Forms.Label
        Me.txt_rights = New System.Windows.Forms.TextBox
        Me.btn_ok = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbl_userid
        '
        Me.lbl_userid.AutoSize = True
        Me.lbl_userid.Location = New System.Drawing.Point(4, 11)
        Me.lbl_userid.Name = "lbl_userid"
        Me.lbl_userid.TabIndex = 1
        Me.lbl_userid.Text = "User ID:"
        '
        'txt_userid
        '
        Me.txt_userid.Location = New System.Drawing.Point(150, 8)
        Me.txt_userid.Name = "txt_userid"
        Me.txt_userid.MaxLength = 16
        Me.txt_userid.Size = New System.Drawing.Size(160, 20)
        Me.txt_userid.TabIndex = 2
        '
        'lbl_password
        '
        Me.lbl_password.AutoSize = True
        Me.lbl_password.Location = New System.Drawing.Point(4, 37)
        Me.lbl_password.Name = "lbl_password"
        Me.lbl_password.TabIndex = 3
        Me.lbl_password.Text = "Password:"
        '
        'txt_password
        '
        Me.txt_password.Location = New System.Drawing.Point(150, 34)
        Me.txt_password.Name = "txt_password"
        Me.txt_password.MaxLength = 8
        Me.txt_password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_password.Size = New System.Drawing.Size(160, 20)
        Me.txt_password.TabIndex = 4
        '
        'lbl_lastname
        '
        Me.lbl_lastname.AutoSize = True
        Me.lbl_lastname.Location = New System.Drawing.Point(4, 63)
        Me.lbl_lastname.Name = "lbl_lastname"
        Me.lbl_lastname.TabIndex = 5
        Me.lbl_lastname.Text = "Last Name:"
        '
        'txt_lastname
        '
        Me.txt_lastname.Location = New System.Drawing.Point(150, 60)
        Me.txt_lastname.Name = "txt_lastname"
        Me.txt_lastname.Size = New System.Drawing.Size(160, 20)
        Me.txt_lastname.TabIndex = 6
        '
        'lbl_firstname
        '
        Me.lbl_firstname.AutoSize = True
        Me.lbl_firstname.Location = New System.Drawing.Point(4, 89)
        Me.lbl_firstname.Name = "lbl_firstname"
        Me.lbl_firstname.TabIndex = 7
        Me.lbl_firstname.Text = "First Name:"
        '
        'txt_firstname
        '
        Me.txt_firstname.Location = New System.Drawing.Point(150, 86)
        Me.txt_firstname.Name = "txt_firstname"
        Me.txt_firstname.Size = New System.Drawing.Size(160, 20)
        Me.txt_firstname.TabIndex = 8
        '
        'lbl_rights
        '
        Me.lbl_rights.AutoSize = True
        Me.lbl_rights.Location = New System.Drawing.Point(4, 115)
        Me.lbl_rights.Name = "lbl_rights"
        Me.lbl_rights.TabIndex = 9
        Me.lbl_rights.Text = "Rights (A = Administration):"
        '
        'txt_rights
        '
        Me.txt_rights.Location = New System.Drawing.Point(150, 112)
        Me.txt_rights.Name = "txt_rights"
        Me.txt_rights.MaxLength = 1
        Me.txt_rights.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_rights.Size = New System.Drawing.Size(160, 20)
        Me.txt_rights.TabIndex = 10
        '
        'btn_ok
        '
        Me.btn_ok.AutoSize = True
        Me.btn_ok.Location = New System.Drawing.Point(188, 142)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(61, 23)
        Me.btn_ok.TabIndex = 11
        Me.btn_ok.Text = "OK"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'btn_cancel
        '
        Me.btn_cancel.AutoSize = True
        Me.btn_cancel.CausesValidation = False
        Me.btn_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_cancel.Location = New System.Drawing.Point(249, 142)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(61, 23)
        Me.btn_cancel.TabIndex = 12
        Me.btn_cancel.Text = "Cancel"
        Me.btn_cancel.UseVisualStyleBackColor = True
        '
        'frmuseredit
        '
        Me.AcceptButton = Me.btn_ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_cancel
        Me.ClientSize = New System.Drawing.Size(314, 169)
        Me.Controls.Add(Me.lbl_userid)
        Me.Controls.Add(Me.txt_userid)
        Me.Controls.Add(Me.lbl_password)
        Me.Controls.Add(Me.txt_password)
        Me.Controls.Add(Me.lbl_lastname)
        Me.Controls.Add(Me.txt_lastname)
        Me.Controls.Add(Me.lbl_firstname)
        Me.Controls.Add(Me.txt_firstname)
        Me.Controls.Add(Me.lbl_rights)
        Me.Controls.Add(Me.txt_rights)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.btn_cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmuseredit"
        Me.Text = "User Window"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_userid As System.Windows.Forms.Label
    Friend WithEvents txt_userid As System.Windows.Forms.TextBox
    Friend WithEvents lbl_password As System.Windows.Forms.Label
    Friend WithEvents txt_password As System.Windows.Forms.TextBox
    Friend WithEvents lbl_lastname As System.Windows.Forms.Label
    Friend WithEvents txt_lastname As System.Windows.Forms.TextBox
    Friend WithEvents lbl_firstname As System.Windows.Forms.Label
    Friend WithEvents txt_firstname As System.Windows.Forms.TextBox
    Friend WithEvents lbl_rights As System.Windows.Forms.Label
    Friend WithEvents txt_rights As System.Windows.Forms.TextBox
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
End Class
