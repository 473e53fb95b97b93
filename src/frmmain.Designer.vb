<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmmain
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnufile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnubackup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnurestore = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnudeleteresident = New System.Windows.Forms.ToolStripMenuItem
        Me.mnudeleteassessment = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuexit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuadministration = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuusers = New System.Windows.Forms.ToolStripMenuItem
        Me.mnufilters = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuexchange = New System.Windows.Forms.ToolStripMenuItem
        Me.mnugetfrom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnusendto = New System.Windows.Forms.ToolStripMenuItem
        Me.mnureview = New System.Windows.Forms.ToolStripMenuItem
        Me.mnureviewassessment = New System.Windows.Forms.ToolStripMenuItem
        Me.mnureports = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuassessmentreport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuoptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnubackuppath = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuexchangepath = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuimportpath = New System.Windows.Forms.ToolStripMenuItem
        Me.mnureportspath = New System.Windows.Forms.ToolStripMenuItem
        Me.mnufontsize = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuscreenreader = New System.Windows.Forms.ToolStripMenuItem
        Me.mnutestvoice = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuhelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnucontents = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuraimanual = New System.Windows.Forms.ToolStripMenuItem
        Me.lbl_search = New System.Windows.Forms.Label
        Me.txtsearch = New System.Windows.Forms.TextBox
        Me.optall = New System.Windows.Forms.RadioButton
        Me.optlastname = New System.Windows.Forms.RadioButton
        Me.opthic = New System.Windows.Forms.RadioButton
        Me.btnsearch = New System.Windows.Forms.Button
        Me.lbl_residents = New System.Windows.Forms.Label
        Me.listresidents = New System.Windows.Forms.ListBox
        Me.lbl_assessments = New System.Windows.Forms.Label
        Me.lvwassessments = New System.Windows.Forms.ListView
        Me.listassessid = New System.Windows.Forms.ListBox
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnufile, Me.mnuadministration, Me.mnuexchange, Me.mnureview, Me.mnureports, Me.mnuoptions, Me.mnuhelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(624, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mnufile
        '
        Me.mnufile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnubackup, Me.mnurestore, Me.ToolStripSeparator1, Me.mnudeleteresident, Me.mnudeleteassessment, Me.ToolStripSeparator2, Me.mnuexit})
        Me.mnufile.Name = "mnufile"
        Me.mnufile.Text = "&File"
        '
        'mnubackup
        '
        Me.mnubackup.Name = "mnubackup"
        Me.mnubackup.Text = "&Backup"
        '
        'mnurestore
        '
        Me.mnurestore.Name = "mnurestore"
        Me.mnurestore.Text = "&Restore"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'mnudeleteresident
        '
        Me.mnudeleteresident.Name = "mnudeleteresident"
        Me.mnudeleteresident.Text = "Delete &Resident"
        '
        'mnudeleteassessment
        '
        Me.mnudeleteassessment.Name = "mnudeleteassessment"
        Me.mnudeleteassessment.Text = "Delete &Assessment"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'mnuexit
        '
        Me.mnuexit.Name = "mnuexit"
        Me.mnuexit.Text = "E&xit"
        '
        'mnuadministration
        '
        Me.mnuadministration.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuusers, Me.mnufilters})
        Me.mnuadministration.Name = "mnuadministration"
        Me.mnuadministration.Text = "&Administration"
        '
        'mnuusers
        '
        Me.mnuusers.Name = "mnuusers"
        Me.mnuusers.Text = "&Users"
        '
        'mnufilters
        '
        Me.mnufilters.Name = "mnufilters"
        Me.mnufilters.Text = "&Filters"
        '
        'mnuexchange
        '
        Me.mnuexchange.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnugetfrom, Me.mnusendto})
        Me.mnuexchange.Name = "mnuexchange"
        Me.mnuexchange.Text = "&Exchange"
        '
        'mnugetfrom
        '
        Me.mnugetfrom.Name = "mnugetfrom"
        Me.mnugetfrom.Text = "&Get From"
        '
        'mnusendto
        '
        Me.mnusendto.Name = "mnusendto"
        Me.mnusendto.Text = "&Send To"
        '
        'mnureview
        '
        Me.mnureview.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnureviewassessment})
        Me.mnureview.Name = "mnureview"
        Me.mnureview.Text = "Re&view"
        '
        'mnureviewassessment
        '
        Me.mnureviewassessment.Name = "mnureviewassessment"
        Me.mnureviewassessment.Text = "&Review Assessment"
        '
        'mnureports
        '
        Me.mnureports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuassessmentreport})
        Me.mnureports.Name = "mnureports"
        Me.mnureports.Text = "Re&ports"
        '
        'mnuassessmentreport
        '
        Me.mnuassessmentreport.Name = "mnuassessmentreport"
        Me.mnuassessmentreport.Text = "&Assessment Report"
        '
        'mnuoptions
        '
        Me.mnuoptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnubackuppath, Me.mnuexchangepath, Me.mnuimportpath, Me.mnureportspath, Me.mnufontsize, Me.mnuscreenreader, Me.mnutestvoice})
        Me.mnuoptions.Name = "mnuoptions"
        Me.mnuoptions.Text = "&Options"
        '
        'mnubackuppath
        '
        Me.mnubackuppath.Name = "mnubackuppath"
        Me.mnubackuppath.Text = "&Backup Path"
        '
        'mnuexchangepath
        '
        Me.mnuexchangepath.Name = "mnuexchangepath"
        Me.mnuexchangepath.Text = "&Exchange Data Path"
        '
        'mnuimportpath
        '
        Me.mnuimportpath.Name = "mnuimportpath"
        Me.mnuimportpath.Text = "&Import Path"
        '
        'mnureportspath
        '
        Me.mnureportspath.Name = "mnureportspath"
        Me.mnureportspath.Text = "&Reports Path"
        '
        'mnufontsize
        '
        Me.mnufontsize.Name = "mnufontsize"
        Me.mnufontsize.Text = "&Font Size"
        '
        'mnuscreenreader
        '
        Me.mnuscreenreader.Name = "mnuscreenreader"
        Me.mnuscreenreader.Text = "&Screen Reader"
        Me.mnuscreenreader.CheckOnClick = True
        '
        'mnutestvoice
        '
        Me.mnutestvoice.Name = "mnutestvoice"
        Me.mnutestvoice.Text = "&Test Voice"
        '
        'mnuhelp
        '
        Me.mnuhelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnucontents, Me.mnuraimanual})
        Me.mnuhelp.Name = "mnuhelp"
        Me.mnuhelp.Text = "&Help"
        '
        'mnucontents
        '
        Me.mnucontents.Name = "mnucontents"
        Me.mnucontents.Text = "&Contents"
        '
        'mnuraimanual
        '
        Me.mnuraimanual.Name = "mnuraimanual"
        Me.mnuraimanual.Text = "RAI &Manual"
        '
        'lbl_search
        '
        Me.lbl_search.AutoSize = True
        Me.lbl_search.Location = New System.Drawing.Point(8, 32)
        Me.lbl_search.Name = "lbl_search"
        Me.lbl_search.Size = New System.Drawing.Size(44, 13)
        Me.lbl_search.TabIndex = 1
        Me.lbl_search.Text = "Search:"
        '
        'txtsearch
        '
        Me.txtsearch.Location = New System.Drawing.Point(60, 29)
        Me.txtsearch.Name = "txtsearch"
        Me.txtsearch.Size = New System.Drawing.Size(160, 20)
        Me.txtsearch.TabIndex = 2
        '
        'optall
        '
        Me.optall.AutoSize = True
        Me.optall.Checked = True
        Me.optall.Location = New System.Drawing.Point(228, 30)
        Me.optall.Name = "optall"
        Me.optall.Size = New System.Drawing.Size(36, 17)
        Me.optall.TabIndex = 3
        Me.optall.TabStop = True
        Me.optall.Text = "All"
        Me.optall.UseVisualStyleBackColor = True
        '
        'optlastname
        '
        Me.optlastname.AutoSize = True
        Me.optlastname.Location = New System.Drawing.Point(270, 30)
        Me.optlastname.Name = "optlastname"
        Me.optlastname.Size = New System.Drawing.Size(76, 17)
        Me.optlastname.TabIndex = 4
        Me.optlastname.Text = "Last Name"
        Me.optlastname.UseVisualStyleBackColor = True
        '
        'opthic
        '
        Me.opthic.AutoSize = True
        Me.opthic.Location = New System.Drawing.Point(352, 30)
        Me.opthic.Name = "opthic"
        Me.opthic.Size = New System.Drawing.Size(43, 17)
        Me.opthic.TabIndex = 5
        Me.opthic.Text = "HIC"
        Me.opthic.UseVisualStyleBackColor = True
        '
        'btnsearch
        '
        Me.btnsearch.AutoSize = True
        Me.btnsearch.Location = New System.Drawing.Point(404, 27)
        Me.btnsearch.Name = "btnsearch"
        Me.btnsearch.Size = New System.Drawing.Size(75, 23)
        Me.btnsearch.TabIndex = 6
        Me.btnsearch.Text = "&Search"
        Me.btnsearch.UseVisualStyleBackColor = True
        '
        'lbl_residents
        '
        Me.lbl_residents.AutoSize = True
        Me.lbl_residents.Location = New System.Drawing.Point(8, 58)
        Me.lbl_residents.Name = "lbl_residents"
        Me.lbl_residents.Size = New System.Drawing.Size(55, 13)
        Me.lbl_residents.TabIndex = 7
        Me.lbl_residents.Text = "Residents"
        '
        'listresidents
        '
        Me.listresidents.FormattingEnabled = True
        Me.listresidents.HorizontalScrollbar = True
        Me.listresidents.Location = New System.Drawing.Point(8, 74)
        Me.listresidents.Name = "listresidents"
        Me.listresidents.Size = New System.Drawing.Size(608, 134)
        Me.listresidents.TabIndex = 8
        '
        'lbl_assessments
        '
        Me.lbl_assessments.AutoSize = True
        Me.lbl_assessments.Location = New System.Drawing.Point(8, 214)
        Me.lbl_assessments.Name = "lbl_assessments"
        Me.lbl_assessments.Size = New System.Drawing.Size(69, 13)
        Me.lbl_assessments.TabIndex = 9
        Me.lbl_assessments.Text = "Assessments"
        '
        'lvwassessments
        '
        Me.lvwassessments.FullRowSelect = True
        Me.lvwassessments.HideSelection = False
        Me.lvwassessments.Location = New System.Drawing.Point(8, 230)
        Me.lvwassessments.MultiSelect = False
        Me.lvwassessments.Name = "lvwassessments"
        Me.lvwassessments.Size = New System.Drawing.Size(608, 180)
        Me.lvwassessments.TabIndex = 10
        Me.lvwassessments.UseCompatibleStateImageBehavior = False
        Me.lvwassessments.View = System.Windows.Forms.View.Details
        '
        'listassessid
        '
        Me.listassessid.FormattingEnabled = True
        Me.listassessid.Location = New System.Drawing.Point(560, 58)
        Me.listassessid.Name = "listassessid"
        Me.listassessid.Size = New System.Drawing.Size(40, 17)
        Me.listassessid.TabIndex = 11
        Me.listassessid.TabStop = False
        Me.listassessid.Visible = False
        '
        'frmmain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 418)
        Me.Controls.Add(Me.listassessid)
        Me.Controls.Add(Me.lvwassessments)
        Me.Controls.Add(Me.lbl_assessments)
        Me.Controls.Add(Me.listresidents)
        Me.Controls.Add(Me.lbl_residents)
        Me.Controls.Add(Me.btnsearch)
        Me.Controls.Add(Me.opthic)
        Me.Controls.Add(Me.optlastname)
        Me.Controls.Add(Me.optall)
        Me.Controls.Add(Me.txtsearch)
        Me.Controls.Add(Me.lbl_search)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmmain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "CYVATRA QC Management Window"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnufile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnubackup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnurestore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnudeleteresident As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudeleteassessment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuexit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuadministration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuusers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnufilters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexchange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnugetfrom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnusendto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnureview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnureviewassessment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnureports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuassessmentreport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuoptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnubackuppath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuexchangepath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuimportpath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnureportspath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnufontsize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuscreenreader As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnutestvoice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuhelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnucontents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuraimanual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbl_search As System.Windows.Forms.Label
    Friend WithEvents txtsearch As System.Windows.Forms.TextBox
    Friend WithEvents optall As System.Windows.Forms.RadioButton
    Friend WithEvents optlastname As System.Windows.Forms.RadioButton
    Friend WithEvents opthic As System.Windows.Forms.RadioButton
    Friend WithEvents btnsearch As System.Windows.Forms.Button
    Friend WithEvents lbl_residents As System.Windows.Forms.Label
    Friend WithEvents listresidents As System.Windows.Forms.ListBox
    Friend WithEvents lbl_assessments As System.Windows.Forms.Label
    Friend WithEvents lvwassessments As System.Windows.Forms.ListView
    Friend WithEvents listassessid As System.Windows.Forms.ListBox
End Class
