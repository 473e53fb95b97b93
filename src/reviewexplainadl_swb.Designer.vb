<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class reviewexplainadl_swb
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(reviewexplainadl_swb))
        Me.lbl_explain1 = New System.Windows.Forms.Label()
        Me.txt_explain1 = New System.Windows.Forms.TextBox()
        Me.btn_explain1 = New System.Windows.Forms.Button()
        Me.btn_explain2 = New System.Windows.Forms.Button()
        Me.txt_explain2 = New System.Windows.Forms.TextBox()
        Me.lbl_explain2 = New System.Windows.Forms.Label()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.lbl1_4_4 = New System.Windows.Forms.Label()
        Me.lbl1_4_3 = New System.Windows.Forms.Label()
        Me.lbl1_4_2 = New System.Windows.Forms.Label()
        Me.lbl1_4_1 = New System.Windows.Forms.Label()
        Me.lbl1_3_4 = New System.Windows.Forms.Label()
        Me.lbl1_3_3 = New System.Windows.Forms.Label()
        Me.lbl1_3_2 = New System.Windows.Forms.Label()
        Me.lbl1_3_1 = New System.Windows.Forms.Label()
        Me.lbl1_2_4 = New System.Windows.Forms.Label()
        Me.lbl1_2_3 = New System.Windows.Forms.Label()
        Me.lbl1_2_2 = New System.Windows.Forms.Label()
        Me.lbl1_2_1 = New System.Windows.Forms.Label()
        Me.lbl1_1 = New System.Windows.Forms.Label()
        Me.txt_jaws1 = New System.Windows.Forms.TextBox()
        Me.lbl1_4 = New System.Windows.Forms.Label()
        Me.lbl1_3 = New System.Windows.Forms.Label()
        Me.lbl1_2 = New System.Windows.Forms.Label()
        Me.grp2 = New System.Windows.Forms.GroupBox()
        Me.lbl2_5 = New System.Windows.Forms.Label()
        Me.lbl2_6_3 = New System.Windows.Forms.Label()
        Me.lbl2_6_2 = New System.Windows.Forms.Label()
        Me.lbl2_6_1 = New System.Windows.Forms.Label()
        Me.lbl2_5_3 = New System.Windows.Forms.Label()
        Me.lbl2_5_2 = New System.Windows.Forms.Label()
        Me.lbl2_5_1 = New System.Windows.Forms.Label()
        Me.lbl2_1 = New System.Windows.Forms.Label()
        Me.txt_jaws2 = New System.Windows.Forms.TextBox()
        Me.lbl2_6 = New System.Windows.Forms.Label()
        Me.lbl2_5head = New System.Windows.Forms.Label()
        Me.lbl2_4 = New System.Windows.Forms.Label()
        Me.lbl2_3 = New System.Windows.Forms.Label()
        Me.lbl2_2 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.btn_close = New System.Windows.Forms.Button()
        Me.grp1.SuspendLayout()
        Me.grp2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl_explain1
        '
        Me.lbl_explain1.AutoSize = True
        Me.lbl_explain1.Location = New System.Drawing.Point(2, 2)
        Me.lbl_explain1.Name = "lbl_explain1"
        Me.lbl_explain1.Size = New System.Drawing.Size(184, 13)
        Me.lbl_explain1.TabIndex = 26
        Me.lbl_explain1.Text = "Original Assessment SWB ADL Score"
        '
        'txt_explain1
        '
        Me.txt_explain1.AccessibleName = ""
        Me.txt_explain1.Location = New System.Drawing.Point(190, 2)
        Me.txt_explain1.MaxLength = 16
        Me.txt_explain1.Name = "txt_explain1"
        Me.txt_explain1.ReadOnly = True
        Me.txt_explain1.Size = New System.Drawing.Size(68, 20)
        Me.txt_explain1.TabIndex = 27
        '
        'btn_explain1
        '
        Me.btn_explain1.AutoSize = True
        Me.btn_explain1.CausesValidation = False
        Me.btn_explain1.Location = New System.Drawing.Point(264, 2)
        Me.btn_explain1.Name = "btn_explain1"
        Me.btn_explain1.Size = New System.Drawing.Size(51, 23)
        Me.btn_explain1.TabIndex = 28
        Me.btn_explain1.Text = "Explain"
        Me.btn_explain1.UseVisualStyleBackColor = True
        '
        'btn_explain2
        '
        Me.btn_explain2.AutoSize = True
        Me.btn_explain2.CausesValidation = False
        Me.btn_explain2.Location = New System.Drawing.Point(565, 2)
        Me.btn_explain2.Name = "btn_explain2"
        Me.btn_explain2.Size = New System.Drawing.Size(51, 23)
        Me.btn_explain2.TabIndex = 31
        Me.btn_explain2.Text = "Explain"
        Me.btn_explain2.UseVisualStyleBackColor = True
        '
        'txt_explain2
        '
        Me.txt_explain2.AccessibleName = ""
        Me.txt_explain2.Location = New System.Drawing.Point(496, 2)
        Me.txt_explain2.MaxLength = 16
        Me.txt_explain2.Name = "txt_explain2"
        Me.txt_explain2.ReadOnly = True
        Me.txt_explain2.Size = New System.Drawing.Size(68, 20)
        Me.txt_explain2.TabIndex = 30
        '
        'lbl_explain2
        '
        Me.lbl_explain2.AutoSize = True
        Me.lbl_explain2.Location = New System.Drawing.Point(315, 2)
        Me.lbl_explain2.Name = "lbl_explain2"
        Me.lbl_explain2.Size = New System.Drawing.Size(185, 13)
        Me.lbl_explain2.TabIndex = 29
        Me.lbl_explain2.Text = "Review Assessment SWB ADL Score"
        '
        'grp1
        '
        Me.grp1.AutoSize = True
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
        Me.grp1.Size = New System.Drawing.Size(610, 167)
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
        Me.lbl1_4_4.Text = "5"
        '
        'lbl1_4_3
        '
        Me.lbl1_4_3.AutoSize = True
        Me.lbl1_4_3.Location = New System.Drawing.Point(360, 125)
        Me.lbl1_4_3.Name = "lbl1_4_3"
        Me.lbl1_4_3.Size = New System.Drawing.Size(13, 13)
        Me.lbl1_4_3.TabIndex = 42
        Me.lbl1_4_3.Text = "4"
        '
        'lbl1_4_2
        '
        Me.lbl1_4_2.AutoSize = True
        Me.lbl1_4_2.Location = New System.Drawing.Point(360, 112)
        Me.lbl1_4_2.Name = "lbl1_4_2"
        Me.lbl1_4_2.Size = New System.Drawing.Size(13, 13)
        Me.lbl1_4_2.TabIndex = 41
        Me.lbl1_4_2.Text = "3"
        '
        'lbl1_4_1
        '
        Me.lbl1_4_1.AutoSize = True
        Me.lbl1_4_1.Location = New System.Drawing.Point(360, 99)
        Me.lbl1_4_1.Name = "lbl1_4_1"
        Me.lbl1_4_1.Size = New System.Drawing.Size(13, 13)
        Me.lbl1_4_1.TabIndex = 40
        Me.lbl1_4_1.Text = "1"
        '
        'lbl1_3_4
        '
        Me.lbl1_3_4.AutoSize = True
        Me.lbl1_3_4.Location = New System.Drawing.Point(201, 138)
        Me.lbl1_3_4.Name = "lbl1_3_4"
        Me.lbl1_3_4.Size = New System.Drawing.Size(34, 13)
        Me.lbl1_3_4.TabIndex = 39
        Me.lbl1_3_4.Text = "3 or 8"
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
        Me.lbl1_2_4.Size = New System.Drawing.Size(46, 13)
        Me.lbl1_2_4.TabIndex = 35
        Me.lbl1_2_4.Text = "3, 4 or 8"
        '
        'lbl1_2_3
        '
        Me.lbl1_2_3.AutoSize = True
        Me.lbl1_2_3.Location = New System.Drawing.Point(24, 125)
        Me.lbl1_2_3.Name = "lbl1_2_3"
        Me.lbl1_2_3.Size = New System.Drawing.Size(46, 13)
        Me.lbl1_2_3.TabIndex = 34
        Me.lbl1_2_3.Text = "3, 4 or 8"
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
        Me.lbl1_2_1.Size = New System.Drawing.Size(43, 13)
        Me.lbl1_2_1.TabIndex = 32
        Me.lbl1_2_1.Text = "-, 0 or 1"
        '
        'lbl1_1
        '
        Me.lbl1_1.AutoSize = True
        Me.lbl1_1.Location = New System.Drawing.Point(7, 16)
        Me.lbl1_1.Name = "lbl1_1"
        Me.lbl1_1.Size = New System.Drawing.Size(329, 65)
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
        Me.grp2.Controls.Add(Me.lbl2_5)
        Me.grp2.Controls.Add(Me.lbl2_6_3)
        Me.grp2.Controls.Add(Me.lbl2_6_2)
        Me.grp2.Controls.Add(Me.lbl2_6_1)
        Me.grp2.Controls.Add(Me.lbl2_5_3)
        Me.grp2.Controls.Add(Me.lbl2_5_2)
        Me.grp2.Controls.Add(Me.lbl2_5_1)
        Me.grp2.Controls.Add(Me.lbl2_1)
        Me.grp2.Controls.Add(Me.txt_jaws2)
        Me.grp2.Controls.Add(Me.lbl2_6)
        Me.grp2.Controls.Add(Me.lbl2_5head)
        Me.grp2.Controls.Add(Me.lbl2_4)
        Me.grp2.Controls.Add(Me.lbl2_3)
        Me.grp2.Controls.Add(Me.lbl2_2)
        Me.grp2.Location = New System.Drawing.Point(4, 190)
        Me.grp2.Name = "grp2"
        Me.grp2.Size = New System.Drawing.Size(610, 211)
        Me.grp2.TabIndex = 33
        Me.grp2.TabStop = False
        Me.grp2.Text = "Eating Index Score"
        '
        'lbl2_5
        '
        Me.lbl2_5.AutoSize = True
        Me.lbl2_5.Location = New System.Drawing.Point(7, 143)
        Me.lbl2_5.Name = "lbl2_5"
        Me.lbl2_5.Size = New System.Drawing.Size(175, 13)
        Me.lbl2_5.TabIndex = 50
        Me.lbl2_5.Text = "  IF Eating (23ca-self performance)="
        '
        'lbl2_6_3
        '
        Me.lbl2_6_3.AutoSize = True
        Me.lbl2_6_3.Location = New System.Drawing.Point(466, 182)
        Me.lbl2_6_3.Name = "lbl2_6_3"
        Me.lbl2_6_3.Size = New System.Drawing.Size(13, 13)
        Me.lbl2_6_3.TabIndex = 49
        Me.lbl2_6_3.Text = "3"
        '
        'lbl2_6_2
        '
        Me.lbl2_6_2.AutoSize = True
        Me.lbl2_6_2.Location = New System.Drawing.Point(466, 169)
        Me.lbl2_6_2.Name = "lbl2_6_2"
        Me.lbl2_6_2.Size = New System.Drawing.Size(13, 13)
        Me.lbl2_6_2.TabIndex = 48
        Me.lbl2_6_2.Text = "2"
        '
        'lbl2_6_1
        '
        Me.lbl2_6_1.AutoSize = True
        Me.lbl2_6_1.Location = New System.Drawing.Point(466, 156)
        Me.lbl2_6_1.Name = "lbl2_6_1"
        Me.lbl2_6_1.Size = New System.Drawing.Size(13, 13)
        Me.lbl2_6_1.TabIndex = 47
        Me.lbl2_6_1.Text = "1"
        '
        'lbl2_5_3
        '
        Me.lbl2_5_3.AutoSize = True
        Me.lbl2_5_3.Location = New System.Drawing.Point(37, 182)
        Me.lbl2_5_3.Name = "lbl2_5_3"
        Me.lbl2_5_3.Size = New System.Drawing.Size(46, 13)
        Me.lbl2_5_3.TabIndex = 46
        Me.lbl2_5_3.Text = "3, 4 or 8"
        '
        'lbl2_5_2
        '
        Me.lbl2_5_2.AutoSize = True
        Me.lbl2_5_2.Location = New System.Drawing.Point(37, 169)
        Me.lbl2_5_2.Name = "lbl2_5_2"
        Me.lbl2_5_2.Size = New System.Drawing.Size(13, 13)
        Me.lbl2_5_2.TabIndex = 45
        Me.lbl2_5_2.Text = "2"
        '
        'lbl2_5_1
        '
        Me.lbl2_5_1.AutoSize = True
        Me.lbl2_5_1.Location = New System.Drawing.Point(37, 156)
        Me.lbl2_5_1.Name = "lbl2_5_1"
        Me.lbl2_5_1.Size = New System.Drawing.Size(43, 13)
        Me.lbl2_5_1.TabIndex = 44
        Me.lbl2_5_1.Text = "-, 0 or 1"
        '
        'lbl2_1
        '
        Me.lbl2_1.AutoSize = True
        Me.lbl2_1.Location = New System.Drawing.Point(6, 16)
        Me.lbl2_1.Name = "lbl2_1"
        Me.lbl2_1.Size = New System.Drawing.Size(186, 13)
        Me.lbl2_1.TabIndex = 27
        Me.lbl2_1.Text = "IF Parenteral/IV present (29a)=1 (Yes)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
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
        'lbl2_6
        '
        Me.lbl2_6.AutoSize = True
        Me.lbl2_6.Location = New System.Drawing.Point(466, 143)
        Me.lbl2_6.Name = "lbl2_6"
        Me.lbl2_6.Size = New System.Drawing.Size(101, 13)
        Me.lbl2_6.TabIndex = 32
        Me.lbl2_6.Text = "THEN ADL Score ="
        '
        'lbl2_5head
        '
        Me.lbl2_5head.AutoSize = True
        Me.lbl2_5head.Location = New System.Drawing.Point(6, 130)
        Me.lbl2_5head.Name = "lbl2_5head"
        Me.lbl2_5head.Size = New System.Drawing.Size(242, 13)
        Me.lbl2_5head.TabIndex = 31
        Me.lbl2_5head.Text = "OTHERWISE calculate the ADL score as follows:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lbl2_4
        '
        Me.lbl2_4.AutoSize = True
        Me.lbl2_4.Location = New System.Drawing.Point(466, 94)
        Me.lbl2_4.Name = "lbl2_4"
        Me.lbl2_4.Size = New System.Drawing.Size(101, 26)
        Me.lbl2_4.TabIndex = 30
        Me.lbl2_4.Text = "THEN ADL Score =" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3"
        '
        'lbl2_3
        '
        Me.lbl2_3.AutoSize = True
        Me.lbl2_3.Location = New System.Drawing.Point(6, 42)
        Me.lbl2_3.Name = "lbl2_3"
        Me.lbl2_3.Size = New System.Drawing.Size(454, 78)
        Me.lbl2_3.TabIndex = 29
        Me.lbl2_3.Text = resources.GetString("lbl2_3.Text")
        '
        'lbl2_2
        '
        Me.lbl2_2.AutoSize = True
        Me.lbl2_2.Location = New System.Drawing.Point(466, 16)
        Me.lbl2_2.Name = "lbl2_2"
        Me.lbl2_2.Size = New System.Drawing.Size(101, 26)
        Me.lbl2_2.TabIndex = 28
        Me.lbl2_2.Text = "THEN ADL Score =" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(2, 404)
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
        Me.btn_close.Location = New System.Drawing.Point(541, 420)
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Size = New System.Drawing.Size(74, 23)
        Me.btn_close.TabIndex = 35
        Me.btn_close.Text = "Close"
        Me.btn_close.UseVisualStyleBackColor = True
        '
        'reviewexplainadl_swb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(619, 458)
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
        Me.Name = "reviewexplainadl_swb"
        Me.Text = "Explain Swing Bed (SWB) ADL Score Window"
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
    Friend WithEvents lbl2_4 As System.Windows.Forms.Label
    Friend WithEvents lbl2_3 As System.Windows.Forms.Label
    Friend WithEvents lbl2_2 As System.Windows.Forms.Label
    Friend WithEvents lbl2_1 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2_6 As System.Windows.Forms.Label
    Friend WithEvents lbl2_5head As System.Windows.Forms.Label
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
    Friend WithEvents lbl2_5_3 As System.Windows.Forms.Label
    Friend WithEvents lbl2_5_2 As System.Windows.Forms.Label
    Friend WithEvents lbl2_5_1 As System.Windows.Forms.Label
    Friend WithEvents lbl2_6_3 As System.Windows.Forms.Label
    Friend WithEvents lbl2_6_2 As System.Windows.Forms.Label
    Friend WithEvents lbl2_6_1 As System.Windows.Forms.Label
    Friend WithEvents lbl2_5 As System.Windows.Forms.Label
End Class
