Option Strict Off
Option Explicit On
''' <summary>
''' The main window: residents, their assessments and the menus of the program. Main shows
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
        ' Only top-level controls are changed, and only once a font size is set. Controls nested
        ' inside other containers keep the designer font.
        If pubFontSize > 0 Then
            For Each ctl As Control In Me.Controls
                lbl_font = ctl.Font
                ctl.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
            Next
        End If
        ' The search row is chained from left to right. Each control is placed after the previous
        ' one's right edge, so the order of these steps matters.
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
        ' When the search row is wider than the lists, both lists grow to end under the search
        ' button.
        If btnsearch.Right > listresidents.Right Then
            listresidents.Width = btnsearch.Right - listresidents.Left
            lvwassessments.Width = listresidents.Width
        End If
        Me.ClientSize = New Size(lvwassessments.Right + pubindent_separation, lvwassessments.Bottom + pubvertical_separation)
        listresidents.AccessibleName = GetListText(lbl_residents.Text, "resident")
        lvwassessments.AccessibleName = GetListText(lbl_assessments.Text, "assessment")
        ' The menu check shows the current speech setting.
        mnuscreenreader.Checked = UsingSAPI

        ' The columns are created before LoadResidentsData fills the rows.
        LoadAssessmentHeader(lvwassessments)
        ' An empty search with "ALL" lists every resident.
        LoadResidentsData("", "ALL", lvwassessments, listassessid, listresidents)
        CenterForm(Me)
    End Sub

    Private Sub btnsearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsearch.Click
        ' The three options map to ALL, LASTNAME and HIC; ALL is used when neither of the other
        ' two is checked.
        Dim search_by As String = "ALL"
        If optlastname.Checked Then search_by = "LASTNAME"
        If opthic.Checked Then search_by = "HIC"
        LoadResidentsData(txtsearch.Text, search_by, lvwassessments, listassessid, listresidents)
    End Sub

    Private Sub listresidents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listresidents.SelectedIndexChanged
        ' Refills lvwassessments and the parallel listassessid for the resident now selected.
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
        ' The five databases are zipped into a new dated file in the backup folder.
        Dim FilesToZip As New Collection
        Dim afile As clsFilesToZip
        Dim dbfile As String
        Dim zipfile As String
        Try
            ' FileDateTime throws if a database is missing. The Catch below then reports the error
            ' before any zip is written.
            For Each dbfile In New String() {"mdsdave.mdb", "mdsdict.mdb", "swbdict.mdb", "icd9.mdb", "icd10.mdb"}
                afile = New clsFilesToZip
                afile.FileName = pubapppath & dbfile
                afile.FileDateTime = FileDateTime(afile.FileName)
                FilesToZip.Add(afile)
            Next
            ' The name carries a 14-digit timestamp down to the second.
            zipfile = pubBackupPath & "mdsqcbackup" & Format(Now, "yyyyMMddHHmmss") & ".zip"
            ZipFiles(FilesToZip, zipfile)
            FuMsg("The databases were backed up to " & zipfile & ".")
        Catch ex As Exception
            FuMsg("Could not back up the databases: " & ex.Message)
        End Try
    End Sub

    Private Sub mnurestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnurestore.Click
        ' A backup zip is picked, its files are listed for confirmation and then unzipped into the
        ' application folder over the databases there.
        Dim zipfile As String
        Dim contents As Collection = Nothing
        Dim names As String = ""
        Dim i As Integer
        ' The restore stops when check_other_users returns False.
        If Not check_other_users(pubuserid, "") Then Exit Sub
        zipfile = PickFile("restore", pubBackupPath, True)
        If zipfile = "" Then Exit Sub
        Try
            ' contents is filled through the argument. The loop reads keys NAMEi and DATEi, with
            ' four entries per file, so 20 entries list 5 files.
            GetZipContents(zipfile, contents)
            For i = 1 To contents.Count \ 4
                names = names & contents("NAME" & i) & "   " & contents("DATE" & i) & vbCrLf
            Next
            ' FuYesNoMsg returns MsgBoxResult.No (7) for No or a closed window, which equals vbNo.
            If FuYesNoMsg("The following files will be restored to " & pubapppath & ", replacing the files there:" & vbCrLf & vbCrLf & names & vbCrLf & "Continue?") = vbNo Then
                Exit Sub
            End If
            UnzipFile(zipfile, False, pubapppath)
            FuMsg("The files were restored from " & zipfile & ".")
        Catch ex As Exception
            FuMsg("Could not restore the databases: " & ex.Message)
        End Try
        ' Reached after a restore or a caught error, not after No or a cancelled pick. The reload
        ' uses the current search options.
        btnsearch_Click(sender, e)
    End Sub

    Private Sub mnudeleteresident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnudeleteresident.Click
        Dim residentlast As String = ""
        Dim residentfirst As String = ""
        Dim residentmedicare As String = ""
        Dim residentdob As String = ""
        If listresidents.SelectedItems.Count = 0 Then
            FuMsg("A Resident must be selected to delete.")
            listresidents.Focus()
            Exit Sub
        End If
        ' Fills the four resident fields from the selected line, so Delete_Resident can find the
        ' rows.
        ParseResidentLine(listresidents, residentlast, residentfirst, residentmedicare, residentdob)
        ' The list is reloaded only when Delete_Resident reports success.
        If Delete_Resident(residentlast, residentfirst, residentmedicare, residentdob) Then
            btnsearch_Click(sender, e)
        End If
    End Sub

    Private Sub mnudeleteassessment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnudeleteassessment.Click
        If lvwassessments.SelectedIndices.Count = 0 Then
            FuMsg("An Assessment must be selected to delete.")
            lvwassessments.Focus()
            Exit Sub
        End If
        ' listassessid holds each row's id at the row's index.
        If Delete_Assessment(listassessid.Items(lvwassessments.SelectedIndices(0))) Then
            ' Reloads only the assessments of the current resident.
            LoadAssessmentsData(lvwassessments, True, listassessid, "", listresidents)
        End If
    End Sub

    ' ---- Administration ----

    Private Sub mnuusers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuusers.Click
        If check_other_users(pubuserid, "") Then
            ' The users window opens only after the check passes.
            Dim frm As New frmuserslist
            frm.ShowDialog()
            frm = Nothing
        End If
    End Sub

    Private Sub mnufilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnufilters.Click
        OpenFilters()
    End Sub

    ''' <summary>
    ''' Public, so other code can open the filters window. A new modal instance is made on each
    ''' call.
    ''' </summary>
    Public Sub OpenFilters()
        Dim frm As New frmfilterlist
        frm.ShowDialog()
        frm = Nothing
    End Sub

    ' ---- Exchange ----

    Private Sub mnugetfrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnugetfrom.Click
        Dim thefile As String
        Dim first_hic As String = ""
        Dim first_lastname As String = ""
        Dim i As Integer
        thefile = PickFile("Exchange Get From", pubImportPath, True)
        If thefile = "" Then Exit Sub
        ' The first resident's HIC and last name come back through the arguments.
        import_exchange_file(thefile, first_hic, first_lastname)
        ' Rows may have been saved even when the import stopped, so the list is always reloaded;
        ' the first resident of the file is selected when the import kept it.
        LoadResidentsData("", "ALL", lvwassessments, listassessid, listresidents)
        ' Nothing can be matched when the import returned neither value.
        If first_lastname = "" And first_hic = "" Then Exit Sub
        For i = 0 To listresidents.Items.Count - 1
            ' Both "Last Name=x," and "HIC=y," must appear in the line. Selecting the first match
            ' raises SelectedIndexChanged, which loads that resident's assessments.
            If InStr(listresidents.Items(i), "Last Name=" & first_lastname & ",") > 0 And InStr(listresidents.Items(i), "HIC=" & first_hic & ",") > 0 Then
                listresidents.SelectedIndex = i
                Exit For
            End If
        Next i
    End Sub

    Private Sub mnusendto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnusendto.Click
        Dim ids() As String
        Dim thename As String
        Dim i As Integer
        ' listassessid holds every assessment of the selected resident, and all of them are sent,
        ' not only the selected row.
        If listassessid.Items.Count = 0 Then
            FuMsg("Select a resident with assessments to send.")
            Exit Sub
        End If
        ReDim ids(listassessid.Items.Count - 1)
        For i = 0 To listassessid.Items.Count - 1
            ids(i) = listassessid.Items(i).ToString
        Next i
        ' The proposed name is the resident's last name, from "n Last Name=..., First Name=...".
        thename = listresidents.Text
        ' Example: "3 Last Name=ABC, First Name=DEF" becomes "ABC, First Name=DEF" after the first
        ' "=", and splitting at "," leaves "ABC".
        thename = Trim(Split(Mid(thename, InStr(thename, "=") + 1), ",")(0))
        Using dlg As New SaveFileDialog
            dlg.Title = "Exchange file for the assessments of " & thename
            dlg.InitialDirectory = pubExchangePath
            ' The proposed name is the last name plus the date as yyyyMMdd and ".txt", passed
            ' through ValidFileName.
            dlg.FileName = Trim(ValidFileName(thename & " " & Format(Now, "yyyyMMdd"))) & ".txt"
            dlg.ShowHelp = True
            ' ShowHelp must be True for the dialog to show a Help button that raises HelpRequest.
            AddHandler dlg.HelpRequest, Sub() GetGeneralHelp(Me.Handle.ToInt32, IDH_exchangesendto)
            If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            write_exchange_file(dlg.FileName, False, ids)
        End Using
    End Sub

    ' ---- Review ----

    Private Sub mnureviewassessment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnureviewassessment.Click
        ReviewSelectedAssessment()
    End Sub

    Public Sub ReviewSelectedAssessment()
        Dim index As Integer
        Dim assessment_id As String
        If lvwassessments.SelectedIndices.Count = 0 Then
            FuMsg("An assessment must be selected to review.")
            Exit Sub
        End If
        ' Only the first selected row is reviewed. Its id sits at the same index in listassessid.
        index = lvwassessments.SelectedIndices(0)
        assessment_id = listassessid.Items(index) & ""
        Dim frm As New frmreview
        frm.pubassessment_id = assessment_id
        ' The row's columns are read as: 1 type, 2 version, 3 assessment, 4 ARD, 5 status. The
        ' title joins version, assessment and ARD.
        frm.pubtype = lvwassessments.Items(index).SubItems(1).Text
        frm.pubtitle = lvwassessments.Items(index).SubItems(2).Text & " " & lvwassessments.Items(index).SubItems(3).Text & " " & lvwassessments.Items(index).SubItems(4).Text
        frm.pubard = lvwassessments.Items(index).SubItems(4).Text
        frm.pubversion = lvwassessments.Items(index).SubItems(2).Text
        frm.pubassessment = lvwassessments.Items(index).SubItems(3).Text
        frm.pubstatus = lvwassessments.Items(index).SubItems(5).Text
        ' The first name is not needed, so "" takes its place.
        ParseResidentLine(listresidents, frm.pubname, "", frm.pubhic, frm.pubdob)
        ' If OpenReview returns False, the window is not shown. It is disposed either way, and the
        ' list is reloaded with this assessment's id.
        If frm.OpenReview() Then
            frm.ShowDialog()
        End If
        frm.Dispose()
        LoadAssessmentsData(lvwassessments, True, listassessid, assessment_id, listresidents)
    End Sub

    ' ---- Reports ----

    Private Sub mnuassessmentreport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuassessmentreport.Click
        AssessmentReport()
    End Sub

    Public Sub AssessmentReport()
        ' The report of the selected assessment, as the file type chosen.
        Dim filetype As String
        Dim assessment_id, thetype, version, assessment, status As String
        Dim hic, name, dob, ard, htmfilename As String
        Dim screens As String = "", screenset As String = "", aa8a As String = "", aa8b As String = ""
        Dim rectype As String = "", mdstandu As String = "", mdsfacop As String = "", assessment_string As String = ""
        Dim rural_urban_flag As String = "", qid As String = "", speakstring As String = ""
        Dim rugsfilter, add_record As Boolean
        Dim dictConn, dictTable As String
        Dim mvars As New Collection
        Dim mvars_export As New Collection
        Dim row As ListViewItem

        ' Both a resident and an assessment must be selected, since the report needs the resident
        ' fields.
        If lvwassessments.SelectedIndices.Count = 0 Or listresidents.SelectedIndex < 0 Then
            FuMsg("Select an assessment for the report.")
            Exit Sub
        End If
        ' An empty result means the choice was cancelled.
        filetype = frmreporttype.Choose("Assessment Report", IDH_assessmentreport)
        If filetype = "" Then Exit Sub

        ' The assessment row holds type, version, title, date and status.
        row = lvwassessments.Items(lvwassessments.SelectedIndices(0))
        assessment_id = listassessid.Items(lvwassessments.SelectedIndices(0))
        thetype = row.SubItems(1).Text
        version = row.SubItems(2).Text
        assessment = row.SubItems(3).Text
        status = row.SubItems(5).Text
        ParseResidentLine(listresidents, name, "", hic, dob)

        ' Each loading step returns False on failure and ends the report. Only the dictionary step
        ' shows its own message here.
        If Get_Assessment_default_items(thetype, assessment_id, screens, screenset, aa8a, aa8b, rectype, mdstandu, mdsfacop, assessment_string, rural_urban_flag, rugsfilter, qid, add_record, False, True) = False Then
            Exit Sub
        End If
        ' Uses frmreview's default instance to pick the dictionary connection and table for the
        ' type, filled through the arguments.
        frmreview.GetDictionary(thetype, dictConn, dictTable)
        If Load_Dictionary_Vars(thetype, mvars, dictConn, dictTable, mvars_export, screenset, False, rectype) = False Then
            FuMsg("Cannot read the item dictionary for " & thetype & ".")
            Exit Sub
        End If
        If Load_Assessment_Data_to_collection(thetype, assessment_string, mvars) = False Then Exit Sub
        ard = Get_ARD_Review(thetype, mvars)
        If Load_Report_Assess_Collection("", thetype, dictConn, mvars) = False Then Exit Sub

        ' For htm the page is written first and then copied under the report's name.
        htmfilename = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "CYVATRA QC Assessment Report.htm")
        If filetype = "htm" Then
            save_text_file(htmfilename, RunAssessmentReport_HTML(thetype, version, assessment, status, hic, name, mvars, speakstring))
        End If
        RunAssessmentReport(thetype, version, assessment, status, hic, name, mvars, aa8a, aa8b, dob, ard, filetype, htmfilename, rectype)
        If filetype = "htm" And System.IO.File.Exists(htmfilename) Then System.IO.File.Delete(htmfilename)
    End Sub

    ' ---- Options ----

    Private Sub mnubackuppath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnubackuppath.Click
        ' The chosen folder is stored through QualifyPath and written to the preferences at once.
        pubBackupPath = QualifyPath(PickFolder("backup", pubBackupPath, False))
        Write_Preferences_XML(pubapppath & pubpreference_file)
    End Sub

    Private Sub mnuexchangepath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuexchangepath.Click
        pubExchangePath = QualifyPath(PickFolder("exchange data", pubExchangePath, False))
        Write_Preferences_XML(pubapppath & pubpreference_file)
    End Sub

    Private Sub mnuimportpath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuimportpath.Click
        pubImportPath = QualifyPath(PickFolder("import", pubImportPath, False))
        Write_Preferences_XML(pubapppath & pubpreference_file)
    End Sub

    Private Sub mnureportspath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnureportspath.Click
        pubReportPath = QualifyPath(PickFolder("reports", pubReportPath, False))
        Write_Preferences_XML(pubapppath & pubpreference_file)
    End Sub

    Private Sub mnufontsize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnufontsize.Click
        Dim answer As String
        answer = InputBox("Enter the font size (for example 8, 10 or 14):", "Font Size", CStr(pubFontSize))
        ' An empty answer is Cancel.
        If answer.Trim = "" Then Exit Sub
        ' OrElse keeps CInt from running on non-numbers. IsNumeric accepts "10.5", and CInt rounds
        ' it to 10 by banker's rounding.
        If Not IsNumeric(answer) OrElse CInt(answer) <= 0 Then
            FuMsg("The font size must be a whole number greater than 0.")
            Exit Sub
        End If
        ' Only windows opened later read the new size; open ones keep theirs.
        pubFontSize = CInt(answer)
        Write_Preferences_XML(pubapppath & pubpreference_file)
        FuMsg("The font size " & pubFontSize & " is used in windows opened from now on.")
    End Sub

    Private Sub mnuscreenreader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuscreenreader.Click
        ' The item checks itself on click.
        UsingSAPI = mnuscreenreader.Checked
        Write_Preferences_XML(pubapppath & pubpreference_file)
    End Sub

    Private Sub mnutestvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnutestvoice.Click
        ' Speaks a fixed test sentence through TestSpeak.
        TestSpeak("This is a test of the CYVATRA QC voice.")
    End Sub

    ' ---- Help ----

    Private Sub mnucontents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnucontents.Click
        GetGeneralHelp(Me.Handle.ToInt32, IDH_help)
    End Sub

    Private Sub mnuraimanual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuraimanual.Click
        ' Opens the RAI manual at the "INTRO" section.
        ViewRAIManual("INTRO")
    End Sub

End Class
