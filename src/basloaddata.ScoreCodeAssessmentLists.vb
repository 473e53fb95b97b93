' Fills Windows Forms ListView controls for the review screens. The header routines switch a list
' to Details view and append fixed columns. The data routines clear the rows and refill them,
' either from values passed in or from a DataSet that OpenRecordset returns, read through its BASE
' table. A failed query shows FuMsg with pubrecseterror and returns before any rows are added. The
' assessment list is filled in step with a ListBox of assessment ids, and it uses
' ParseResidentLine to turn the selected resident line into query keys.
Partial Module basloaddata


    ''' <summary>
    ''' Rebuilds six fixed rows from the given values: two QC code rows, Facility RUG, State RUG,
    ''' ADL Score and Match Score. Each row fills the #, item, original and reviewed columns.
    ''' </summary>
    Public Sub LoadReviewScoresData(ByVal listview1 As System.Windows.Forms.ListView, ByVal denominator As Long, ByVal numerator As Long, ByVal numerator_5percent As Long, ByVal numerator_reason_adjusted As Long, ByVal fiqc_original_rug As String, ByVal fiqc_review_rug As String, ByVal facility_rug As String, ByVal state_rug As String, ByVal fiqc_original_adl As String, ByVal fiqc_review_adl As String, ByVal cyvatra_original_pdpm As String, cyvatra_review_pdpm As String)

        With listview1
            .Items.Clear()
            Dim item As ListViewItem
            item = listview1.Items.Add("1", 0)
            item.SubItems.Add("CYVATRA QC PDPM")
            ' An empty PDPM or QC RUG string is shown as "N/A". The facility, state and ADL values
            ' are added exactly as passed.
            If cyvatra_original_pdpm = "" Then
                item.SubItems.Add("N/A")
            Else
                item.SubItems.Add(cyvatra_original_pdpm)
            End If
            If cyvatra_review_pdpm = "" Then
                item.SubItems.Add("N/A")
            Else
                item.SubItems.Add(cyvatra_review_pdpm)
            End If
            item = listview1.Items.Add("2", 0)
            item.SubItems.Add("CYVATRA QC RUG")
            If fiqc_original_rug = "" Then
                item.SubItems.Add("N/A")
            Else
                item.SubItems.Add(fiqc_original_rug)
            End If
            If fiqc_review_rug = "" Then
                item.SubItems.Add("N/A")
            Else
                item.SubItems.Add(fiqc_review_rug)
            End If
            ' From here on rows use image index 1, not 0. The Reviewed column of the facility and
            ' state rows is always "N/A".
            item = listview1.Items.Add("3", 1)
            item.SubItems.Add("Facility RUG")
            item.SubItems.Add(facility_rug)
            item.SubItems.Add("N/A")
            item = listview1.Items.Add("4", 1)
            item.SubItems.Add("State RUG")
            item.SubItems.Add(state_rug)
            item.SubItems.Add("N/A")
            item = listview1.Items.Add("5", 1)
            item.SubItems.Add("ADL Score")
            item.SubItems.Add(fiqc_original_adl)
            item.SubItems.Add(fiqc_review_adl)
            item = listview1.Items.Add("6", 1)
            item.SubItems.Add("Match Score")
            ' On the Match Score row, the original column holds the denominator and the reviewed
            ' column holds the numerator followed by the ratio.
            item.SubItems.Add(denominator & "")
            Dim score As Decimal
            ' A zero denominator counts as a full match, which both avoids dividing by zero and
            ' shows 100.00%.
            If denominator = 0 Then
                score = 1
            Else
                score = numerator / denominator
            End If
            ' The "Percent" format multiplies by 100 and keeps two decimals. For example,
            ' numerator 45 and denominator 50 give 0.9, so the cell reads "45 (90.00%)".
            item.SubItems.Add(numerator & " (" & Format(score, "Percent") & ")")
            ResizeListView(listview1)
        End With

    End Sub

    ''' <summary>
    ''' Appends seven columns without clearing any, so calling it twice on the same control
    ''' duplicates the headers.
    ''' </summary>
    Public Sub LoadReviewItemsHeader(ByVal listview1 As System.Windows.Forms.ListView)
        listview1.View = View.Details
        listview1.Columns.Add("#", 20, HorizontalAlignment.Left)
        listview1.Columns.Add("Item", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Original Value", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Reviewed", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Match", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Reason", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Notes", 100, HorizontalAlignment.Left)
    End Sub

    Public Sub LoadFilterScreenHeader(ByVal listview1 As System.Windows.Forms.ListView)
        listview1.View = View.Details
        listview1.Columns.Add("#", 20, HorizontalAlignment.Left)
        listview1.Columns.Add("Screen Description", 100, HorizontalAlignment.Left)
        ResizeListView(listview1)
    End Sub

    ''' <summary>
    ''' Lists the distinct screen names from the dictionary table, optionally limited by a list of
    ''' names, and numbers them from 1.
    ''' </summary>
    Public Function LoadFilterScreenData(ByVal thetype As String, ByVal listview1 As System.Windows.Forms.ListView, ByVal filter_forms As String, ByVal locconn As String, ByVal dictionary_name As String, ByVal theopt As String) As Integer
        Dim item As ListViewItem
        Dim rs As DataSet = Nothing
        Dim sql As String = Nothing
        Dim i As Integer
        Dim FilterSection As String = ""
        listview1.Items.Clear()

        ' For CYVATRA30 the screens are section labels, grouped with their sort id so that they
        ' appear in section order rather than alphabetically.
        If thetype = "CYVATRA30" Then

            If filter_forms <> "" Then
                ' Skips the first eight characters, doubles any single quotes, and opens the first
                ' quoted name. For example, 8 characters followed by "A;B;" becomes "'A;B;".
                FilterSection = "'" & Replace(Mid(filter_forms, 9, 9999), "'", "''")
                ' Each ';' closes one name and opens the next, so "'A;B;" becomes "'A','B','".
                FilterSection = Replace(FilterSection, ";", "','")
                ' Dropping the last two characters removes the dangling ",'" and leaves "'A','B'".
                ' This relies on the list ending with ';', otherwise the last name loses its final
                ' character.
                FilterSection = Mid(FilterSection, 1, FilterSection.Length - 2)
                ' theopt is inserted as-is just before IN, so an empty value gives a plain IN
                ' filter.
                FilterSection = " AND itm_sect_label " & theopt & " in  (" & FilterSection & ") "
            End If

            ' In Jet SQL, "& ''" turns a Null label into an empty string, so one test excludes
            ' both Null and empty labels. The alias "screens" lets the shared loop below read the
            ' same column name for both branches.
            sql = "select itm_sect_label as screens from " & dictionary_name & " WHERE itm_sect_label & '' <> '' " & FilterSection & " group by itm_sect_label,itm_sect_srt_id order by itm_sect_srt_id "
            rs = OpenRecordset(sql, locconn)
            If rs Is Nothing Then
                FuMsg("Cannot read dictionary item data:" & pubrecseterror)
                Exit Function
            End If

        Else
            If filter_forms <> "" Then
                FilterSection = "'" & Replace(Mid(filter_forms, 9, 9999), "'", "''")
                FilterSection = Replace(FilterSection, ";", "','")
                FilterSection = Mid(FilterSection, 1, FilterSection.Length - 2)
                FilterSection = " AND screens " & theopt & " in  (" & FilterSection & ") "
            End If
            ' For every other type, the screens column is read directly and sorted by name.
            sql = "select distinct screens from " & dictionary_name & " WHERE screens & '' <> '' " & FilterSection & " order by screens "
            rs = OpenRecordset(sql, locconn)
            If rs Is Nothing Then
                FuMsg("Cannot read dictionary item data:" & pubrecseterror)
                Exit Function
            End If

        End If


        If rs.Tables("BASE").Rows.Count > 0 Then
            With rs.Tables("BASE")
                For i = 0 To rs.Tables("BASE").Rows.Count - 1
                    ' The row number is i + 1, and the image index is the row position i.
                    item = listview1.Items.Add(i + 1 & "", i)
                    ' Concatenating with "" turns a DBNull field into an empty string instead of
                    ' raising an error.
                    item.SubItems.Add(.Rows(i)("screens") & "")
                Next i
            End With
        End If

        rs.Dispose()
        ResizeListView(listview1)
    End Function

    ''' <summary>
    ''' Searches the diagnosis table by code prefix or by description text, then lists code and
    ''' description and selects the first row.
    ''' </summary>
    Public Function LoadReviewICD9Data(ByVal pubtype As String, ByVal listview1 As System.Windows.Forms.ListView, ByVal searchfor As String, ByVal searchby As String) As Integer
        Dim item As ListViewItem
        Dim rs As DataSet = Nothing
        Dim sql As String = Nothing
        Dim i As Integer


        listview1.Items.Clear()
        ' Only types with suffixes _5 through _9 read ICD10DIAG through ICD10Conn. All other types
        ' read ICD9DIAG through ICD9Conn.
        If pubtype = "CYVATRA30_5" Or pubtype = "SWB30_5" Or pubtype = "CYVATRA30_6" Or pubtype = "SWB30_6" Or pubtype = "CYVATRA30_7" Or pubtype = "SWB30_7" Or pubtype = "CYVATRA30_8" Or pubtype = "SWB30_8" Or pubtype = "CYVATRA30_9" Or pubtype = "SWB30_9" Then
            If searchby = "C" Then
                ' searchby "C" matches codes that start with the text, e.g. "I10" becomes LIKE
                ' 'I10%'. Any other value matches descriptions that contain the text anywhere.
                sql = "select * from ICD10DIAG where code like '" & Replace(searchfor, "'", "''") & "%'" & " order by code"
            Else
                sql = "select * from ICD10DIAG where desc like '%" & Replace(searchfor, "'", "''") & "%'" & " order by code"
            End If
            rs = OpenRecordset(sql, ICD10Conn)
            If rs Is Nothing Then
                FuMsg("Cannot read icd10 data:" & pubrecseterror)
                Exit Function
            End If
        Else
            If searchby = "C" Then
                sql = "select * from ICD9DIAG where code like '" & Replace(searchfor, "'", "''") & "%'" & " order by code"
            Else
                sql = "select * from ICD9DIAG where desc like '%" & Replace(searchfor, "'", "''") & "%'" & " order by code"
            End If
            rs = OpenRecordset(sql, ICD9Conn)
            If rs Is Nothing Then
                FuMsg("Cannot read icd9 data:" & pubrecseterror)
                Exit Function
            End If
        End If

        If rs.Tables("BASE").Rows.Count > 0 Then
            With rs.Tables("BASE")
                For i = 0 To rs.Tables("BASE").Rows.Count - 1
                    item = listview1.Items.Add(i + 1 & "", i)
                    item.SubItems.Add(.Rows(i)("code") & "")
                    item.SubItems.Add(.Rows(i)("desc") & "")
                Next i
            End With
        End If

        rs.Dispose()
        ResizeListView(listview1)

        ' Items.Clear leaves nothing selected, so a non-empty result always ends with its first
        ' row selected.
        If listview1.Items.Count > 0 And listview1.SelectedItems.Count = 0 Then
            listview1.Items(0).Selected = True
        End If

    End Function

    ''' <summary>
    ''' Uses the same three-column layout as the ICD10 header; only the caption of the code column
    ''' differs.
    ''' </summary>
    Public Sub LoadReviewICD9Header(ByVal listview1 As System.Windows.Forms.ListView)
        listview1.View = View.Details
        listview1.Columns.Add("#", 20, HorizontalAlignment.Left)
        listview1.Columns.Add("ICD9 Code", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Description", 100, HorizontalAlignment.Left)
        ResizeListView(listview1)
    End Sub

    Public Sub LoadReviewICD10Header(ByVal listview1 As System.Windows.Forms.ListView)
        listview1.View = View.Details
        listview1.Columns.Add("#", 20, HorizontalAlignment.Left)
        listview1.Columns.Add("ICD10 Code", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Description", 100, HorizontalAlignment.Left)
        ResizeListView(listview1)
    End Sub

    Public Sub LoadReviewP1BHeader(ByVal listview1 As System.Windows.Forms.ListView, ByVal thetype As String)

        listview1.View = View.Details
        listview1.Columns.Add("#", 20, HorizontalAlignment.Left)
        listview1.Columns.Add("Option", 100, HorizontalAlignment.Left)
        ResizeListView(listview1)

    End Sub

    ''' <summary>
    ''' Builds the calculator option menu for one therapy discipline. The discipline is taken from
    ''' the fourth character of location.
    ''' </summary>
    Public Sub LoadReviewP1BData(ByVal location As String, ByVal listview1 As System.Windows.Forms.ListView, ByVal thetype As String)

        Dim item As ListViewItem
        Dim location_desc As String = ""
        Dim isgrouptherapy As Boolean

        listview1.Items.Clear()
        ' Codes A, B and C are single disciplines, while D and E also set the group-therapy flag.
        ' Any other character leaves the description empty and the flag False.
        If Mid(location, 4, 1) = "A" Then
            location_desc = "Speech Therapy"
        ElseIf Mid(location, 4, 1) = "B" Then
            location_desc = "Occupational Therapy"
        ElseIf Mid(location, 4, 1) = "C" Then
            location_desc = "Physical Therapy"
        ElseIf Mid(location, 4, 1) = "D" Then
            isgrouptherapy = True
            location_desc = "Respiratory Therapy"
        ElseIf Mid(location, 4, 1) = "E" Then
            isgrouptherapy = True
            location_desc = "Psychological Therapy"
        End If

        item = listview1.Items.Add("1", 0)
        item.SubItems.Add("Enter Value (do not use Calculator), Reason or Notes")

        item = listview1.Items.Add("2", 0)
        item.SubItems.Add("Use calculator, " & location_desc & " items ONLY")

        ' thetype "SWB" words the all-items option as 38b; any other type words it as P1b.
        If thetype = "SWB" Then
            item = listview1.Items.Add("3", 0)
            item.SubItems.Add("Use calculator, All 38b items")
        Else
            item = listview1.Items.Add("3", 0)
            item.SubItems.Add("Use calculator, All P1b items")
        End If

        ' A D or E discipline gets four options, with the all-items group option as row 4. Any
        ' other discipline gets five options: a discipline-only group option as row 4 and the
        ' all-items group option as row 5.
        If isgrouptherapy Then
            If thetype = "SWB" Then
                item = listview1.Items.Add("4", 0)
                item.SubItems.Add("Use calculator, All 38b items WITH group therapy")
            Else
                item = listview1.Items.Add("4", 0)
                item.SubItems.Add("Use calculator, All P1b items WITH group therapy")
            End If
        Else
            item = listview1.Items.Add("4", 0)
            item.SubItems.Add("Use calculator, " & location_desc & " items ONLY WITH group therapy")
            If thetype = "SWB" Then
                item = listview1.Items.Add("5", 0)
                item.SubItems.Add("Use calculator, All 38b items WITH group therapy")
            Else
                item = listview1.Items.Add("5", 0)
                item.SubItems.Add("Use calculator, All P1b items WITH group therapy")
            End If
        End If

        ResizeListView(listview1)


    End Sub

    Public Sub LoadAssessmentHeader(ByVal listview1 As System.Windows.Forms.ListView)
        listview1.View = View.Details
        listview1.Columns.Add("#", 20, HorizontalAlignment.Left)
        listview1.Columns.Add("Assessment", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Version", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Type", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Date", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Status", 100, HorizontalAlignment.Left)
        ResizeListView(listview1)
    End Sub

    ''' <summary>
    ''' Splits the selected line of listresidents (as LoadResidentsData writes it) into last name,
    ''' first name, HIC and DOB. A resident must be selected.
    ''' </summary>
    Public Sub ParseResidentLine(ByVal listresidents As System.Windows.Forms.ListBox, ByRef residentlast As String, ByRef residentfirst As String, ByRef residentmedicare As String, ByRef residentdob As String)
        Dim p() As String
        Dim c As String
        Dim rec_values As String
        ' The ESC character is the split marker, so commas inside a value do not break it apart.
        ' Only the three labelled separators are replaced by it.
        c = Convert.ToChar(27)
        ' SelectedIndex must not be -1, otherwise Items() throws.
        rec_values = listresidents.Items(listresidents.SelectedIndex) & ","
        ' Tabs are removed first so that the ",   First Name=" style separators match exactly.
        rec_values = Replace(rec_values, Chr(9), "")
        rec_values = Replace(rec_values, ",   First Name=", c & "   First Name=")
        rec_values = Replace(rec_values, ",   HIC=", c & "   HIC=")
        rec_values = Replace(rec_values, ",   DOB=", c & "   DOB=")
        ' The temporary trailing comma is removed again before the ESC terminator is added.
        rec_values = Mid(rec_values, 1, Len(rec_values) - 1)
        ' The trailing ESC always creates an empty last element. So a line that lacks only the DOB
        ' label gives an empty DOB instead of an index error.
        rec_values = rec_values & c
        p = Split(rec_values, c)
        ' Each value is the text after the first '='. If a part has no '=', InStr returns 0, so
        ' the whole part is kept.
        residentlast = Trim(Mid(p(0), InStr(p(0), "=") + 1, 999))
        residentfirst = Trim(Mid(p(1), InStr(p(1), "=") + 1, 999))
        residentmedicare = Trim(Mid(p(2), InStr(p(2), "=") + 1, 999))
        residentdob = Trim(Mid(p(3), InStr(p(3), "=") + 1, 999))
    End Sub

    ''' <summary>
    ''' Lists every assessment of the selected resident in reference-date order, fills listassessid
    ''' in parallel, and can reselect a given assessment.
    ''' </summary>
    Public Function LoadAssessmentsData(ByRef listview1 As System.Windows.Forms.ListView, ByVal select_item As Boolean, ByVal listassessid As System.Windows.Forms.ListBox, ByVal assessment_id As String, ByRef listresidents As System.Windows.Forms.ListBox) As Integer

        Dim item As ListViewItem
        Dim rs As DataSet = Nothing
        Dim sql As String = Nothing
        Dim i As Integer
        Dim assess_type As String
        Dim reason As String
        Dim rectype As String
        Dim residentlast As String = ""
        Dim residentfirst As String = ""
        Dim residentmedicare As String = ""
        Dim residentdob As String = ""
        listview1.Items.Clear()
        listassessid.Items.Clear()

        ' With no resident selected, both lists stay cleared and the function returns early.
        If listresidents.SelectedItems.Count > 0 Then
            ParseResidentLine(listresidents, residentlast, residentfirst, residentmedicare, residentdob)
        Else
            Exit Function
        End If


        ' The left join keeps assessments that have no export row; their status, date and user
        ' then arrive as DBNull.
        sql = sql & "select a.*, e.status, e.adjudication_date, e.adjudication_userid from assessment a left join export e on a.fu_asmt_id=e.fu_asmt_id "
        ' The resident is matched on all four parsed fields, so two patients who share every field
        ' contribute assessments together.
        sql = sql & " where a.asmt_string is not null and a.fu_patient_id IN (SELECT fu_patient_id FROM patient where last_name " & NullSearch(residentlast) & " and first_name " & NullSearch(residentfirst) & " and medicare_num " & NullSearch(residentmedicare) & " and dob " & NullSearch(residentdob) & ") "
        sql = sql & "ORDER BY a.asmt_reference_date"
        rs = OpenRecordset(sql, QCDataConn)
        If rs Is Nothing Then
            FuMsg("Cannot read assessment data:" & pubrecseterror)
            Exit Function
        End If

        If rs.Tables("BASE").Rows.Count > 0 Then
            With rs.Tables("BASE")
                For i = 0 To rs.Tables("BASE").Rows.Count - 1
                    item = listview1.Items.Add(i + 1 & "", i)
                    Dim asmt_string As String = .Rows(i)("asmt_string") & ""
                    assess_type = GetAssessmentType(asmt_string)
                    item.SubItems.Add(assess_type)
                    ' The version is read at fixed positions in asmt_string. For the 30 family it
                    ' is 10 characters from index 23, trimmed; for others it is 5 characters from
                    ' index 41, untrimmed. A shorter string makes Substring throw.
                    If assess_type = "CYVATRA30" Or assess_type = "SWB30" Or assess_type = "CYVATRA30_1" Or assess_type = "SWB30_1" Or assess_type = "CYVATRA30_2" Or assess_type = "SWB30_2" Or assess_type = "CYVATRA30_3" Or assess_type = "SWB30_3" Or assess_type = "CYVATRA30_4" Or assess_type = "SWB30_4" Or assess_type = "CYVATRA30_5" Or assess_type = "SWB30_5" Or assess_type = "CYVATRA30_6" Or assess_type = "SWB30_6" Or assess_type = "CYVATRA30_7" Or assess_type = "SWB30_7" Or assess_type = "CYVATRA30_8" Or assess_type = "SWB30_8" Or assess_type = "CYVATRA30_9" Or assess_type = "SWB30_9" Then
                        item.SubItems.Add(Trim(asmt_string.Substring(23, 10)))
                    Else
                        item.SubItems.Add(asmt_string.Substring(41, 5))
                    End If

                    ' The record type is worked out from the raw string and the detected type. It
                    ' then feeds the title together with the primary and secondary reasons.
                    rectype = Get_rectype(asmt_string, assess_type)
                    reason = Get_assessment_type_title(assess_type, rectype, .Rows(i)("asmt_primary_reason") & "", .Rows(i)("asmt_secondary_reason") & "")
                    item.SubItems.Add(reason)

                    item.SubItems.Add(.Rows(i)("asmt_reference_date") & "")
                    item.SubItems.Add(Get_Review_Status(.Rows(i)("adjudication_userid") & "", .Rows(i)("adjudication_date") & "", .Rows(i)("status") & ""))
                    ' Entry i here is the fu_asmt_id of ListView row i. The selection loop below
                    ' depends on this one-to-one order.
                    listassessid.Items.Add(.Rows(i)("fu_asmt_id") & "")
                Next i
            End With
        End If

        rs.Dispose()
        ResizeListView(listview1)

        ' A non-empty assessment_id selects the matching row, or nothing if there is no match.
        ' Otherwise the first row is selected.
        If select_item Then
            If assessment_id <> "" Then
                If listview1.Items.Count > 0 Then
                    For i = 0 To listview1.Items.Count - 1
                        ' The loop runs over listview1's count, which equals listassessid's count
                        ' because both lists gain exactly one item per row.
                        If listassessid.Items(i).ToString = assessment_id Then
                            listview1.Items(i).Selected = True
                            Exit For
                        End If
                    Next i
                End If
            Else
                If listview1.Items.Count > 0 And listview1.SelectedItems.Count = 0 Then
                    listview1.Items(0).Selected = True
                End If
            End If
        End If
    End Function

End Module
