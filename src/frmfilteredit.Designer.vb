<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmfilteredit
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
        Me.lbl_name = New System.Windows.Forms.Label
        Me.txt_name = New System.Windows.Forms.TextBox
        Me.lbl_description = New System.Windows.Forms.Label
        Me.txt_description = New System.Windows.Forms.TextBox
        Me.grp_items = New System.Windows.Forms.GroupBox
        Me.rdo_items_include = New System.Windows.Forms.RadioButton
        Me.rdo_items_exclude = New System.Windows.Forms.RadioButton
        Me.lbl_items_in = New System.Windows.Forms.Label
        Me.lst_items_in = New System.Windows.Forms.ListView
        Me.lst_items_in_id = New System.Windows.Forms.ListBox
        Me.btn_items_add = New System.Windows.Forms.Button
        Me.btn_items_remove = New System.Windows.Forms.Button
        Me.lbl_items_out = New System.Windows.Forms.Label
        Me.lst_items_out = New System.Windows.Forms.ListView
        Me.lst_items_out_id = New System.Windows.Forms.ListBox
        Me.grp_screens = New System.Windows.Forms.GroupBox
        Me.rdo_screens_include = New System.Windows.Forms.RadioButton
        Me.rdo_screens_exclude = New System.Windows.Forms.RadioButton
        Me.lbl_screens_in = New System.Windows.Forms.Label
        Me.lst_screens_in = New System.Windows.Forms.ListView
        Me.btn_screens_add = New System.Windows.Forms.Button
        Me.btn_screens_remove = New System.Windows.Forms.Button
        Me.lbl_screens_out = New System.Windows.Forms.Label
        Me.lst_screens_out = New System.Windows.Forms.ListView
        Me.btn_save = New System.Windows.Forms.Button
        Me.btn_cancel = New System.Windows.Forms.Button
        Me.grp_items.SuspendLayout()
        Me.grp_screens.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl_name
        '
        Me.lbl_name.AutoSize = True
        Me.lbl_name.Location = New System.Drawing.Point(10, 6)
        Me.lbl_name.Name = "lbl_name"
        Me.lbl_name.Size = New System.Drawing.Size(70, 13)
        Me.lbl_name.TabIndex = 0
        Me.lbl_name.Text = "Filter Name:"
        '
        'txt_name
        '
        Me.txt_name.MaxLength = 50
        Me.txt_name.AccessibleName = "Filter Name"
        Me.txt_name.Location = New System.Drawing.Point(100, 3)
        Me.txt_name.Name = "txt_name"
        Me.txt_name.Size = New System.Drawing.Size(500, 20)
        Me.txt_name.TabIndex = 1
        '
        'lbl_description
        '
        Me.lbl_description.AutoSize = True
        Me.lbl_description.Location = New System.Drawing.Point(10, 32)
        Me.lbl_description.Name = "lbl_description"
        Me.lbl_description.Size = New System.Drawing.Size(70, 13)
        Me.lbl_description.TabIndex = 2
        Me.lbl_description.Text = "Description:"
        '
        'txt_description
        '
        Me.txt_description.MaxLength = 255
        Me.txt_description.AccessibleName = "Description"
        Me.txt_description.Location = New System.Drawing.Point(100, 29)
        Me.txt_description.Name = "txt_description"
        Me.txt_description.Size = New System.Drawing.Size(500, 20)
        Me.txt_description.TabIndex = 3
        '
        'grp_items
        '
        Me.grp_items.Location = New System.Drawing.Point(10, 55)
        Me.grp_items.Name = "grp_items"
        Me.grp_items.Size = New System.Drawing.Size(600, 250)
        Me.grp_items.TabIndex = 4
        Me.grp_items.Text = "Items"
        Me.grp_items.Controls.Add(Me.rdo_items_include)
        Me.grp_items.Controls.Add(Me.rdo_items_exclude)
        Me.grp_items.Controls.Add(Me.lbl_items_in)
        Me.grp_items.Controls.Add(Me.lst_items_in)
        Me.grp_items.Controls.Add(Me.lst_items_in_id)
        Me.grp_items.Controls.Add(Me.btn_items_add)
        Me.grp_items.Controls.Add(Me.btn_items_remove)
        Me.grp_items.Controls.Add(Me.lbl_items_out)
        Me.grp_items.Controls.Add(Me.lst_items_out)
        Me.grp_items.Controls.Add(Me.lst_items_out_id)
        '
        'rdo_items_include
        '
        Me.rdo_items_include.AutoSize = True
        Me.rdo_items_include.Location = New System.Drawing.Point(10, 18)
        Me.rdo_items_include.Name = "rdo_items_include"
        Me.rdo_items_include.Size = New System.Drawing.Size(120, 17)
        Me.rdo_items_include.TabIndex = 0
        Me.rdo_items_include.Text = "Include these items"
        '
        'rdo_items_exclude
        '
        Me.rdo_items_exclude.AutoSize = True
        Me.rdo_items_exclude.Location = New System.Drawing.Point(140, 18)
        Me.rdo_items_exclude.Name = "rdo_items_exclude"
        Me.rdo_items_exclude.Size = New System.Drawing.Size(120, 17)
        Me.rdo_items_exclude.TabIndex = 1
        Me.rdo_items_exclude.Text = "Exclude these items"
        '
        'lbl_items_in
        '
        Me.lbl_items_in.AutoSize = True
        Me.lbl_items_in.Location = New System.Drawing.Point(10, 40)
        Me.lbl_items_in.Name = "lbl_items_in"
        Me.lbl_items_in.Size = New System.Drawing.Size(90, 13)
        Me.lbl_items_in.TabIndex = 2
        Me.lbl_items_in.Text = "Items in the filter:"
        '
        'lst_items_in
        '
        Me.lst_items_in.FullRowSelect = True
        Me.lst_items_in.HideSelection = False
        Me.lst_items_in.UseCompatibleStateImageBehavior = False
        Me.lst_items_in.AccessibleName = "Items in the filter"
        Me.lst_items_in.Location = New System.Drawing.Point(10, 56)
        Me.lst_items_in.Name = "lst_items_in"
        Me.lst_items_in.Size = New System.Drawing.Size(250, 184)
        Me.lst_items_in.TabIndex = 3
        '
        'lst_items_in_id
        '
        Me.lst_items_in_id.FormattingEnabled = True
        Me.lst_items_in_id.Visible = False
        Me.lst_items_in_id.Location = New System.Drawing.Point(48, 113)
        Me.lst_items_in_id.Name = "lst_items_in_id"
        Me.lst_items_in_id.Size = New System.Drawing.Size(154, 17)
        Me.lst_items_in_id.TabIndex = 4
        '
        'btn_items_add
        '
        Me.btn_items_add.AutoSize = True
        Me.btn_items_add.UseVisualStyleBackColor = True
        Me.btn_items_add.Location = New System.Drawing.Point(265, 110)
        Me.btn_items_add.Name = "btn_items_add"
        Me.btn_items_add.Size = New System.Drawing.Size(70, 23)
        Me.btn_items_add.TabIndex = 5
        Me.btn_items_add.Text = "<< Add"
        '
        'btn_items_remove
        '
        Me.btn_items_remove.AutoSize = True
        Me.btn_items_remove.UseVisualStyleBackColor = True
        Me.btn_items_remove.Location = New System.Drawing.Point(265, 140)
        Me.btn_items_remove.Name = "btn_items_remove"
        Me.btn_items_remove.Size = New System.Drawing.Size(70, 23)
        Me.btn_items_remove.TabIndex = 6
        Me.btn_items_remove.Text = "Remove >>"
        '
        'lbl_items_out
        '
        Me.lbl_items_out.AutoSize = True
        Me.lbl_items_out.Location = New System.Drawing.Point(340, 40)
        Me.lbl_items_out.Name = "lbl_items_out"
        Me.lbl_items_out.Size = New System.Drawing.Size(90, 13)
        Me.lbl_items_out.TabIndex = 7
        Me.lbl_items_out.Text = "Available items:"
        '
        'lst_items_out
        '
        Me.lst_items_out.FullRowSelect = True
        Me.lst_items_out.HideSelection = False
        Me.lst_items_out.UseCompatibleStateImageBehavior = False
        Me.lst_items_out.AccessibleName = "Available items"
        Me.lst_items_out.Location = New System.Drawing.Point(340, 56)
        Me.lst_items_out.Name = "lst_items_out"
        Me.lst_items_out.Size = New System.Drawing.Size(250, 184)
        Me.lst_items_out.TabIndex = 8
        '
        'lst_items_out_id
        '
        Me.lst_items_out_id.FormattingEnabled = True
        Me.lst_items_out_id.Visible = False
        Me.lst_items_out_id.Location = New System.Drawing.Point(378, 113)
        Me.lst_items_out_id.Name = "lst_items_out_id"
        Me.lst_items_out_id.Size = New System.Drawing.Size(154, 17)
        Me.lst_items_out_id.TabIndex = 9
        '
        'grp_screens
        '
        Me.grp_screens.Location = New System.Drawing.Point(10, 310)
        Me.grp_screens.Name = "grp_screens"
        Me.grp_screens.Size = New System.Drawing.Size(600, 180)
        Me.grp_screens.TabIndex = 5
        Me.grp_screens.Text = "Screens / Sections"
        Me.grp_screens.Controls.Add(Me.rdo_screens_include)
        Me.grp_screens.Controls.Add(Me.rdo_screens_exclude)
        Me.grp_screens.Controls.Add(Me.lbl_screens_in)
        Me.grp_screens.Controls.Add(Me.lst_screens_in)
        Me.grp_screens.Controls.Add(Me.btn_screens_add)
        Me.grp_screens.Controls.Add(Me.btn_screens_remove)
        Me.grp_screens.Controls.Add(Me.lbl_screens_out)
        Me.grp_screens.Controls.Add(Me.lst_screens_out)
        '
        'rdo_screens_include
        '
        Me.rdo_screens_include.AutoSize = True
        Me.rdo_screens_include.Location = New System.Drawing.Point(10, 18)
        Me.rdo_screens_include.Name = "rdo_screens_include"
        Me.rdo_screens_include.Size = New System.Drawing.Size(120, 17)
        Me.rdo_screens_include.TabIndex = 0
        Me.rdo_screens_include.Text = "Include these screens"
        '
        'rdo_screens_exclude
        '
        Me.rdo_screens_exclude.AutoSize = True
        Me.rdo_screens_exclude.Location = New System.Drawing.Point(140, 18)
        Me.rdo_screens_exclude.Name = "rdo_screens_exclude"
        Me.rdo_screens_exclude.Size = New System.Drawing.Size(120, 17)
        Me.rdo_screens_exclude.TabIndex = 1
        Me.rdo_screens_exclude.Text = "Exclude these screens"
        '
        'lbl_screens_in
        '
        Me.lbl_screens_in.AutoSize = True
        Me.lbl_screens_in.Location = New System.Drawing.Point(10, 40)
        Me.lbl_screens_in.Name = "lbl_screens_in"
        Me.lbl_screens_in.Size = New System.Drawing.Size(90, 13)
        Me.lbl_screens_in.TabIndex = 2
        Me.lbl_screens_in.Text = "Screens in the filter:"
        '
        'lst_screens_in
        '
        Me.lst_screens_in.FullRowSelect = True
        Me.lst_screens_in.HideSelection = False
        Me.lst_screens_in.UseCompatibleStateImageBehavior = False
        Me.lst_screens_in.AccessibleName = "Screens in the filter"
        Me.lst_screens_in.Location = New System.Drawing.Point(10, 56)
        Me.lst_screens_in.Name = "lst_screens_in"
        Me.lst_screens_in.Size = New System.Drawing.Size(250, 115)
        Me.lst_screens_in.TabIndex = 3
        '
        'btn_screens_add
        '
        Me.btn_screens_add.AutoSize = True
        Me.btn_screens_add.UseVisualStyleBackColor = True
        Me.btn_screens_add.Location = New System.Drawing.Point(265, 80)
        Me.btn_screens_add.Name = "btn_screens_add"
        Me.btn_screens_add.Size = New System.Drawing.Size(70, 23)
        Me.btn_screens_add.TabIndex = 4
        Me.btn_screens_add.Text = "<< Add"
        '
        'btn_screens_remove
        '
        Me.btn_screens_remove.AutoSize = True
        Me.btn_screens_remove.UseVisualStyleBackColor = True
        Me.btn_screens_remove.Location = New System.Drawing.Point(265, 110)
        Me.btn_screens_remove.Name = "btn_screens_remove"
        Me.btn_screens_remove.Size = New System.Drawing.Size(70, 23)
        Me.btn_screens_remove.TabIndex = 5
        Me.btn_screens_remove.Text = "Remove >>"
        '
        'lbl_screens_out
        '
        Me.lbl_screens_out.AutoSize = True
        Me.lbl_screens_out.Location = New System.Drawing.Point(340, 40)
        Me.lbl_screens_out.Name = "lbl_screens_out"
        Me.lbl_screens_out.Size = New System.Drawing.Size(90, 13)
        Me.lbl_screens_out.TabIndex = 6
        Me.lbl_screens_out.Text = "Available screens:"
        '
        'lst_screens_out
        '
        Me.lst_screens_out.FullRowSelect = True
        Me.lst_screens_out.HideSelection = False
        Me.lst_screens_out.UseCompatibleStateImageBehavior = False
        Me.lst_screens_out.AccessibleName = "Available screens"
        Me.lst_screens_out.Location = New System.Drawing.Point(340, 56)
        Me.lst_screens_out.Name = "lst_screens_out"
        Me.lst_screens_out.Size = New System.Drawing.Size(250, 115)
        Me.lst_screens_out.TabIndex = 7
        '
        'btn_save
        '
        Me.btn_save.AutoSize = True
        Me.btn_save.UseVisualStyleBackColor = True
        Me.btn_save.Location = New System.Drawing.Point(10, 496)
        Me.btn_save.Name = "btn_save"
        Me.btn_save.Size = New System.Drawing.Size(61, 23)
        Me.btn_save.TabIndex = 6
        Me.btn_save.Text = "Save"
        '
        'btn_cancel
        '
        Me.btn_cancel.AutoSize = True
        Me.btn_cancel.CausesValidation = False
        Me.btn_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_cancel.UseVisualStyleBackColor = True
        Me.btn_cancel.Location = New System.Drawing.Point(549, 496)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(61, 23)
        Me.btn_cancel.TabIndex = 7
        Me.btn_cancel.Text = "Cancel"
        '
        'frmfilteredit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_cancel
        Me.ClientSize = New System.Drawing.Size(620, 525)
        Me.Controls.Add(Me.lbl_name)
        Me.Controls.Add(Me.txt_name)
        Me.Controls.Add(Me.lbl_description)
        Me.Controls.Add(Me.txt_description)
        Me.Controls.Add(Me.grp_items)
        Me.Controls.Add(Me.grp_screens)
        Me.Controls.Add(Me.btn_save)
        Me.Controls.Add(Me.btn_cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmfilteredit"
        Me.Text = "Filter Edit Window"
        Me.grp_items.ResumeLayout(False)
        Me.grp_items.PerformLayout()
        Me.grp_screens.ResumeLayout(False)
        Me.grp_screens.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_name As System.Windows.Forms.Label
    Friend WithEvents txt_name As System.Windows.Forms.TextBox
    Friend WithEvents lbl_description As System.Windows.Forms.Label
    Friend WithEvents txt_description As System.Windows.Forms.TextBox
    Friend WithEvents grp_items As System.Windows.Forms.GroupBox
    Friend WithEvents rdo_items_include As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_items_exclude As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_items_in As System.Windows.Forms.Label
    Friend WithEvents lst_items_in As System.Windows.Forms.ListView
    Friend WithEvents lst_items_in_id As System.Windows.Forms.ListBox
    Friend WithEvents btn_items_add As System.Windows.Forms.Button
    Friend WithEvents btn_items_remove As System.Windows.Forms.Button
    Friend WithEvents lbl_items_out As System.Windows.Forms.Label
    Friend WithEvents lst_items_out As System.Windows.Forms.ListView
    Friend WithEvents lst_items_out_id As System.Windows.Forms.ListBox
    Friend WithEvents grp_screens As System.Windows.Forms.GroupBox
    Friend WithEvents rdo_screens_include As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_screens_exclude As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_screens_in As System.Windows.Forms.Label
    Friend WithEvents lst_screens_in As System.Windows.Forms.ListView
    Friend WithEvents btn_screens_add As System.Windows.Forms.Button
    Friend WithEvents btn_screens_remove As System.Windows.Forms.Button
    Friend WithEvents lbl_screens_out As System.Windows.Forms.Label
    Friend WithEvents lst_screens_out As System.Windows.Forms.ListView
    Friend WithEvents btn_save As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
End Class
