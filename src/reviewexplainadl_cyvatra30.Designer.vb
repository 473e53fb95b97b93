<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class reviewexplainadl_cyvatra30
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(reviewexplainadl_cyvatra30))
        Me.lbl_explain1 = New System.Windows.Forms.Label
        Me.txt_explain1 = New System.Windows.Forms.TextBox
        Me.btn_explain1 = New System.Windows.Forms.Button
        Me.btn_explain2 = New System.Windows.Forms.Button
        Me.txt_explain2 = New System.Windows.Forms.TextBox
        Me.lbl_explain2 = New System.Windows.Forms.Label
        Me.grp1 = New System.Windows.Forms.GroupBox
        Me.lbl1_4_4 = New System.Windows.Forms.Label
        Me.lbl1_4_3 = New System.Windows.Forms.Label
        Me.lbl1_4_2 = New System.Windows.Forms.Label
        Me.lbl1_4_1 = New System.Windows.Forms.Label
        Me.lbl1_3_4 = New System.Windows.Forms.Label
        Me.lbl1_3_3 = New System.Windows.Forms.Label
        Me.lbl1_3_2 = New System.Windows.Forms.Label
        Me.lbl1_3_1 = New System.Windows.Forms.Label
        Me.lbl1_2_4 = New System.Windows.Forms.Label
        Me.lbl1_2_3 = New System.Windows.Forms.Label
        Me.lbl1_2_2 = New System.Windows.Forms.Label
        Me.lbl1_2_1 = New System.Windows.Forms.Label
        Me.lbl1_1 = New System.Windows.Forms.Label
        Me.txt_jaws1 = New System.Windows.Forms.TextBox
        Me.lbl1_4 = New System.Windows.Forms.Label
        Me.lbl1_3 = New System.Windows.Forms.Label
        Me.lbl1_2 = New System.Windows.Forms.Label
        Me.grp2 = New System.Windows.Forms.GroupBox
        Me.txt_jaws2 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.btn_close = New System.Windows.Forms.Button
        Me.lbl1_2_5 = New System.Windows.Forms.Label
        Me.lbl1_3_5 = New System.Windows.Forms.Label
        Me.lbl1_4_5 = New System.Windows.Forms.Label
        Me.lble1_4_5 = New System.Windows.Forms.Label
        Me.lble1_3_5 = New System.Windows.Forms.Label
        Me.lble1_2_5 = New System.Windows.Forms.Label
        Me.lble1_4_4 = New System.Windows.Forms.Label
        Me.lble1_4_3 = New System.Windows.Forms.Label
        Me.lble1_4_2 = New System.Windows.Forms.Label
        Me.lble1_4_1 = New System.Windows.Forms.Label
        Me.lble1_3_4 = New System.Windows.Forms.Label
        Me.lble1_3_3 = New System.Windows.Forms.Label
        Me.lble1_3_2 = New System.Windows.Forms.Label
        Me.lble1_3_1 = New System.Windows.Forms.Label
        Me.lble1_2_4 = New System.Windows.Forms.Label
        Me.lble1_2_3 = New System.Windows.Forms.Label
        Me.lble1_2_2 = New System.Windows.Forms.Label
        Me.lble1_2_1 = New System.Windows.Forms.Label
        Me.lble1_1 = New System.Windows.Forms.Label
        Me.lble1_4 = New System.Windows.Forms.Label
        Me.lble1_3 = New System.Windows.Forms.Label
        Me.lble1_2 = New System.Windows.Forms.Label
        Me.lble1_4_6 = New System.Windows.Forms.Label
        Me.lble1_3_6 = New System.Windows.Forms.Label
        Me.lble1_2_6 = New System.Windows.Forms.Label
        Me.grp1.SuspendLayout()
        Me.grp2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl_explain1
        '
        Me.lbl_explain1.AutoSize = True
        Me.lbl_explain1.Location = New System.Drawing.Point(2, 2)
        Me.lbl_explain1.Name = "lbl_explain1"
        Me.lbl_explain1.Size = New System.Drawing.Size(183, 13)
        Me.lbl_explain1.TabIndex = 26
        Me.lbl_explain1.Text = "Original Assessment CYVATRA ADL Score"
        '
        'txt_explain1
        '
        Me.txt_explain1.AccessibleName = ""
        Me.txt_explain1.Location = New System.Drawing.Point(186, 2)
        Me.txt_explain1.MaxLength = 16
        Me.txt_explain1.Name = "txt_explain1"
        Me.txt_explain1.ReadOnly = True
        Me.txt_explain1.Size = New System.Drawing.Size(66, 20)
        Me.txt_explain1.TabIndex = 27
        '
        'btn_explain1
        '
        Me.btn_explain1.AutoSize = True
        Me.btn_explain1.CausesValidation = False
        Me.btn_explain1.Location = New System.Drawing.Point(258, 2)
        Me.btn_explain1.Name = "btn_explain1"
        Me.btn_explain1.Size = New System.Drawing.Size(60, 23)
        Me.btn_explain1.TabIndex = 28
        Me.btn_explain1.Text = "Explain"
        Me.btn_explain1.UseVisualStyleBackColor = True
        '
        'btn_explain2
        '
        Me.btn_explain2.AutoSize = True
        Me.btn_explain2.CausesValidation = False
        Me.btn_explain2.Location = New System.Drawing.Point(563, 2)
        Me.btn_explain2.Name = "btn_explain2"
        Me.btn_explain2.Size = New System.Drawing.Size(60, 23)
        Me.btn_explain2.TabIndex = 31
        Me.btn_explain2.Text = "Explain"
        Me.btn_explain2.UseVisualStyleBackColor = True
        '
        'txt_explain2
        '
        Me.txt_explain2.AccessibleName = ""
        Me.txt_explain2.Location = New System.Drawing.Point(494, 2)
        Me.txt_explain2.MaxLength = 16
        Me.txt_explain2.Name = "txt_explain2"
        Me.txt_explain2.ReadOnly = True
        Me.txt_explain2.Size = New System.Drawing.Size(66, 20)
        Me.txt_explain2.TabIndex = 30
        '
        'lbl_explain2
        '
        Me.lbl_explain2.AutoSize = True
        Me.lbl_explain2.Location = New System.Drawing.Point(311, 2)
        Me.lbl_explain2.Name = "lbl_explain2"
        Me.lbl_explain2.Size = New System.Drawing.Size(184, 13)
        Me.lbl_explain2.TabIndex = 29
        Me.lbl_explain2.Text = "Review Assessment CYVATRA ADL Score"
        '
        'grp1
        '
        Me.grp1.AutoSize = True
        Me.grp1.Controls.Add(Me.lbl1_4_5)
        Me.grp1.Controls.Add(Me.lbl1_3_5)
        Me.grp1.Controls.Add(Me.lbl1_2_5)
        Me.grp1.Controls.Add(Me.lbl1_4_4)
        Me.grp1.Controls.Add(Me.lbl1_4_3)
        Me.grp1.Controls.Add(Me.lbl1_4_2)
        Me.grp1.Controls.Add(Me.lbl1_4_1)
        Me.grp1.Controls.Add(Me.lbl1_3_4)
        Me.grp1.Controls.Add(Me.lbl1_3_3)
        Me.grp1.Controls.Add(Me.lbl1_3_2)
        Me.grp1.Controls.Add(Me.lbl1_3_1)
        Me.grp1.Controls.Add(Me.lbl1_2_4)
        Me.grp1.Controls.Add(Me.lbl1_2_3)
        Me.grp1.Controls.Add(Me.lbl1_2_2)
        Me.grp1.Controls.Add(Me.lbl1_2_1)
        Me.grp1.Controls.Add(Me.lbl1_1)
        Me.grp1.Controls.Add(Me.txt_jaws1)
        Me.grp1.Controls.Add(Me.lbl1_4)
        Me.grp1.Controls.Add(Me.lbl1_3)
        Me.grp1.Controls.Add(Me.lbl1_2)
        Me.grp1.Location = New System.Drawing.Point(4, 26)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(608, 180)
        Me.grp1.TabIndex = 32
        Me.grp1.TabStop = False
        Me.grp1.Text = "Bed mobility, Transfer and Toilet Use Index Scores Algorithm"
        '
        'lbl1_4_4
        '
        Me.lbl1_4_4.AutoSize = True
        Me.lbl1_4_4.Location = New System.Drawing.Point(360, 138)
        Me.lbl1_4_4.Name = "lbl1_4_4"
        Me.lbl1_4_4.Size = New System.Drawing.Size(13, 13)
        Me.lbl1_4_4.TabIndex = 43
        Me.lbl1_4_4.Text = "3"
        '
        'lbl1_4_3
        '
        Me.lbl1_4_3.AutoSize = True
        Me.lbl1_4_3.Location = New System.Drawing.Point(360, 125)
        Me.lbl1_4_3.Name = "lbl1_4_3"
        Me.lbl1_4_3.Size = New System.Drawing.Size(13, 13)
        Me.lbl1_4_3.TabIndex = 42
        Me.lbl1_4_3.Text = "2"
        '
        'lbl1_4_2
        '
        Me.lbl1_4_2.AutoSize = True
        Me.lbl1_4_2.Location = New System.Drawing.Point(360, 112)
        Me.lbl1_4_2.Name = "lbl1_4_2"
        Me.lbl1_4_2.Size = New System.Drawing.Size(13, 13)
        Me.lbl1_4_2.TabIndex = 41
        Me.lbl1_4_2.Text = "1"
        '
        'lbl1_4_1
        '
        Me.lbl1_4_1.AutoSize = True
        Me.lbl1_4_1.Location = New System.Drawing.Point(360, 99)
        Me.lbl1_4_1.Name = "lbl1_4_1"
        Me.lbl1_4_1.Size = New System.Drawing.Size(13, 13)
        Me.lbl1_4_1.TabIndex = 40
        Me.lbl1_4_1.Text = "0"
        '
        'lbl1_3_4
        '
        Me.lbl1_3_4.AutoSize = True
        Me.lbl1_3_4.Location = New System.Drawing.Point(201, 138)
        Me.lbl1_3_4.Name = "lbl1_3_4"
        Me.lbl1_3_4.Size = New System.Drawing.Size(13, 13)
        Me.lbl1_3_4.TabIndex = 39
        Me.lbl1_3_4.Text = "3"
        '
        'lbl1_3_3
        '
        Me.lbl1_3_3.AutoSize = True
        Me.lbl1_3_3.Location = New System.Drawing.Point(201, 125)
        Me.lbl1_3_3.Name = "lbl1_3_3"
        Me.lbl1_3_3.Size = New System.Drawing.Size(55, 13)
        Me.lbl1_3_3.TabIndex = 38
        Me.lbl1_3_3.Text = "-, 0, 1 or 2"
        '
        'lbl1_3_2
        '
        Me.lbl1_3_2.AutoSize = True
        Me.lbl1_3_2.Location = New System.Drawing.Point(201, 112)
        Me.lbl1_3_2.Name = "lbl1_3_2"
        Me.lbl1_3_2.Size = New System.Drawing.Size(47, 13)
        Me.lbl1_3_2.TabIndex = 37
        Me.lbl1_3_2.Text = "anything"
        '
        'lbl1_3_1
        '
        Me.lbl1_3_1.AutoSize = True
        Me.lbl1_3_1.Location = New System.Drawing.Point(201, 99)
        Me.lbl1_3_1.Name = "lbl1_3_1"
        Me.lbl1_3_1.Size = New System.Drawing.Size(47, 13)
        Me.lbl1_3_1.TabIndex = 36
        Me.lbl1_3_1.Text = "anything"
        '
        'lbl1_2_4
        '
        Me.lbl1_2_4.AutoSize = True
        Me.lbl1_2_4.Location = New System.Drawing.Point(24, 138)
        Me.lbl1_2_4.Name = "lbl1_2_4"
        Me.lbl1_2_4.Size = New System.Drawing.Size(13, 13)
        Me.lbl1_2_4.TabIndex = 35
        Me.lbl1_2_4.Text = "4"
        '
        'lbl1_2_3
        '
        Me.lbl1_2_3.AutoSize = True
        Me.lbl1_2_3.Location = New System.Drawing.Point(24, 125)
        Me.lbl1_2_3.Name = "lbl1_2_3"
        Me.lbl1_2_3.Size = New System.Drawing.Size(13, 13)
        Me.lbl1_2_3.TabIndex = 34
        Me.lbl1_2_3.Text = "3"
        '
        'lbl1_2_2
        '
        Me.lbl1_2_2.AutoSize = True
        Me.lbl1_2_2.Location = New System.Drawing.Point(24, 112)
        Me.lbl1_2_2.Name = "lbl1_2_2"
        Me.lbl1_2_2.Size = New System.Drawing.Size(13, 13)
        Me.lbl1_2_2.TabIndex = 33
        Me.lbl1_2_2.Text = "2"
        '
        'lbl1_2_1
        '
        Me.lbl1_2_1.AutoSize = True
        Me.lbl1_2_1.Location = New System.Drawing.Point(24, 99)
        Me.lbl1_2_1.Name = "lbl1_2_1"
        Me.lbl1_2_1.Size = New System.Drawing.Size(67, 13)
        Me.lbl1_2_1.TabIndex = 32
        Me.lbl1_2_1.Text = "-, 0, 1, 7 or 8"
        '
        'lbl1_1
        '
        Me.lbl1_1.AutoSize = True
        Me.lbl1_1.Location = New System.Drawing.Point(7, 16)
        Me.lbl1_1.Name = "lbl1_1"
        Me.lbl1_1.Size = New System.Drawing.Size(334, 65)
        Me.lbl1_1.TabIndex = 27
        Me.lbl1_1.Text = resources.GetString("lbl1_1.Text")
        '
        'txt_jaws1
        '
        Me.txt_jaws1.AccessibleName = ""
        Me.txt_jaws1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_jaws1.Location = New System.Drawing.Point(9, 16)
        Me.txt_jaws1.MaxLength = 16
        Me.txt_jaws1.Name = "txt_jaws1"
        Me.txt_jaws1.ReadOnly = True
        Me.txt_jaws1.Size = New System.Drawing.Size(39, 13)
        Me.txt_jaws1.TabIndex = 31
        '
        'lbl1_4
        '
        Me.lbl1_4.AutoSize = True
        Me.lbl1_4.Location = New System.Drawing.Point(323, 86)
        Me.lbl1_4.Name = "lbl1_4"
        Me.lbl1_4.Size = New System.Drawing.Size(101, 13)
        Me.lbl1_4.TabIndex = 30
        Me.lbl1_4.Text = "THEN ADL Score ="
        '
        'lbl1_3
        '
        Me.lbl1_3.AutoSize = True
        Me.lbl1_3.Location = New System.Drawing.Point(159, 86)
        Me.lbl1_3.Name = "lbl1_3"
        Me.lbl1_3.Size = New System.Drawing.Size(158, 13)
        Me.lbl1_3.TabIndex = 29
        Me.lbl1_3.Text = "AND support provided variable="
        '
        'lbl1_2
        '
        Me.lbl1_2.AutoSize = True
        Me.lbl1_2.Location = New System.Drawing.Point(7, 86)
        Me.lbl1_2.Name = "lbl1_2"
        Me.lbl1_2.Size = New System.Drawing.Size(143, 13)
        Me.lbl1_2.TabIndex = 28
        Me.lbl1_2.Text = "IF self performance variable="
        '
        'grp2
        '
        Me.grp2.AutoSize = True
        Me.grp2.Controls.Add(Me.lble1_4_6)
        Me.grp2.Controls.Add(Me.lble1_3_6)
        Me.grp2.Controls.Add(Me.lble1_2_6)
        Me.grp2.Controls.Add(Me.lble1_4_5)
        Me.grp2.Controls.Add(Me.lble1_3_5)
        Me.grp2.Controls.Add(Me.lble1_2_5)
        Me.grp2.Controls.Add(Me.lble1_4_4)
        Me.grp2.Controls.Add(Me.lble1_4_3)
        Me.grp2.Controls.Add(Me.lble1_4_2)
        Me.grp2.Controls.Add(Me.lble1_4_1)
        Me.grp2.Controls.Add(Me.lble1_3_4)
        Me.grp2.Controls.Add(Me.lble1_3_3)
        Me.grp2.Controls.Add(Me.lble1_3_2)
        Me.grp2.Controls.Add(Me.lble1_3_1)
        Me.grp2.Controls.Add(Me.lble1_2_4)
        Me.grp2.Controls.Add(Me.lble1_2_3)
        Me.grp2.Controls.Add(Me.lble1_2_2)
        Me.grp2.Controls.Add(Me.lble1_2_1)
        Me.grp2.Controls.Add(Me.lble1_1)
        Me.grp2.Controls.Add(Me.lble1_4)
        Me.grp2.Controls.Add(Me.lble1_3)
        Me.grp2.Controls.Add(Me.lble1_2)
        Me.grp2.Controls.Add(Me.txt_jaws2)
        Me.grp2.Location = New System.Drawing.Point(4, 208)
        Me.grp2.Name = "grp2"
        Me.grp2.Size = New System.Drawing.Size(608, 171)
        Me.grp2.TabIndex = 33
        Me.grp2.TabStop = False
        Me.grp2.Text = "Eating Index Score"
        '
        'txt_jaws2
        '
        Me.txt_jaws2.AccessibleName = ""
        Me.txt_jaws2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_jaws2.Location = New System.Drawing.Point(10, 16)
        Me.txt_jaws2.MaxLength = 16
        Me.txt_jaws2.Name = "txt_jaws2"
        Me.txt_jaws2.ReadOnly = True
        Me.txt_jaws2.Size = New System.Drawing.Size(39, 13)
        Me.txt_jaws2.TabIndex = 33
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(2, 394)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(556, 13)
        Me.lbl3.TabIndex = 34
        Me.lbl3.Text = "ADL Index Score = Bed Mobility Index Score + Transfer Index Score + Toilet Use In" & _
            "dex Score   + Eating Index Score"
        '
        'btn_close
        '
        Me.btn_close.AutoSize = True
        Me.btn_close.CausesValidation = False
        Me.btn_close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_close.Location = New System.Drawing.Point(539, 410)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Size = New System.Drawing.Size(74, 23)
        Me.btn_close.TabIndex = 35
        Me.btn_close.Text = "Close"
        Me.btn_close.UseVisualStyleBackColor = True
        '
        'lbl1_2_5
        '
        Me.lbl1_2_5.AutoSize = True
        Me.lbl1_2_5.Location = New System.Drawing.Point(24, 151)
        Me.lbl1_2_5.Name = "lbl1_2_5"
        Me.lbl1_2_5.Size = New System.Drawing.Size(34, 13)
        Me.lbl1_2_5.TabIndex = 44
        Me.lbl1_2_5.Text = "3 or 4"
        '
        'lbl1_3_5
        '
        Me.lbl1_3_5.AutoSize = True
        Me.lbl1_3_5.Location = New System.Drawing.Point(201, 151)
        Me.lbl1_3_5.Name = "lbl1_3_5"
        Me.lbl1_3_5.Size = New System.Drawing.Size(13, 13)
        Me.lbl1_3_5.TabIndex = 45
        Me.lbl1_3_5.Text = "4"
        '
        'lbl1_4_5
        '
        Me.lbl1_4_5.AutoSize = True
        Me.lbl1_4_5.Location = New System.Drawing.Point(360, 151)
        Me.lbl1_4_5.Name = "lbl1_4_5"
        Me.lbl1_4_5.Size = New System.Drawing.Size(13, 13)
        Me.lbl1_4_5.TabIndex = 46
        Me.lbl1_4_5.Text = "4"
        '
        'lble1_4_5
        '
        Me.lble1_4_5.AutoSize = True
        Me.lble1_4_5.Location = New System.Drawing.Point(360, 129)
        Me.lble1_4_5.Name = "lble1_4_5"
        Me.lble1_4_5.Size = New System.Drawing.Size(13, 13)
        Me.lble1_4_5.TabIndex = 65
        Me.lble1_4_5.Text = "2"
        '
        'lble1_3_5
        '
        Me.lble1_3_5.AutoSize = True
        Me.lble1_3_5.Location = New System.Drawing.Point(201, 129)
        Me.lble1_3_5.Name = "lble1_3_5"
        Me.lble1_3_5.Size = New System.Drawing.Size(43, 13)
        Me.lble1_3_5.TabIndex = 64
        Me.lble1_3_5.Text = "-, 0 or 1"
        '
        'lble1_2_5
        '
        Me.lble1_2_5.AutoSize = True
        Me.lble1_2_5.Location = New System.Drawing.Point(24, 129)
        Me.lble1_2_5.Name = "lble1_2_5"
        Me.lble1_2_5.Size = New System.Drawing.Size(13, 13)
        Me.lble1_2_5.TabIndex = 63
        Me.lble1_2_5.Text = "4"
        '
        'lble1_4_4
        '
        Me.lble1_4_4.AutoSize = True
        Me.lble1_4_4.Location = New System.Drawing.Point(360, 116)
        Me.lble1_4_4.Name = "lble1_4_4"
        Me.lble1_4_4.Size = New System.Drawing.Size(13, 13)
        Me.lble1_4_4.TabIndex = 62
        Me.lble1_4_4.Text = "3"
        '
        'lble1_4_3
        '
        Me.lble1_4_3.AutoSize = True
        Me.lble1_4_3.Location = New System.Drawing.Point(360, 103)
        Me.lble1_4_3.Name = "lble1_4_3"
        Me.lble1_4_3.Size = New System.Drawing.Size(13, 13)
        Me.lble1_4_3.TabIndex = 61
        Me.lble1_4_3.Text = "2"
        '
        'lble1_4_2
        '
        Me.lble1_4_2.AutoSize = True
        Me.lble1_4_2.Location = New System.Drawing.Point(360, 90)
        Me.lble1_4_2.Name = "lble1_4_2"
        Me.lble1_4_2.Size = New System.Drawing.Size(13, 13)
        Me.lble1_4_2.TabIndex = 60
        Me.lble1_4_2.Text = "2"
        '
        'lble1_4_1
        '
        Me.lble1_4_1.AutoSize = True
        Me.lble1_4_1.Location = New System.Drawing.Point(360, 77)
        Me.lble1_4_1.Name = "lble1_4_1"
        Me.lble1_4_1.Size = New System.Drawing.Size(13, 13)
        Me.lble1_4_1.TabIndex = 59
        Me.lble1_4_1.Text = "0"
        '
        'lble1_3_4
        '
        Me.lble1_3_4.AutoSize = True
        Me.lble1_3_4.Location = New System.Drawing.Point(201, 116)
        Me.lble1_3_4.Name = "lble1_3_4"
        Me.lble1_3_4.Size = New System.Drawing.Size(34, 13)
        Me.lble1_3_4.TabIndex = 58
        Me.lble1_3_4.Text = "2 or 3"
        '
        'lble1_3_3
        '
        Me.lble1_3_3.AutoSize = True
        Me.lble1_3_3.Location = New System.Drawing.Point(201, 103)
        Me.lble1_3_3.Name = "lble1_3_3"
        Me.lble1_3_3.Size = New System.Drawing.Size(43, 13)
        Me.lble1_3_3.TabIndex = 57
        Me.lble1_3_3.Text = "-, 0 or 1"
        '
        'lble1_3_2
        '
        Me.lble1_3_2.AutoSize = True
        Me.lble1_3_2.Location = New System.Drawing.Point(201, 90)
        Me.lble1_3_2.Name = "lble1_3_2"
        Me.lble1_3_2.Size = New System.Drawing.Size(34, 13)
        Me.lble1_3_2.TabIndex = 56
        Me.lble1_3_2.Text = "2 or 3"
        '
        'lble1_3_1
        '
        Me.lble1_3_1.AutoSize = True
        Me.lble1_3_1.Location = New System.Drawing.Point(201, 77)
        Me.lble1_3_1.Name = "lble1_3_1"
        Me.lble1_3_1.Size = New System.Drawing.Size(55, 13)
        Me.lble1_3_1.TabIndex = 55
        Me.lble1_3_1.Text = "-, 0, 1 or 8"
        '
        'lble1_2_4
        '
        Me.lble1_2_4.AutoSize = True
        Me.lble1_2_4.Location = New System.Drawing.Point(24, 116)
        Me.lble1_2_4.Name = "lble1_2_4"
        Me.lble1_2_4.Size = New System.Drawing.Size(13, 13)
        Me.lble1_2_4.TabIndex = 54
        Me.lble1_2_4.Text = "3"
        '
        'lble1_2_3
        '
        Me.lble1_2_3.AutoSize = True
        Me.lble1_2_3.Location = New System.Drawing.Point(24, 103)
        Me.lble1_2_3.Name = "lble1_2_3"
        Me.lble1_2_3.Size = New System.Drawing.Size(13, 13)
        Me.lble1_2_3.TabIndex = 53
        Me.lble1_2_3.Text = "3"
        '
        'lble1_2_2
        '
        Me.lble1_2_2.AutoSize = True
        Me.lble1_2_2.Location = New System.Drawing.Point(24, 90)
        Me.lble1_2_2.Name = "lble1_2_2"
        Me.lble1_2_2.Size = New System.Drawing.Size(79, 13)
        Me.lble1_2_2.TabIndex = 52
        Me.lble1_2_2.Text = "-, 0, 1, 2, 7 or 8"
        '
        'lble1_2_1
        '
        Me.lble1_2_1.AutoSize = True
        Me.lble1_2_1.Location = New System.Drawing.Point(24, 77)
        Me.lble1_2_1.Name = "lble1_2_1"
        Me.lble1_2_1.Size = New System.Drawing.Size(79, 13)
        Me.lble1_2_1.TabIndex = 51
        Me.lble1_2_1.Text = "-, 0, 1, 2, 7 or 8"
        '
        'lble1_1
        '
        Me.lble1_1.AutoSize = True
        Me.lble1_1.Location = New System.Drawing.Point(8, 16)
        Me.lble1_1.Name = "lble1_1"
        Me.lble1_1.Size = New System.Drawing.Size(320, 39)
        Me.lble1_1.TabIndex = 47
        Me.lble1_1.Text = "For the pair of variables below, calculate the ADL score as follows:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Eating " & _
            "(G0110H1-self performance, G0110H2- support provided)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lble1_4
        '
        Me.lble1_4.AutoSize = True
        Me.lble1_4.Location = New System.Drawing.Point(323, 64)
        Me.lble1_4.Name = "lble1_4"
        Me.lble1_4.Size = New System.Drawing.Size(101, 13)
        Me.lble1_4.TabIndex = 50
        Me.lble1_4.Text = "THEN ADL Score ="
        '
        'lble1_3
        '
        Me.lble1_3.AutoSize = True
        Me.lble1_3.Location = New System.Drawing.Point(159, 64)
        Me.lble1_3.Name = "lble1_3"
        Me.lble1_3.Size = New System.Drawing.Size(158, 13)
        Me.lble1_3.TabIndex = 49
        Me.lble1_3.Text = "AND support provided variable="
        '
        'lble1_2
        '
        Me.lble1_2.AutoSize = True
        Me.lble1_2.Location = New System.Drawing.Point(7, 64)
        Me.lble1_2.Name = "lble1_2"
        Me.lble1_2.Size = New System.Drawing.Size(143, 13)
        Me.lble1_2.TabIndex = 48
        Me.lble1_2.Text = "IF self performance variable="
        '
        'lble1_4_6
        '
        Me.lble1_4_6.AutoSize = True
        Me.lble1_4_6.Location = New System.Drawing.Point(360, 142)
        Me.lble1_4_6.Name = "lble1_4_6"
        Me.lble1_4_6.Size = New System.Drawing.Size(13, 13)
        Me.lble1_4_6.TabIndex = 68
        Me.lble1_4_6.Text = "4"
        '
        'lble1_3_6
        '
        Me.lble1_3_6.AutoSize = True
        Me.lble1_3_6.Location = New System.Drawing.Point(201, 142)
        Me.lble1_3_6.Name = "lble1_3_6"
        Me.lble1_3_6.Size = New System.Drawing.Size(34, 13)
        Me.lble1_3_6.TabIndex = 67
        Me.lble1_3_6.Text = "2 or 3"
        '
        'lble1_2_6
        '
        Me.lble1_2_6.AutoSize = True
        Me.lble1_2_6.Location = New System.Drawing.Point(24, 142)
        Me.lble1_2_6.Name = "lble1_2_6"
        Me.lble1_2_6.Size = New System.Drawing.Size(13, 13)
        Me.lble1_2_6.TabIndex = 66
        Me.lble1_2_6.Text = "4"
        '
        'reviewexplainadl_cyvatra30
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(614, 436)
        Me.Controls.Add(Me.btn_close)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.grp2)
        Me.Controls.Add(Me.btn_explain2)
        Me.Controls.Add(Me.txt_explain2)
        Me.Controls.Add(Me.lbl_explain2)
        Me.Controls.Add(Me.btn_explain1)
        Me.Controls.Add(Me.txt_explain1)
        Me.Controls.Add(Me.lbl_explain1)
        Me.Controls.Add(Me.grp1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "reviewexplainadl_cyvatra30"
        Me.Text = "Explain CYVATRA30 ADL Score Window"
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.grp2.ResumeLayout(False)
        Me.grp2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_explain1 As System.Windows.Forms.Label
    Friend WithEvents txt_explain1 As System.Windows.Forms.TextBox
    Friend WithEvents btn_explain1 As System.Windows.Forms.Button
    Friend WithEvents btn_explain2 As System.Windows.Forms.Button
    Friend WithEvents txt_explain2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_explain2 As System.Windows.Forms.Label
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl1_2 As System.Windows.Forms.Label
    Friend WithEvents lbl1_1 As System.Windows.Forms.Label
    Friend WithEvents lbl1_4 As System.Windows.Forms.Label
    Friend WithEvents lbl1_3 As System.Windows.Forms.Label
    Friend WithEvents grp2 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents txt_jaws1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_jaws2 As System.Windows.Forms.TextBox
    Friend WithEvents btn_close As System.Windows.Forms.Button
    Friend WithEvents lbl1_2_4 As System.Windows.Forms.Label
    Friend WithEvents lbl1_2_3 As System.Windows.Forms.Label
    Friend WithEvents lbl1_2_2 As System.Windows.Forms.Label
    Friend WithEvents lbl1_2_1 As System.Windows.Forms.Label
    Friend WithEvents lbl1_4_4 As System.Windows.Forms.Label
    Friend WithEvents lbl1_4_3 As System.Windows.Forms.Label
    Friend WithEvents lbl1_4_2 As System.Windows.Forms.Label
    Friend WithEvents lbl1_4_1 As System.Windows.Forms.Label
    Friend WithEvents lbl1_3_4 As System.Windows.Forms.Label
    Friend WithEvents lbl1_3_3 As System.Windows.Forms.Label
    Friend WithEvents lbl1_3_2 As System.Windows.Forms.Label
    Friend WithEvents lbl1_3_1 As System.Windows.Forms.Label
    Friend WithEvents lbl1_2_5 As System.Windows.Forms.Label
    Friend WithEvents lbl1_3_5 As System.Windows.Forms.Label
    Friend WithEvents lbl1_4_5 As System.Windows.Forms.Label
    Friend WithEvents lble1_4_6 As System.Windows.Forms.Label
    Friend WithEvents lble1_3_6 As System.Windows.Forms.Label
    Friend WithEvents lble1_2_6 As System.Windows.Forms.Label
    Friend WithEvents lble1_4_5 As System.Windows.Forms.Label
    Friend WithEvents lble1_3_5 As System.Windows.Forms.Label
    Friend WithEvents lble1_2_5 As System.Windows.Forms.Label
    Friend WithEvents lble1_4_4 As System.Windows.Forms.Label
    Friend WithEvents lble1_4_3 As System.Windows.Forms.Label
    Friend WithEvents lble1_4_2 As System.Windows.Forms.Label
    Friend WithEvents lble1_4_1 As System.Windows.Forms.Label
    Friend WithEvents lble1_3_4 As System.Windows.Forms.Label
    Friend WithEvents lble1_3_3 As System.Windows.Forms.Label
    Friend WithEvents lble1_3_2 As System.Windows.Forms.Label
    Friend WithEvents lble1_3_1 As System.Windows.Forms.Label
    Friend WithEvents lble1_2_4 As System.Windows.Forms.Label
    Friend WithEvents lble1_2_3 As System.Windows.Forms.Label
    Friend WithEvents lble1_2_2 As System.Windows.Forms.Label
    Friend WithEvents lble1_2_1 As System.Windows.Forms.Label
    Friend WithEvents lble1_1 As System.Windows.Forms.Label
    Friend WithEvents lble1_4 As System.Windows.Forms.Label
    Friend WithEvents lble1_3 As System.Windows.Forms.Label
    Friend WithEvents lble1_2 As System.Windows.Forms.Label
End Class
