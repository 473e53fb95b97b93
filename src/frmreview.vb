Option Strict Off
Option Explicit On
''' <summary>
''' The review window for one assessment. The opener sets pubassessment_id, pubtype (the type
''' GetAssessmentType gives), pubard (the reference date shown in the assessment list) and
''' pubtitle, calls OpenReview (lock, default item set, load) and shows the window when it
''' returns True. Closing the window unlocks the assessment.
''' </summary>
Public Class frmreview
    Public pubassessment_id As String
    Public pubtype As String
    Public pubard As String
    Public pubtitle As String
    ' For the review report: the assessment row and the resident as the main window shows them.
    Public pubversion As String
    Public pubassessment As String
    Public pubstatus As String
    Public pubhic As String
    Public pubname As String
    Public pubdob As String

    ' The assessment (ASSESSMENT row, through Get_Assessment_default_items).
    Private dictConn As String
    Private dictTable As String
    Private screens As String = ""
    Private screenset As String = ""
    Private aa8a As String = ""
    Private aa8b As String = ""
    Private rectype As String = ""
    Private mdstandu As String = ""
    Private mdsfacop As String = ""
    Private asmt_string As String = ""
    Private rural_urban_flag As String = ""
    Private rugsfilter As Boolean
    Private qid As String = ""
    Private locked As Boolean

    ' The loaded review: items (clsVars), the record order (clsVarsShort), reasons (clsLookup)
    ' and skip rules (clsRules).
    Private mvars As Collection
    Private mvars_export As Collection
    Private reason_collection As Collection
    Private skip_patterns As Collection
    Private p1b_detail_arr(6, 4) As String
    Private p1b_group_detail_arr(6, 2) As String
    Private p1b_values(9) As String

    ' The EXPORT row (Get_Review_Data) and the time spent in this window.
    Private review_xml As String = ""
    Private adj_time As String = ""
    Private adj_user As String = ""
    Private filterid As String = "-1"
    Private complete_on_filter As Boolean
    Private filter_all As String = ""
    Private add_export As Boolean
    Private clock_start As Date

    ' The scores.
    Private denominator As Long
    Private numerator As Long
    Private numerator_5percent As Long
    Private numerator_reason_adjusted As Long
    Private review_string As String = ""
    Private rug_orig As String = ""
    Private rug_review As String = ""
    Private adl_orig As String = ""
    Private adl_review As String = ""
    Private pdpm_orig As String = ""
    Private pdpm_review As String = ""

    Private loading As Boolean

    ''' <summary>True for the 3.0 types (CYVATRA30 and SWB30 with their versions).</summary>
    Friend Shared Function Is30Type(ByVal thetype As String) As Boolean
        Return thetype & "" Like "CYVATRA30*" Or thetype & "" Like "SWB30*"
    End Function

    ''' <summary>True for the 3.0 versions _5 to _9, which code ICD-10 (as LoadReviewICD9Data).</summary>
    Friend Shared Function IsICD10Type(ByVal thetype As String) As Boolean
        Return thetype & "" Like "*30_[5-9]"
    End Function

    ''' <summary>
    ''' Locks the assessment, settles its default item set and loads the review. False (with the
    ''' lock released) when any step fails or the user stops.
    ''' </summary>
    Public Function OpenReview() As Boolean
        Dim add_record As Boolean

        If pubtype & "" = "" Then
            FuMsg("This assessment cannot be reviewed.")
            Return False
        End If
        If Not check_assessment_use(pubassessment_id) Then Return False
        If Not freeze_clear_assessment("F", pubassessment_id) Then Return False
        locked = True

        If Not Get_Assessment_default_items(pubtype, pubassessment_id, screens, screenset, aa8a, aa8b, rectype, mdstandu, mdsfacop, asmt_string, rural_urban_flag, rugsfilter, qid, add_record, False, False) Then
            UnlockAssessment()
            Return False
        End If
        ' The choice is kept with the assessment when none was stored.
        If add_record Then
            Update_Assessment(pubassessment_id, screenset, screens, mdstandu, mdsfacop)
        End If

        If Not LoadReview() Then
            UnlockAssessment()
            Return False
        End If
        Return True
    End Function

    Private Sub UnlockAssessment()
        If locked Then
            freeze_clear_assessment("C", pubassessment_id)
            locked = False
        End If
    End Sub

    ''' <summary>The dictionary connection and item table of an assessment type.</summary>
    Public Shared Sub GetDictionary(ByVal thetype As String, ByRef dictConn As String, ByRef dictTable As String)
        If thetype = "SWB" Then
            dictConn = SWBDictConn
        Else
            dictConn = CYVATRADictConn
        End If
        Select Case thetype
            Case "CYVATRA" : dictTable = CYVATRADictTable
            Case "SWB" : dictTable = SWBDictTable
            Case "CYVATRA30_1", "SWB30_1" : dictTable = CYVATRADictTable30_1_02_1
            Case "CYVATRA30_2", "SWB30_2" : dictTable = CYVATRADictTable30_1_10_1
            Case "CYVATRA30_3", "SWB30_3" : dictTable = CYVATRADictTable30_1_13_1
            Case "CYVATRA30_4", "SWB30_4" : dictTable = CYVATRADictTable30_1_14_0
            Case "CYVATRA30_5", "SWB30_5" : dictTable = CYVATRADictTable30_1_15_0
            Case "CYVATRA30_6", "SWB30_6" : dictTable = CYVATRADictTable30_1_16_0
            Case "CYVATRA30_7", "SWB30_7" : dictTable = CYVATRADictTable30_2_01_0
            Case "CYVATRA30_8", "SWB30_8" : dictTable = CYVATRADictTable30_2_02_0
            Case "CYVATRA30_9", "SWB30_9" : dictTable = CYVATRADictTable30_3_00_0
            Case Else : dictTable = CYVATRADictTable30
        End Select
    End Sub

    ''' <summary>
    ''' Loads dictionary, record, reasons, saved review, calculator cells and skip rules into the
    ''' collections, then fills the filter box, the item list and the scores.
    ''' </summary>
    Private Function LoadReview() As Boolean
        Dim sep As String
        Dim logic As String = ""
        Dim maxtext As String = ""

        loading = True
        Try
            clock_start = Now

            GetDictionary(pubtype, dictConn, dictTable)

            mvars = New Collection
            mvars_export = New Collection
            reason_collection = New Collection
            skip_patterns = New Collection

            If Not Load_Dictionary_Vars(pubtype, mvars, dictConn, dictTable, mvars_export, screenset, False, rectype) Then Return False
            If Not Load_Assessment_Data_to_collection(pubtype, asmt_string, mvars) Then Return False
            If Not Load_Reasons_to_collection(dictConn, reason_collection) Then Return False
            If Not Get_Review_Data(pubassessment_id, review_xml, adj_time, adj_user, filterid, complete_on_filter, filter_all, add_export) Then Return False
            ' A review saved without a filter shows the default item set.
            If filterid = "" Then filterid = "-1"

            ' The separator must match the one Save_Review_XML writes.
            If Is30Type(pubtype) Then
                sep = Chr(9)
            Else
                sep = "^"
            End If
            If review_xml <> "" Then
                If Not Load_Review_Data_to_collection(review_xml, mvars, sep, "") Then Return False
            End If
            Load_P1b_calculator(p1b_detail_arr, review_xml, p1b_group_detail_arr)

            If Get_Screenset_Logic(dictConn, dictTable, logic, pubtype) AndAlso logic <> "" Then
                Load_Skip_xml(logic, skip_patterns)
                EvaluateRules(mvars, skip_patterns, False, 3)
            End If
            Build_match_all(mvars, True, True)

            LoadReviewFilters(pubtype, dictConn, cbo_filter, maxtext, filterid)
            cbo_filter.Width = Math.Max(cbo_filter.Width, TextRenderer.MeasureText(maxtext, cbo_filter.Font).Width + 20)
            LoadReviewItemsHeader(lvw_items)
            LoadReviewScoresHeader(lvw_scores)
            If Not RefreshList() Then Return False
            RefreshScores(True, True)
            Return True
        Finally
            loading = False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the item list for the chosen filter (this also recounts the match score).
    ''' </summary>
    Private Function RefreshList() As Boolean
        RefreshList = Load_Review_List(filterid, pubtype, dictConn, mvars, lvw_items, lst_itemids, reason_collection, denominator, numerator, numerator_5percent, numerator_reason_adjusted)
        ResizeItemListView(lvw_items)
    End Function

    ''' <summary>
    ''' Fills the scores list. With recalc the reviewed record is rebuilt and its RUG, ADL and PDPM
    ''' worked out again (with original, those of the original record too).
    ''' </summary>
    Private Sub RefreshScores(ByVal recalc As Boolean, ByVal original As Boolean)
        Dim model_used As String = ""
        Dim details As String = ""
        Dim explain As String = ""

        If recalc Then
            review_string = Build_Review_String_from_collection(pubtype, mvars, mvars_export)
            If original Then
                Do_RUGs(pubtype, rural_urban_flag, asmt_string, rug_orig, model_used, False, dictConn, adl_orig, details)
            End If
            Do_RUGs(pubtype, rural_urban_flag, review_string, rug_review, model_used, False, dictConn, adl_review, details)
            If Is30Type(pubtype) Then
                If original Then pdpm_orig = GetPDPM(asmt_string, False)
                pdpm_review = GetPDPM(review_string, True)
            Else
                ' The 2.x ADL scores are worked out from the records here; 3.0 ones come with the
                ' RUG.
                If original Then Get_ADL_Score(pubtype, adl_orig, explain, asmt_string)
                Get_ADL_Score(pubtype, adl_review, explain, review_string)
            End If
        End If
        LoadReviewScoresData(lvw_scores, denominator, numerator, numerator_5percent, numerator_reason_adjusted, rug_orig, rug_review, Get_Facility_RUG(pubtype, asmt_string), Get_State_RUG(pubtype, asmt_string), adl_orig, adl_review, pdpm_orig, pdpm_review)
    End Sub

    Private Function GetPDPM(ByVal record As String, ByVal review As Boolean) As String
        Dim pdpm As New clsPDPM
        pdpm.thepubtype = pubtype
        pdpm.mdsrecord = record
        pdpm.Review_Assessment = review
        do_snfpdpm(pdpm)
        Return pdpm.HIPPSCode & ""
    End Function

    Private Sub frmreview_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        GetGeneralHelp(Me.Handle.ToInt32, IDH_reviewwindow)
    End Sub

    Private Sub mnu_helpreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_helpreview.Click
        GetGeneralHelp(Me.Handle.ToInt32, IDH_reviewwindow)
    End Sub

    Private Sub frmreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lbl_font As Font
        For Each c As Control In New Control() {mnu_main, lbl_filter, cbo_filter, lvw_items, lvw_scores, btn_reviewitem, btn_options, btn_explainadl, btn_save, btn_complete, btn_close}
            lbl_font = c.Font
            c.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
        Next
        ResizeItemListView(lvw_items)
        ResizeListView(lvw_scores)

        lbl_filter.Width = TextRenderer.MeasureText(lbl_filter.Text & "a", lbl_filter.Font).Width
        cbo_filter.Left = lbl_filter.Right + pubhorizontal_separation
        pnl_top.Height = cbo_filter.Height + 2 * pubvertical_separation + 2
        cbo_filter.Top = pubvertical_separation
        lbl_filter.Top = cbo_filter.Top + 3
        ' Room for the six score rows.
        lvw_scores.Height = 8 * (lvw_scores.Font.Height + 4)

        Me.Text = "Review Window - " & pubtype & " " & pubtitle
        If Me.Width < Screen.PrimaryScreen.WorkingArea.Width - 40 Then Me.Width = Math.Min(1200, Screen.PrimaryScreen.WorkingArea.Width - 40)
        If Me.Height < Screen.PrimaryScreen.WorkingArea.Height - 40 Then Me.Height = Math.Min(760, Screen.PrimaryScreen.WorkingArea.Height - 40)
        lvw_items.AccessibleName = "Review items"
        cbo_filter.AccessibleName = lbl_filter.Text
        If lvw_items.Items.Count > 0 And lvw_items.SelectedItems.Count = 0 Then
            lvw_items.Items(0).Selected = True
            lvw_items.Items(0).Focused = True
        End If
        CenterForm(Me)
    End Sub

    Private Sub frmreview_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        UnlockAssessment()
    End Sub

    Private Sub cbo_filter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_filter.SelectedIndexChanged
        If loading Or cbo_filter.SelectedIndex < 0 Then Exit Sub
        filterid = CStr(CType(cbo_filter.SelectedItem, clsItems).ItemIDNumber)
        RefreshList()
        RefreshScores(False, False)
    End Sub

    ''' <summary>
    ''' Reviews the selected row (heading rows, id -1, are skipped) through ReviewItem.
    ''' </summary>
    Private Sub ReviewSelectedItem()
        Dim row As Integer
        Dim newid As Integer
        Dim z As Integer
        Dim v As clsVars
        Dim review_value As String
        Dim reason As String
        Dim notes As String
        Dim calculator_option As String = ""

        If lvw_items.SelectedIndices.Count = 0 Then
            FuMsg("An item must be selected to review.")
            Exit Sub
        End If
        row = lvw_items.SelectedIndices(0)
        newid = CInt(lst_itemids.Items(row))
        If newid = -1 Then Exit Sub
        z = ItemPosition(newid)
        If z = 0 Then Exit Sub
        v = mvars(z)

        review_value = v.ajudval & ""
        reason = v.reason & ""
        notes = v.notes & ""
        ' P1B/38B items go through the options list (and maybe the calculator) first.
        If ReviewItem(pubtype, CStr(v.edittype), lvw_items.Items(row).SubItems(1).Text, "Original Value:", lvw_items.Items(row).SubItems(2).Text, _
                      review_value, reason, notes, Get_P1b_item_number(v.location) > 0, v.fieldname, v.location, v.length, reason_collection, v.lookup, _
                      p1b_detail_arr, p1b_group_detail_arr, p1b_values, mvars, calculator_option, _
                      v.number_maximum, v.number_minimum, v.number_maximum_text, v.number_minimum_text, v.date_partial, v.read_only Or v.disabled) Then
            If calculator_option <> "" Then
                ApplyCalculatorTotals(calculator_option, v.location)
            Else
                ApplyItemReview(row, review_value, reason, notes)
            End If
            If row < lvw_items.Items.Count Then
                lvw_items.Items(row).Selected = True
                lvw_items.Items(row).Focused = True
                lvw_items.EnsureVisible(row)
            End If
        End If
        lvw_items.Focus()
    End Sub

    ''' <summary>
    ''' The position in mvars of the item with this id (the id list holds clsVars.newid).
    ''' </summary>
    Private Function ItemPosition(ByVal newid As Integer) As Integer
        Dim z As Integer
        For z = 1 To mvars.Count
            If mvars(z).newid = newid Then Return z
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Writes the review of the item on this row back, fires its skip rules and refreshes list
    ''' and scores.
    ''' </summary>
    Friend Sub ApplyItemReview(ByVal row As Integer, ByVal review_value As String, ByVal reason As String, ByVal notes As String)
        Dim location As String
        Dim z As Integer = ItemPosition(CInt(lst_itemids.Items(row)))
        mvars(z).ajudval = review_value
        mvars(z).reason = reason
        mvars(z).notes = notes
        Build_match_one(mvars, z, True, True)
        location = UCase(Trim(mvars(z).location))
        ' Only variables with rules of their own can fire.
        If skip_patterns.Contains(location) Then
            FireVariableRules(mvars, skip_patterns, location, True, 3, False, False, location, "")
            ' The rules may have blanked other items.
            Build_match_all(mvars, True, True)
        End If
        RefreshList()
        RefreshScores(True, False)
    End Sub

    ''' <summary>
    ''' Writes the calculator totals into the P1B/38B items (Load_P1b_item_array order): all of them
    ''' after "ALL", only the pair of the reviewed item after "SINGLE". An "N/A" total belongs to an
    ''' item outside the item set and is skipped.
    ''' </summary>
    Friend Sub ApplyCalculatorTotals(ByVal calculator_option As String, ByVal location As String)
        Dim items(9) As String
        Dim i, z As Integer
        Load_P1b_item_array(pubtype, items)
        For i = 0 To 9
            If items(i) <> "" AndAlso p1b_values(i) & "" <> "N/A" AndAlso (calculator_option = "ALL" OrElse Get_P1b_item_number(items(i)) = Get_P1b_item_number(location)) Then
                z = ItemPositionOf(items(i))
                If z > 0 Then
                    mvars(z).ajudval = p1b_values(i) & ""
                    Build_match_one(mvars, z, True, True)
                    If skip_patterns.Contains(items(i)) Then FireVariableRules(mvars, skip_patterns, items(i), True, 3, False, False, items(i), "")
                End If
            End If
        Next
        Build_match_all(mvars, True, True)
        RefreshList()
        RefreshScores(True, False)
    End Sub

    Private Function ItemPositionOf(ByVal location As String) As Integer
        Dim z As Integer
        For z = 1 To mvars.Count
            If UCase(Trim(mvars(z).location)) = location Then Return z
        Next
        Return 0
    End Function

    Private Sub lvw_items_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvw_items.DoubleClick
        ReviewSelectedItem()
    End Sub

    Private Sub lvw_items_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvw_items.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ReviewSelectedItem()
        End If
    End Sub

    Private Sub lvw_items_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvw_items.SelectedIndexChanged
        SpeakListView(lvw_items, "Item")
    End Sub

    Private Sub btn_reviewitem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_reviewitem.Click, mnu_reviewitem.Click
        ReviewSelectedItem()
    End Sub

    ''' <summary>
    ''' Changes the default item set (review mode of Get_Assessment_default_items).
    ''' </summary>
    Private Sub btn_options_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_options.Click, mnu_options.Click
        Dim add_record As Boolean
        If Get_Assessment_default_items(pubtype, pubassessment_id, screens, screenset, aa8a, aa8b, rectype, mdstandu, mdsfacop, asmt_string, rural_urban_flag, rugsfilter, qid, add_record, True, False) Then
            Load_Dictionary_Vars(pubtype, mvars, dictConn, dictTable, mvars_export, screenset, True, rectype)
            Update_Assessment(pubassessment_id, screenset, screens, mdstandu, mdsfacop)
            RefreshList()
            RefreshScores(False, False)
        End If
    End Sub

    Private Sub btn_explainadl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_explainadl.Click, mnu_explainadl.Click
        Dim frm As Object
        If Is30Type(pubtype) Then
            frm = New reviewexplainadl_cyvatra30
        ElseIf pubtype = "SWB" Then
            frm = New reviewexplainadl_swb
        Else
            frm = New reviewexplainadl_cyvatra
        End If
        frm.pubtype = pubtype
        frm.pubassessment_string_original = asmt_string
        frm.pubassessment_string_review = review_string
        frm.pubfiqc_original_adl = adl_orig
        frm.pubfiqc_review_adl = adl_review
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The report of this review, as the file type chosen, with the scores the window shows.
    ''' </summary>
    Private Sub mnu_report_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_report.Click
        Dim filetype As String
        Dim htmfilename As String
        Dim speakstring As String = ""
        Dim original_pdpm, review_pdpm, original_rug, review_rug, facility_state_rug, original_adl, review_adl, matchscore As String

        filetype = frmreporttype.Choose("Review Report", IDH_reviewreport)
        If filetype = "" Then Exit Sub
        If Not Load_Report_Review_Collection(filterid, pubtype, dictConn, mvars, reason_collection) Then Exit Sub
        ' The rows of LoadReviewScoresData: PDPM, RUG, facility RUG, state RUG, ADL, match score.
        With lvw_scores
            original_pdpm = .Items(0).SubItems(2).Text
            review_pdpm = .Items(0).SubItems(3).Text
            original_rug = .Items(1).SubItems(2).Text
            review_rug = .Items(1).SubItems(3).Text
            facility_state_rug = .Items(2).SubItems(2).Text & "/" & .Items(3).SubItems(2).Text
            original_adl = .Items(4).SubItems(2).Text
            review_adl = .Items(4).SubItems(3).Text
            matchscore = .Items(5).SubItems(3).Text
        End With
        ' For htm the page is written first and then copied under the report's name.
        htmfilename = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "CYVATRA QC Review Report.htm")
        If filetype = "htm" Then
            save_text_file(htmfilename, RunReviewReport_HTML(pubtype, pubversion, pubassessment, pubstatus, pubhic, pubname, mvars, speakstring, original_pdpm, review_pdpm, original_rug, review_rug, facility_state_rug, original_adl, review_adl, matchscore))
        End If
        RunReviewReport(pubtype, pubversion, pubassessment, pubstatus, pubhic, pubname, mvars, aa8a, aa8b, pubdob, Get_ARD_Review(pubtype, mvars), filetype, htmfilename, original_rug, review_rug, facility_state_rug, original_adl, review_adl, matchscore, rectype)
        If filetype = "htm" And System.IO.File.Exists(htmfilename) Then System.IO.File.Delete(htmfilename)
    End Sub

    ''' <summary>
    ''' Saves the review into EXPORT with the status ("I" in progress, "C" complete).
    ''' </summary>
    Friend Function SaveReview(ByVal status As String) As Boolean
        Dim hdr As String
        Dim xml As String

        hdr = Get_Review_Header_xml(pubassessment_id)
        xml = Save_Review_XML(pubtype, hdr, p1b_detail_arr, p1b_group_detail_arr, status, screenset, time_calc(clock_start, Now, adj_time), Format(Now, "MM/dd/yyyy"), filterid, pubard & "", mvars, mvars_export)
        If xml Is Nothing Then Return False
        If Not Add_Update_Review(add_export, pubassessment_id, qid, status, xml, adj_time, pubuserid, filterid, complete_on_filter, filter_all, clock_start, adj_time) Then Return False
        ' The row exists now; later saves update it.
        add_export = False
        Return True
    End Function

    Private Sub btn_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_save.Click, mnu_save.Click
        If SaveReview("I") Then
            FuMsg("The review has been saved.")
        End If
    End Sub

    Private Sub btn_complete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_complete.Click, mnu_complete.Click
        If FuYesNoMsg("Mark this review complete and close it?") <> vbYes Then Exit Sub
        If SaveReview("C") Then
            Me.Close()
        End If
    End Sub

    Private Sub btn_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_close.Click, mnu_close.Click
        Me.Close()
    End Sub

    Private Sub btn_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_reviewitem.GotFocus, btn_options.GotFocus, btn_explainadl.GotFocus, btn_save.GotFocus, btn_complete.GotFocus, btn_close.GotFocus
        SpeakOut(Replace(sender.text, "&", ""))
    End Sub

End Class
