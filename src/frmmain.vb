Option Strict Off
Option Explicit On
''' <summary>
''' The main window: residents, their assessments and the menus that reach every job. Main shows
''' its default instance and clears the user's in-use mark after it closes, so it closes with Close.
''' </summary>
Public Class frmmain

    Private Sub frmmain_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        GetGeneralHelp(Me.Handle.ToInt32, IDH_fiqcmanagementwindow)
    End Sub

    Private Sub frmmain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lbl_font As Font
        ' The Administration menu is for administrators only.
        mnuadministration.Enabled = (pubrights = "A")
        If pubFontSize > 0 Then
            For Each ctl As Control In Me.Controls
                lbl_font = ctl.Font
                ctl.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
            Next
        End If
        txtsearch.Top = MenuStrip1.Bottom + pubvertical_separation
        lbl_search.Top = txtsearch.Top
        txtsearch.Left = lbl_search.Right + pubindent_separation
        optall.Top = txtsearch.Top
        optall.Left = txtsearch.Right + pubindent_separation
        optlastname.Top = txtsearch.Top
        optlastname.Left = optall.Right + pubindent_separation
        opthic.Top = txtsearch.Top
        opthic.Left = optlastname.Right + pubindent_separation
        btnsearch.Top = txtsearch.Top
        btnsearch.Left = opthic.Right + pubindent_separation
        lbl_residents.Top = txtsearch.Bottom + pubvertical_separation
        listresidents.Top = lbl_residents.Bottom + 1
        lbl_assessments.Top = listresidents.Bottom + pubvertical_separation
        lvwassessments.Top = lbl_assessments.Bottom + 1
        If btnsearch.Right > listresidents.Right Then
            listresidents.Width = btnsearch.Right - listresidents.Left
            lvwassessments.Width = listresidents.Width
        End If
        Me.ClientSize = New Size(lvwassessments.Right + pubindent_separation, lvwassessments.Bottom + pubvertical_separation)
        listresidents.AccessibleName = GetListText(lbl_residents.Text, "resident")
        lvwassessments.AccessibleName = GetListText(lbl_assessments.Text, "assessment")
        mnuscreenreader.Checked = UsingSAPI

        LoadAssessmentHeader(lvwassessments)
        LoadResidentsData("", "ALL", lvwassessments, listassessid, listresidents)
        CenterForm(Me)
    End Sub

    Private Sub btnsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsearch.Click
        Dim search_by As String = "ALL"
        If optlastname.Checked Then search_by = "LASTNAME"
        If opthic.Checked Then search_by = "HIC"
        LoadResidentsData(txtsearch.Text, search_by, lvwassessments, listassessid, listresidents)
    End Sub

    Private Sub listresidents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listresidents.SelectedIndexChanged
        LoadAssessmentsData(lvwassessments, True, listassessid, "", listresidents)
    End Sub

    Private Sub lvwassessments_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwassessments.DoubleClick
        ReviewSelectedAssessment()
    End Sub

    Private Sub lvwassessments_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwassessments.GotFocus
        SpeakListView(lvwassessments, "assessment")
    End Sub

    Private Sub mnuexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexit.Click
        Me.Close()
    End Sub

    ' ---- File ----

    Private Sub mnubackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnubackup.Click
        ' Issue "Main window: delete, users, options, help, speech test, backup and restore".
    End Sub

    Private Sub mnurestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnurestore.Click
        ' Issue "Main window: delete, users, options, help, speech test, backup and restore".
    End Sub

    Private Sub mnudeleteresident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnudeleteresident.Click
        ' Issue "Main window: delete, users, options, help, speech test, backup and restore".
    End Sub

    Private Sub mnudeleteassessment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnudeleteassessment.Click
        ' Issue "Main window: delete, users, options, help, speech test, backup and restore".
    End Sub

    ' ---- Administration ----

    Private Sub mnuusers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuusers.Click
        ' Issue "Main window: delete, users, options, help, speech test, backup and restore".
    End Sub

    Private Sub mnufilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnufilters.Click
        OpenFilters()
    End Sub

    Public Sub OpenFilters()
        ' Issue "Filters".
    End Sub

    ' ---- Exchange ----

    Private Sub mnugetfrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnugetfrom.Click
        ' Issue "Exchange".
    End Sub

    Private Sub mnusendto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnusendto.Click
        ' Issue "Exchange".
    End Sub

    ' ---- Review ----

    Private Sub mnureviewassessment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnureviewassessment.Click
        ReviewSelectedAssessment()
    End Sub

    Public Sub ReviewSelectedAssessment()
        ' Issue "Review an assessment".
    End Sub

    ' ---- Reports ----

    Private Sub mnuassessmentreport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuassessmentreport.Click
        AssessmentReport()
    End Sub

    Public Sub AssessmentReport()
        ' Issue "Reports".
    End Sub

    ' ---- Options ----

    Private Sub mnubackuppath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnubackuppath.Click
        ' Issue "Main window: delete, users, options, help, speech test, backup and restore".
    End Sub

    Private Sub mnuexchangepath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexchangepath.Click
        ' Issue "Main window: delete, users, options, help, speech test, backup and restore".
    End Sub

    Private Sub mnuimportpath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuimportpath.Click
        ' Issue "Main window: delete, users, options, help, speech test, backup and restore".
    End Sub

    Private Sub mnureportspath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnureportspath.Click
        ' Issue "Main window: delete, users, options, help, speech test, backup and restore".
    End Sub

    Private Sub mnufontsize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnufontsize.Click
        ' Issue "Main window: delete, users, options, help, speech test, backup and restore".
    End Sub

    Private Sub mnuscreenreader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuscreenreader.Click
        ' Issue "Main window: delete, users, options, help, speech test, backup and restore".
    End Sub

    Private Sub mnutestvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnutestvoice.Click
        ' Issue "Main window: delete, users, options, help, speech test, backup and restore".
    End Sub

    ' ---- Help ----

    Private Sub mnucontents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnucontents.Click
        ' Issue "Main window: delete, users, options, help, speech test, backup and restore".
    End Sub

    Private Sub mnuraimanual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuraimanual.Click
        ' Issue "Main window: delete, users, options, help, speech test, backup and restore".
    End Sub

End Class
