' The start: Main as the program runs it, from its folders and the test-data staging
' through the banner and the logon to the main window, and the in-use mark it clears on exit.
Public Class StartTests

    <Fact>
    Public Sub Main_stages_test_data_logs_on_and_clears_the_in_use_mark_on_exit()
        ' Main works in the program's own folder; the test runner runs the program from a copy.
        Dim app As String = Path.GetDirectoryName(GetType(basMain).Assembly.Location)
        Dim built As String = Path.GetDirectoryName(New Uri(GetType(basMain).Assembly.CodeBase).LocalPath)
        If app <> built Then
            For Each db As String In {"mdsdave.mdb", "mdsdict.mdb", "swbdict.mdb", "icd9.mdb", "icd10.mdb"}
                File.Copy(Path.Combine(built, db), Path.Combine(app, db), True)
            Next
        End If
        File.WriteAllText(Path.Combine(app, "CYVATRA_QC_SWB_TEST_DATA.TXT"), "test data")
        Dim inuse As String = Nothing
        Dim logon As New Action(Of Form)(Sub(f)
                                             Dim l As frmlogon = CType(f, frmlogon)
                                             l.txt_user.Text = "admin"
                                             l.txt_Password.Text = "ADMIN"
                                             l.btnOK.PerformClick()
                                         End Sub)
        Dim mainwindow As New Action(Of Form)(Sub(f)
                                                  inuse = Get_Single_value("select isinuse from users where userid='ADMIN'", QCDataConn)
                                                  f.Close()
                                              End Sub)
        ' Not saved: at size 8 the banner would be a plain MessageBox, whose text a test can't read.
        Global.MINERA.My.MySettings.Default.FontSize = 10
        Using answers As New ModalAnswers(DialogResult.Yes, logon, mainwindow)
            basMain.Main()
            Assert.Contains("Welcome to CYVATRA QC version 9.14.02", answers.Seen(0))
            Assert.Equal(3, answers.Seen.Count)
        End Using
        Assert.Equal("!", inuse)
        Assert.Equal("", Get_Single_value("select isinuse from users where userid='ADMIN'", QCDataConn))
        Assert.True(File.Exists(Path.Combine(app, "import", "CYVATRA_QC_SWB_TEST_DATA.TXT")))
        Assert.True(File.Exists(Path.Combine(app, "CYVATRA_QC_SWB_TEST_DATA.OLD")))
        Assert.False(File.Exists(Path.Combine(app, "CYVATRA_QC_SWB_TEST_DATA.TXT")))
        For Each folder As String In {"exchange", "backup", "reports"}
            Assert.True(Directory.Exists(Path.Combine(app, folder)))
        Next
    End Sub

    <Fact>
    Public Sub A_failing_statement_returns_nothing_with_the_error_text()
        TestDb.Fresh()
        Assert.Null(OpenRecordset("select * from nosuchtable", QCDataConn))
        Assert.Contains("nosuchtable", pubrecseterror)
        Assert.False(TransactionExecute("Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & pubapppath & "gone.mdb", "DELETE FROM USERS"))
        Assert.NotEqual("", pubrecseterror)
    End Sub

End Class
