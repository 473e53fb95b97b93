<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmreview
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
        Me.mnu_main = New System.Windows.Forms.MenuStrip
        Me.mnu_file = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_save = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_complete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_close = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_review = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_reviewitem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_options = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_explainadl = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_report = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_help = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_helpreview = New System.Windows.Forms.ToolStripMenuItem
        Me.pnl_top = New System.Windows.Forms.Panel
        Me.lbl_filter = New System.Windows.Forms.TextBox
        Me.cbo_filter = New System.Windows.Forms.ComboBox
        Me.lvw_items = New System.Windows.Forms.ListView
        Me.lst_itemids = New System.Windows.Forms.ListBox
        Me.lvw_scores = New System.Windows.Forms.ListView
        Me.pnl_buttons = New System.Windows.Forms.FlowLayoutPanel
        Me.btn_reviewitem = New System.Windows.Forms.Button
        Me.btn_options = New System.Windows.Forms.Button
        Me.btn_explainadl = New System.Windows.Forms.Button
        Me.btn_save = New System.Windows.Forms.Button
        Me.btn_complete = New System.Windows.Forms.Button
        Me.btn_close = New System.Windows.Forms.Button
        Me.mnu_main.SuspendLayout()
        Me.pnl_top.SuspendLayout()
        Me.pnl_buttons.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnu_main
        '
        Me.mnu_main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_file, Me.mnu_review, Me.mnu_help})
        Me.mnu_main.Location = New System.Drawing.Point(0, 0)
        Me.mnu_main.Name = "mnu_main"
        Me.mnu_main.Size = New System.Drawing.Size(800, 24)
        Me.mnu_main.TabIndex = 0
        '
        'mnu_file
        '
        Me.mnu_file.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_save, Me.mnu_complete, Me.mnu_close})
        Me.mnu_file.Name = "mnu_file"
        Me.mnu_file.Text = "&File"
        '
        'mnu_save
        '
        Me.mnu_save.Name = "mnu_save"
        Me.mnu_save.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnu_save.Text = "&Save Review (In Progress)"
        '
        'mnu_complete
        '
        Me.mnu_complete.Name = "mnu_complete"
        Me.mnu_complete.Text = "&Complete Review"
        '
        'mnu_close
        '
        Me.mnu_close.Name = "mnu_close"
        Me.mnu_close.Text = "C&lose"
        '
        'mnu_review
        '
        Me.mnu_review.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_reviewitem, Me.mnu_options, Me.mnu_explainadl, Me.mnu_report})
        Me.mnu_review.Name = "mnu_review"
        Me.mnu_review.Text = "&Review"
        '
        'mnu_reviewitem
        '
        Me.mnu_reviewitem.Name = "mnu_reviewitem"
        Me.mnu_reviewitem.Text = "Review &Item"
        '
        'mnu_options
        '
        Me.mnu_options.Name = "mnu_options"
        Me.mnu_options.Text = "Default Item Set &Options"
        '
        'mnu_explainadl
        '
        Me.mnu_explainadl.Name = "mnu_explainadl"
        Me.mnu_explainadl.Text = "&Explain ADL Score"
        '
        'mnu_report
        '
        Me.mnu_report.Name = "mnu_report"
        Me.mnu_report.Text = "Review &Report"
        '
        'mnu_help
        '
        Me.mnu_help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_helpreview})
        Me.mnu_help.Name = "mnu_help"
        Me.mnu_help.Text = "&Help"
        '
        'mnu_helpreview
        '
        Me.mnu_helpreview.Name = "mnu_helpreview"
        Me.mnu_helpreview.Text = "Review &Window"
        '
        'pnl_top
        '
        Me.pnl_top.Controls.Add(Me.cbo_filter)
        Me.pnl_top.Controls.Add(Me.lbl_filter)
        Me.pnl_top.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_top.Location = New System.Drawing.Point(0, 24)
        Me.pnl_top.Name = "pnl_top"
        Me.pnl_top.Size = New System.Drawing.Size(800, 30)
        Me.pnl_top.TabIndex = 1
        '
        'lbl_filter
        '
        Me.lbl_filter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbl_filter.Location = New System.Drawing.Point(10, 7)
        Me.lbl_filter.Name = "lbl_filter"
        Me.lbl_filter.ReadOnly = True
        Me.lbl_filter.Size = New System.Drawing.Size(90, 13)
        Me.lbl_filter.TabIndex = 1
        Me.lbl_filter.TabStop = False
        Me.lbl_filter.Text = "Show Items:"
        '
        'cbo_filter
        '
        Me.cbo_filter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_filter.Location = New System.Drawing.Point(104, 4)
        Me.cbo_filter.Name = "cbo_filter"
        Me.cbo_filter.Size = New System.Drawing.Size(400, 21)
        Me.cbo_filter.TabIndex = 2
        '
        'lvw_items
        '
        Me.lvw_items.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvw_items.FullRowSelect = True
        Me.lvw_items.HideSelection = False
        Me.lvw_items.Location = New System.Drawing.Point(0, 54)
        Me.lvw_items.MultiSelect = False
        Me.lvw_items.Name = "lvw_items"
        Me.lvw_items.Size = New System.Drawing.Size(800, 300)
        Me.lvw_items.TabIndex = 3
        Me.lvw_items.UseCompatibleStateImageBehavior = False
        '
        'lst_itemids
        '
        Me.lst_itemids.FormattingEnabled = True
        Me.lst_itemids.Location = New System.Drawing.Point(48, 113)
        Me.lst_itemids.Name = "lst_itemids"
        Me.lst_itemids.Size = New System.Drawing.Size(154, 17)
        Me.lst_itemids.TabIndex = 13
        Me.lst_itemids.Visible = False
        '
        'lvw_scores
        '
        Me.lvw_scores.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lvw_scores.FullRowSelect = True
        Me.lvw_scores.Location = New System.Drawing.Point(0, 354)
        Me.lvw_scores.MultiSelect = False
        Me.lvw_scores.Name = "lvw_scores"
        Me.lvw_scores.Size = New System.Drawing.Size(800, 140)
        Me.lvw_scores.TabIndex = 4
        Me.lvw_scores.UseCompatibleStateImageBehavior = False
        '
        'pnl_buttons
        '
        Me.pnl_buttons.AutoSize = True
        Me.pnl_buttons.Controls.Add(Me.btn_reviewitem)
        Me.pnl_buttons.Controls.Add(Me.btn_options)
        Me.pnl_buttons.Controls.Add(Me.btn_explainadl)
        Me.pnl_buttons.Controls.Add(Me.btn_save)
        Me.pnl_buttons.Controls.Add(Me.btn_complete)
        Me.pnl_buttons.Controls.Add(Me.btn_close)
        Me.pnl_buttons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl_buttons.Location = New System.Drawing.Point(0, 494)
        Me.pnl_buttons.Name = "pnl_buttons"
        Me.pnl_buttons.Padding = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.pnl_buttons.Size = New System.Drawing.Size(800, 35)
        Me.pnl_buttons.TabIndex = 5
        '
        'btn_reviewitem
        '
        Me.btn_reviewitem.AutoSize = True
        Me.btn_reviewitem.Name = "btn_reviewitem"
        Me.btn_reviewitem.TabIndex = 1
        Me.btn_reviewitem.Text = "Review &Item"
        Me.btn_reviewitem.UseVisualStyleBackColor = True
        '
        'btn_options
        '
        Me.btn_options.AutoSize = True
        Me.btn_options.Name = "btn_options"
        Me.btn_options.TabIndex = 2
        Me.btn_options.Text = "&Options"
        Me.btn_options.UseVisualStyleBackColor = True
        '
        'btn_explainadl
        '
        Me.btn_explainadl.AutoSize = True
        Me.btn_explainadl.Name = "btn_explainadl"
        Me.btn_explainadl.TabIndex = 3
        Me.btn_explainadl.Text = "&Explain ADL"
        Me.btn_explainadl.UseVisualStyleBackColor = True
        '
        'btn_save
        '
        Me.btn_save.AutoSize = True
        Me.btn_save.Name = "btn_save"
        Me.btn_save.TabIndex = 4
        Me.btn_save.Text = "&Save"
        Me.btn_save.UseVisualStyleBackColor = True
        '
        'btn_complete
        '
        Me.btn_complete.AutoSize = True
        Me.btn_complete.Name = "btn_complete"
        Me.btn_complete.TabIndex = 5
        Me.btn_complete.Text = "&Complete"
        Me.btn_complete.UseVisualStyleBackColor = True
        '
        'btn_close
        '
        Me.btn_close.AutoSize = True
        Me.btn_close.CausesValidation = False
        Me.btn_close.Name = "btn_close"
        Me.btn_close.TabIndex = 6
        Me.btn_close.Text = "C&lose"
        Me.btn_close.UseVisualStyleBackColor = True
        '
        'frmreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 530)
        Me.Controls.Add(Me.lvw_items)
        Me.Controls.Add(Me.lst_itemids)
        Me.Controls.Add(Me.lvw_scores)
        Me.Controls.Add(Me.pnl_buttons)
        Me.Controls.Add(Me.pnl_top)
        Me.Controls.Add(Me.mnu_main)
        Me.MainMenuStrip = Me.mnu_main
        Me.Name = "frmreview"
        Me.Text = "Review Window"
        Me.mnu_main.ResumeLayout(False)
        Me.mnu_main.PerformLayout()
        Me.pnl_top.ResumeLayout(False)
        Me.pnl_top.PerformLayout()
        Me.pnl_buttons.ResumeLayout(False)
        Me.pnl_buttons.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnu_main As System.Windows.Forms.MenuStrip
    Friend WithEvents mnu_file As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_complete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_close As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_review As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_reviewitem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_options As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_explainadl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_report As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_helpreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnl_top As System.Windows.Forms.Panel
    Friend WithEvents lbl_filter As System.Windows.Forms.TextBox
    Friend WithEvents cbo_filter As System.Windows.Forms.ComboBox
    Friend WithEvents lvw_items As System.Windows.Forms.ListView
    Friend WithEvents lst_itemids As System.Windows.Forms.ListBox
    Friend WithEvents lvw_scores As System.Windows.Forms.ListView
    Friend WithEvents pnl_buttons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btn_reviewitem As System.Windows.Forms.Button
    Friend WithEvents btn_options As System.Windows.Forms.Button
    Friend WithEvents btn_explainadl As System.Windows.Forms.Button
    Friend WithEvents btn_save As System.Windows.Forms.Button
    Friend WithEvents btn_complete As System.Windows.Forms.Button
    Friend WithEvents btn_close As System.Windows.Forms.Button
End Class
