' The review window: open to the item list, one item reviewed with a skip rule firing, save and
' reopen, the item set with the therapy items, and the P1B calculator on a P1B item; then the list,
' item set, check group and RUG rules they rest on. The grouper DLLs are missing, so their
' messages are answered.
Public Class ReviewTests

    ''' <summary>
    ''' Overwrites the text at the 1-based position pos with value and keeps the record's length.
    ''' For example, Put("abcdef", 3, "XY") gives "ab" &amp; "XY" &amp; "ef". At the last position,
    ''' Mid past the end returns "", so Put(r, 3688, "%") ends a 3688-wide record with "%".
    ''' </summary>
    Private Shared Function Put(ByVal s As String, ByVal pos As Integer, ByVal value As String) As String
        Return Left(s, pos - 1) & value & Mid(s, pos + value.Length)
    End Function

    ' Rows for one resident with a 3.0 (A30) and a CYVATRA 2.x (A2X) assessment, both with a stored
    ' item set, as the exchange import leaves them.
    Private Shared Sub AddAssessments()
        ' A fixed-width record of 3688 spaces with only a few fields filled. Position 486 holds
        ' the same day as the row's asmt_reference_date (01/15/2020), written year-first.
        Dim r30 As String = Space(3688)
        r30 = Put(r30, 1, "1") : r30 = Put(r30, 11, "NC") : r30 = Put(r30, 270, "01") : r30 = Put(r30, 272, "01")
        r30 = Put(r30, 486, "20200115") : r30 = Put(r30, 646, "4232") : r30 = Put(r30, 660, "3242") : r30 = Put(r30, 3688, "%")
        ' The 2.x record is 1812 wide and also ends in "%". Its date at 361 matches the row's
        ' 03/15/2008 reference date.
        Dim r2x As String = Space(1812)
        r2x = Put(r2x, 1, "B0A") : r2x = Put(r2x, 260, "011") : r2x = Put(r2x, 361, "20080315")
        r2x = Put(r2x, 503, "3232") : r2x = Put(r2x, 517, "3232") : r2x = Put(r2x, 1812, "%")
        ' TransactionExecute returns False on failure, so each insert is asserted; a broken setup
        ' then fails here and not in a later, less clear check.
        Assert.True(TransactionExecute(QCDataConn, "INSERT INTO FACILITY (fu_facility_id, NAME, STATE_id, facility_id, facility_instance, rural_urban) VALUES ('F1','Test Home','XX','F1','1','U')"))
        Assert.True(TransactionExecute(QCDataConn, "INSERT INTO PATIENT (fu_patient_id, state_id, resident_id, resident_instance, LAST_NAME, first_name, DOB, MEDICARE_NUM) VALUES ('P1','XX','R1','1','DOE','JANE','01/01/1940','123456789A')"))
        ' Each array holds asmt id, reference date, record, screensetname and screens, in that
        ' order. They match a(0) to a(4) in the insert below.
        For Each a As String() In {New String() {"A30", "01/15/2020", r30, "DEFAULT", "01"}, New String() {"A2X", "03/15/2008", r2x, "ADMISSIO", "1"}}
            ' The records hold no apostrophes, so they go straight into the quoted SQL literal.
            Assert.True(TransactionExecute(QCDataConn, "INSERT INTO ASSESSMENT (fu_asmt_id, state_id, asmt_id, asmt_instance, fu_facility_id, fu_patient_id, ASMT_PRIMARY_REASON, ASMT_SECONDARY_REASON, asmt_reference_date, ASMT_STRING, medicare_set_code, screensetname, screens, mdstandu, mdsfacop) VALUES ('" & a(0) & "','XX','1','1','F1','P1','01','01','" & a(1) & "','" & a(2) & "','','" & a(3) & "','" & a(4) & "','','0')"))
        Next
    End Sub

    ''' <summary>
    ''' Builds the form but does not open it. pubard is 01/15/2020 for both assessments, including
    ''' A2X, whose own reference date is 03/15/2008.
    ''' </summary>
    Private Shared Function NewReview(ByVal id As String, ByVal thetype As String) As frmreview
        Dim frm As New frmreview
        frm.pubassessment_id = id
        frm.pubtype = thetype
        frm.pubard = "01/15/2020"
        Return frm
    End Function

    ''' <summary>
    ''' Matches location plus ".", so "A0310A" cannot pick up a longer id such as "A0310AB". First
    ''' throws if no row matches, which fails the test.
    ''' </summary>
    Private Shared Function Row(ByVal frm As frmreview, ByVal location As String) As ListViewItem
        Return frm.lvw_items.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text.StartsWith(location & "."))
    End Function

    ''' <summary>
    ''' Returns each row's item id, the text of column 1 before its first ".". A row reading
    ''' "A0310A.something" gives "A0310A".
    ''' </summary>
    Private Shared Function Listed(ByVal frm As frmreview) As String()
        Return frm.lvw_items.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text.Split("."c)(0)).ToArray()
    End Function

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts on a fresh copy of the
    ''' databases with both assessments in place.
    ''' </summary>
    Public Sub New()
        TestDb.Fresh()
        pubFontSize = 10
        pubuserid = "ADMIN"
        AddAssessments()
    End Sub

    ''' <summary>
    ''' Runs once for each InlineData row: the 3.0 record with the RugIV grouper, and the 2.x record
    ''' with Rug520.
    ''' </summary>
    <Theory>
    <InlineData("A30", "CYVATRA30_9", "A0310A", "RugIV.dll")>
    <InlineData("A2X", "CYVATRA", "G1AA", "Rug520.dll")>
    Public Sub Opens_to_the_default_item_list(ByVal id As String, ByVal thetype As String, ByVal location As String, ByVal grouper As String)
        Using answers As New ModalAnswers()
            Using frm As frmreview = NewReview(id, thetype)
                ' Column 3 of the chosen item is still blank right after opening. The sixth score
                ' row (index 5) is labelled Match Score. The assessment is marked "!" in use while
                ' the form is open.
                Assert.True(frm.OpenReview())
                Assert.Equal("", Row(frm, location).SubItems(3).Text)
                Assert.DoesNotContain(frm.lvw_items.Items.Cast(Of ListViewItem)(), Function(i) i.SubItems(1).Text.StartsWith("FILLER"))
                Assert.Equal("Match Score", frm.lvw_scores.Items(5).SubItems(1).Text)
                Assert.Equal("!", Get_Single_value("select isinuse from assessment where fu_asmt_id='" & id & "'", QCDataConn))
            End Using
            ' The scores run the RUG grouper up to its DLL call, which is not to be had here.
            Assert.Contains(answers.Seen, Function(m) m.Contains("Could not do RUGS: " & grouper))
        End Using
    End Sub

    ''' <summary>
    ''' Covers the whole round trip: reviewing A0310A disables A0310B, and both results must come
    ''' back from the database after the form is reopened.
    ''' </summary>
    <Fact>
    Public Sub A_reviewed_item_fires_its_skip_rule_and_survives_save_and_reopen()
        ' Sort id 0 makes the item's saved text start with an export order of 0.
        Assert.True(TransactionExecute(CYVATRADictConn, "UPDATE CYVATRA_D300MSTR_3_00_0 SET itm_srt_id=0 WHERE itm_id='A0310A'"))
        Using answers As New ModalAnswers()
            Dim frm As frmreview = NewReview("A30", "CYVATRA30_9")
            Assert.True(frm.OpenReview())
            frm.Show()
            ' Review values are entered for A0310A by its list index. The four texts checked from
            ' column 3 onward are what the list then shows for it.
            frm.ApplyItemReview(Row(frm, "A0310A").Index, "99", "2", "checked chart")
            Assert.Equal({"None of the above", "No", "Coding error", "Yes"}, Row(frm, "A0310A").SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(3).Select(Function(s) s.Text).ToArray())
            ' A0310B now shows DISABLED, which comes from the rule fired by A0310A's review.
            Assert.Equal("DISABLED", Row(frm, "A0310B").SubItems(3).Text)
            Assert.True(frm.SaveReview("I"))
            frm.Close()
            ' Saving with "I" and closing clears the in-use mark that opening set.
            Assert.Equal("", Get_Single_value("select isinuse from assessment where fu_asmt_id='A30'", QCDataConn))

            ' A new form reads the saved review back, so the same texts and the DISABLED mark must
            ' show without being entered again.
            frm = NewReview("A30", "CYVATRA30_9")
            Assert.True(frm.OpenReview())
            Assert.Equal({"None of the above", "No", "Coding error", "Yes"}, Row(frm, "A0310A").SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(3).Select(Function(s) s.Text).ToArray())
            Assert.Equal("DISABLED", Row(frm, "A0310B").SubItems(3).Text)
            Assert.True(frm.SaveReview("C"))
            frm.Dispose()
            ' Saving with "C" sets the assessment's export row to status C.
            Assert.Equal("C", Get_Single_value("select status from export where fu_asmt_id='A30'", QCDataConn))
        End Using
    End Sub

    <Fact>
    Public Sub A_filter_of_items_and_a_section_shows_both()
        Dim id As String = ""
        ' Stores a filter that combines a section list and an item list. id is passed by reference
        ' and comes back holding the new filter's number.
        Assert.True(Add_Update_Filter(True, "T30", "Items and G", "INCLUDE;G;", "INCLUDE;4;", "CYVATRA30", id))
        Using answers As New ModalAnswers()
            Using frm As frmreview = NewReview("A30", "CYVATRA30_9")
                Assert.True(frm.OpenReview())
                ' Picking the filter in the combo changes the list. The entry is found by the id
                ' that Add_Update_Filter returned.
                frm.cbo_filter.SelectedItem = frm.cbo_filter.Items.Cast(Of clsItems)().First(Function(i) i.ItemIDNumber = CLng(id))
                Dim shown As String() = Listed(frm)
                Assert.Contains("A0310A", shown)
                Assert.Contains("G0110A1", shown)
                ' K0200A is in neither part of the filter, so it must be left out.
                Assert.DoesNotContain("K0200A", shown)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub A_30_list_loads_with_a_blank_filter_id_and_a_year_is_stored_eight_wide()
        Dim mvars As New Collection, export As New Collection, dictConn As String = "", dictTable As String = ""
        Dim lv As New ListView, lb As New ListBox, d, n, n5, nr As Long
        ' Gets the dictionary connection and table without a form. These feed Load_Dictionary_Vars
        ' and Load_Review_List.
        frmreview.GetDictionary("CYVATRA30_9", dictConn, dictTable)
        Assert.True(Load_Dictionary_Vars("CYVATRA30_9", mvars, dictConn, dictTable, export, "DEFAULT", False, "NC"))
        LoadReviewItemsHeader(lv)
        Using answers As New ModalAnswers()
            ' An empty filter id must still load the full list, with no message raised. d, n, n5
            ' and nr are passed by reference as counters.
            Assert.True(Load_Review_List("", "CYVATRA30_9", dictConn, mvars, lv, lb, New Collection, d, n, n5, nr))
            Assert.Empty(answers.Seen)
        End Using
        Assert.Contains(lv.Items.Cast(Of ListViewItem)(), Function(i) i.SubItems(1).Text.StartsWith("A0310A."))
        ' " 2015 " is trimmed to "2015" and then padded on the right with four spaces to the width
        ' of 8.
        Assert.Equal("2015    ", Build_Review_String_value(" 2015 ", 10, 8, "CYVATRA30_9"))
    End Sub

    <Fact>
    Public Sub The_item_sets_of_a_30_record_type_without_a_value_row_are_refused_with_a_message()
        Dim sets As New ListBox, names As New ListBox, numbers As New ListBox, maxtext As String = ""
        Using answers As New ModalAnswers()
            ' QQ has no item set, so the call raises a single message and fills no list.
            LoadReviewScreenSetsData(CYVATRADictConn, sets, names, numbers, "", "CYVATRA30_9", "", "", "QQ", maxtext)
            Assert.Contains("no item set for record type QQ", answers.Seen.Single())
        End Using
        Assert.Empty(sets.Items)
    End Sub

    ' Two check groups on one item, under option 2: the item is unchecked, the first group has a
    ' checked member and the second none.
    <Fact>
    Public Sub Each_check_group_of_an_unchecked_item_is_judged_on_its_own()
        Dim patterns As New Collection, mvars As New Collection
        ' Both rules on A share the logic A = 1 but clear different groups: B and C in the first,
        ' D and E in the second.
        Assert.True(Load_Skip_xml("<TV NAME='A'><Rule TYPE='CHECKRULE'><Logic>A|=|1|AND|</Logic><CLEARONCHECK>B;C;</CLEARONCHECK></Rule>" &
                                  "<Rule TYPE='CHECKRULE'><Logic>A|=|1|AND|</Logic><CLEARONCHECK>D;E;</CLEARONCHECK></Rule></TV>" &
                                  "<TV NAME='B'></TV><TV NAME='C'></TV><TV NAME='D'></TV><TV NAME='E'></TV>", patterns))
        For Each name As String In {"A", "B", "C", "D", "E"}
            mvars.Add(New clsVars, name)
        Next
        ' A is unchecked at 0, and only B, in the first group, is set.
        mvars("A").ajudval = "0"
        mvars("B").ajudval = "1"
        ' The final "2" selects option 2, under which each group is judged separately.
        FireVariableRules(mvars, patterns, "A", False, 3, False, False, "A", "2")
        ' B keeps "1" and C becomes "0U", because its group has a checked member. D and E both
        ' read "@B", because their group has none.
        Assert.Equal({"1", "0U", "@B", "@B"}, {"B", "C", "D", "E"}.Select(Function(v) mvars(v).ajudval & mvars(v).checklist_status).ToArray())
    End Sub

    <Fact>
    Public Sub A_rug_calculation_that_cannot_run_reports_failure()
        Dim r2x As String = Get_Single_value("select asmt_string from assessment where fu_asmt_id='A2X'", QCDataConn)
        ' A SWB record in the same 1812-wide layout, filled only at positions 1, 260 and 361.
        Dim swb As String = Put(Put(Put(Space(1812), 1, "B3"), 260, "00"), 361, "20080315")
        Dim medicare As New clsRUG, culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Using answers As New ModalAnswers()
            ' The grouper DLL is not to be had. The weight set is picked before it, from the month-first
            ' reference date 03/15/2008, also under a day-first setting.
            Try
                ' Under en-GB, 03/15/2008 is not a valid day-first date, so the weight-set choice
                ' must read it month-first on its own terms.
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
                Assert.False(Do_RUGS_CYVATRA(r2x, medicare, New clsRUG, "A01", "", False, CYVATRADictConn))
            Finally
                ' Restored in Finally so that the culture change cannot leak into later tests even
                ' when the assert throws.
                Threading.Thread.CurrentThread.CurrentCulture = culture
            End Try
            ' The weight set C03 is chosen before the grouper fails, so it is set even though the
            ' call returns False.
            Assert.Equal("C03", medicare.sCMISetCode)
            ' Nor, now, are the case-mix weights.
            Assert.True(TransactionExecute(CYVATRADictConn, "DELETE FROM CMI"))
            Assert.True(TransactionExecute(SWBDictConn, "DELETE FROM CMI"))
            Assert.False(Do_RUGS_CYVATRA(r2x, New clsRUG, New clsRUG, "A01", "", False, CYVATRADictConn))
            Assert.False(Do_RUGS_SWB(swb, New clsRUG_SWB, New clsRUG_SWB, "A01", "", False, SWBDictConn))
        End Using
    End Sub

    ' The Default Item Set dialog answered as a user does: the first set offered, the therapy box as given.
    Private Shared Function ItemSet(ByVal therapy As Boolean) As Action(Of Form)
        ' The dialog is answered by setting its therapy box and pressing OK, so the set it offers
        ' first is the one kept.
        Return Sub(f)
                   Dim o As frmreviewoptions = CType(f, frmreviewoptions)
                   o.chk_t.Checked = therapy
                   o.btnOK.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub A_quarterly_with_the_therapy_items_lists_them_and_options_takes_them_out_again()
        Dim r As String = Get_Single_value("select asmt_string from assessment where fu_asmt_id='A2X'", QCDataConn)
        ' Position 3 is set to "Q", and the stored item set is cleared, so opening has to ask for
        ' one through the dialog.
        Assert.True(TransactionExecute(QCDataConn, "UPDATE ASSESSMENT SET asmt_string='" & Put(r, 3, "Q") & "', screensetname='', screens='' WHERE fu_asmt_id='A2X'"))
        Using frm As frmreview = NewReview("A2X", "CYVATRA")
            Using answers As New ModalAnswers(ItemSet(True))
                Assert.True(frm.OpenReview())
            End Using
            ' With therapy on, the chosen set is stored as QUART1X and the list includes the P1B
            ' items.
            Assert.Equal("QUART1X", Get_Single_value("select screensetname from assessment where fu_asmt_id='A2X'", QCDataConn))
            Assert.Contains("K6A", Listed(frm))
            Assert.Contains("P1BAA", Listed(frm))
            Assert.Contains("P1BEB", Listed(frm))
            frm.Show()
            Using answers As New ModalAnswers(ItemSet(False))
                ' The options button asks again. With therapy off, the stored set turns to
                ' QUARTER1 and the P1B items drop out, while K6A stays.
                frm.btn_options.PerformClick()
            End Using
            Assert.Equal("QUARTER1", Get_Single_value("select screensetname from assessment where fu_asmt_id='A2X'", QCDataConn))
            Assert.Contains("K6A", Listed(frm))
            Assert.DoesNotContain("P1BAA", Listed(frm))
        End Using
    End Sub

    <Fact>
    Public Sub The_calculator_on_a_p1b_item_writes_days_of_15_minutes_and_total_minutes_into_the_list()
        Dim alltherapy As New Action(Of Form)(Sub(f)
                                                  Dim o As frmreviewp1b_options = CType(f, frmreviewp1b_options)
                                                  ' Selects the third entry of the P1B option list
                                                  ' before pressing OK.
                                                  o.lstoption.Items(2).Selected = True
                                                  o.btnOK.PerformClick()
                                              End Sub)
        Dim minutes As New Action(Of Form)(Sub(f)
                                               ' Sets the calculator's boxes by control name: three
                                               ' sp boxes, one ph box and one psy box.
                                               For Each kv In New Dictionary(Of String, String) From {
                                                       {"txt_sp1", "20"}, {"txt_sp2", "10"}, {"txt_sp7", "30"}, {"txt_ph3", "45"}, {"txt_psy6", "15"}}
                                                   f.Controls(kv.Key).Text = kv.Value
                                               Next
                                               CType(f, frmreviewp1b_calculator).btnOK.PerformClick()
                                           End Sub)
        Using frm As frmreview = NewReview("A2X", "CYVATRA")
            Using answers As New ModalAnswers()
                Assert.True(frm.OpenReview())
            End Using
            frm.Show()
            Row(frm, "P1BAA").Selected = True
            ' The two answers are given in the order the dialogs appear: the option list first,
            ' then the calculator.
            Using answers As New ModalAnswers(alltherapy, minutes)
                frm.btn_reviewitem.PerformClick()
            End Using
            ' sp has 20, 10 and 30 minutes. Two of these are at least 15, so P1BAA reads 2 days
            ' and P1BAB reads 60 minutes. ph gives 1 day and 45, and psy's 15 counts as 1 day and
            ' 15. The untouched P1BB and P1BD stay blank.
            Assert.Equal({"2", "60", "", "", "1", "45", "", "", "1", "15"}, {"P1BAA", "P1BAB", "P1BBA", "P1BBB", "P1BCA", "P1BCB", "P1BDA", "P1BDB", "P1BEA", "P1BEB"}.Select(Function(l) Row(frm, l).SubItems(3).Text).ToArray())
        End Using
    End Sub

End Class
