' The program's own statements run through Transaction.vb against the database files the build makes.
Public Class DatabaseTests

    <Fact>
    Public Sub Logon_check_and_user_save_read_and_write_users()
        TestDb.Fresh()
        ' Jet compares text without case: the seeded ADMIN is found as "admin".
        Assert.Equal(0, basreaddata.Check_User_Password("admin", "ADMIN"))
        Assert.Equal("A", pubrights)
        ' INSERT, then "UPDATE USERS SET users.PASSWORD=…", which SQLite reads only when rewritten.
        Assert.True(bassavedata.Save_User(True, "jdoe", "secret", "Doe", "Jane", "U"))
        Assert.True(bassavedata.Save_User(False, "JDOE", "newpass", "Doe", "Jane", "U"))
        Assert.Equal(0, basreaddata.Check_User_Password("jdoe", "newpass"))
        Assert.Equal("U", pubrights)
    End Sub

    <Fact>
    Public Sub Jet_forms_of_the_filter_screenset_and_assessment_queries_return_rows()
        TestDb.Fresh()
        ' A new user filter gets Jet's defaults (not excluded, user may change it) and an id above the
        ' system filters; "SYSTEM_EXCLUDE & ''=''" then lists it.
        Dim newid As String = ""
        Assert.True(bassavedata.Add_Update_Filter(True, "Mine", "My items", "", "INCLUDE;4;5;", "CYVATRA30", newid))
        Assert.Equal("100001", newid)
        Using lv As New ListView, lb As New ListBox
            basloaddata.LoadFiltersData(lv, lb, "")
            Assert.Equal(1, lv.Items.Count)
            Assert.Equal("Mine", lv.Items(0).SubItems(1).Text)
        End Using

        ' "ORDER BY SCREENSETS.ORDER": the admission screen set of a CYVATRA 2.x admission.
        Using names As New ListBox, sets As New ListBox, orders As New ListBox
            basloaddata.LoadReviewScreenSetsData(CYVATRADictConn, names, sets, orders, "", "CYVATRA", "01", "1", "A", "")
            Assert.Contains("ADMISSIO", sets.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        End Using

        ' "itm_sect_label & '' <> ''": the 3.0 dictionary's sections in their order.
        Using lv As New ListView
            basloaddata.LoadFilterScreenData("CYVATRA30", lv, "", CYVATRADictConn, CYVATRADictTable30_3_00_0, "")
            Assert.Equal({"Control", "A", "G", "I", "K", "Z"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray())
        End Using

        ' "mid(asmt_string,11,3) = …" and "order by mid$(…) & mid$(…)": an added 3.0 assessment is found again.
        Dim rec As String = Space(3688)
        Mid(rec, 1) = "A" : Mid(rec, 11) = "NC" : Mid(rec, 270) = "9901" : Mid(rec, 486) = "20200115" : Mid(rec, 3688) = "%"
        Assert.True(bassavedata.Add_Assessment("F999990000", "F999990000", "F999990001", "MD", rec, "01/15/2020", "", True))
        Dim refdate As String = ""
        Assert.Equal("F999990000", basreaddata.Get_Assessment_ID_CYVATRA30(rec, "99", "01", "F999990001", refdate))
    End Sub

    <Fact>
    Public Sub A_failing_statement_returns_nothing_with_the_error_text()
        TestDb.Fresh()
        Assert.Null(OpenRecordset("select * from nosuchtable", QCDataConn))
        Assert.Contains("nosuchtable", pubrecseterror)
        ' Jet does not create a missing database file, and neither does the stand-in.
        Dim missing As String = pubapppath & "gone.mdb"
        Assert.False(TransactionExecute("Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & missing, "DELETE FROM USERS"))
        Assert.NotEqual("", pubrecseterror)
        Assert.False(File.Exists(missing.Replace("\", "/")))
    End Sub

End Class
