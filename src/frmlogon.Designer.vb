<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmlogon
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOK As System.Windows.Forms.Button
    Public WithEvents txt_Password As System.Windows.Forms.TextBox
    Public WithEvents txt_user As System.Windows.Forms.TextBox
    Public WithEvents lbl_password As System.Windows.Forms.Label
    Public WithEvents lbl_user As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmlogon))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Picture1 = New System.Windows.Forms.PictureBox
        Me.txt_Password = New System.Windows.Forms.TextBox
        Me.txt_user = New System.Windows.Forms.TextBox
        Me.lbl_password = New System.Windows.Forms.Label
        Me.lbl_user = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblDAVE = New System.Windows.Forms.Label
        Me.lbl_help = New System.Windows.Forms.Label
        Me.Frame1.SuspendLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.AutoSize = True
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(369, 173)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(77, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "Cancel Logon")
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.AutoSize = True
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Location = New System.Drawing.Point(292, 173)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOK.Size = New System.Drawing.Size(77, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.btnOK, "Browse the Variables Included in Schema (Read Only)")
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Picture1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(0, 0)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(261, 106)
        Me.Frame1.TabIndex = 7
        Me.Frame1.TabStop = False
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Control
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
        Me.Picture1.Location = New System.Drawing.Point(4, 7)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(257, 98)
        Me.Picture1.TabIndex = 8
        Me.Picture1.TabStop = False
        '
        'txt_Password
        '
        Me.txt_Password.AcceptsReturn = True
        Me.txt_Password.AccessibleName = ""
        Me.txt_Password.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Password.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Password.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Password.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Password.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_Password.Location = New System.Drawing.Point(87, 149)
        Me.txt_Password.MaxLength = 8
        Me.txt_Password.Name = "txt_Password"
        Me.txt_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_Password.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Password.Size = New System.Drawing.Size(144, 20)
        Me.txt_Password.TabIndex = 1
        '
        'txt_user
        '
        Me.txt_user.AcceptsReturn = True
        Me.txt_user.AccessibleName = ""
        Me.txt_user.BackColor = System.Drawing.SystemColors.Window
        Me.txt_user.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_user.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_user.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_user.Location = New System.Drawing.Point(87, 118)
        Me.txt_user.MaxLength = 16
        Me.txt_user.Name = "txt_user"
        Me.txt_user.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_user.Size = New System.Drawing.Size(140, 20)
        Me.txt_user.TabIndex = 0
        '
        'lbl_password
        '
        Me.lbl_password.AutoSize = True
        Me.lbl_password.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_password.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_password.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_password.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_password.Location = New System.Drawing.Point(2, 154)
        Me.lbl_password.Name = "lbl_password"
        Me.lbl_password.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_password.Size = New System.Drawing.Size(65, 13)
        Me.lbl_password.TabIndex = 6
        Me.lbl_password.Text = "Password:"
        '
        'lbl_user
        '
        Me.lbl_user.AutoSize = True
        Me.lbl_user.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_user.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_user.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_user.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_user.Location = New System.Drawing.Point(2, 124)
        Me.lbl_user.Name = "lbl_user"
        Me.lbl_user.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_user.Size = New System.Drawing.Size(54, 13)
        Me.lbl_user.TabIndex = 5
        Me.lbl_user.Text = "User ID:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblDAVE)
        Me.GroupBox1.Location = New System.Drawing.Point(261, 0)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Size = New System.Drawing.Size(188, 106)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'lblDAVE
        '
        Me.lblDAVE.BackColor = System.Drawing.SystemColors.Control
        Me.lblDAVE.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDAVE.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDAVE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDAVE.Location = New System.Drawing.Point(6, 7)
        Me.lblDAVE.Name = "lblDAVE"
        Me.lblDAVE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDAVE.Size = New System.Drawing.Size(176, 96)
        Me.lblDAVE.TabIndex = 13
        Me.lblDAVE.Text = "CYVATRA QC"
        '
        'lbl_help
        '
        Me.lbl_help.AutoSize = True
        Me.lbl_help.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_help.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_help.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_help.Location = New System.Drawing.Point(2, 179)
        Me.lbl_help.Name = "lbl_help"
        Me.lbl_help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_help.Size = New System.Drawing.Size(290, 13)
        Me.lbl_help.TabIndex = 14
        Me.lbl_help.Text = "For Help please contact help@support.example"
        '
        'frmlogon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(448, 199)
        Me.Controls.Add(Me.lbl_help)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txt_Password)
        Me.Controls.Add(Me.txt_user)
        Me.Controls.Add(Me.lbl_password)
        Me.Controls.Add(Me.lbl_user)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.Name = "frmlogon"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Logon"
        Me.Frame1.ResumeLayout(False)
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents lblDAVE As System.Windows.Forms.Label
    Public WithEvents lbl_help As System.Windows.Forms.Label
End Class
