' The main window: logon check, the resident and assessment lists, and the File,
' Administration and Options menus of the window itself, on a fresh copy of the databases.
Public Class MainWindowTests

    ' One resident (DOE, JOHN) with a 3.0 assessment (type code NC, version 1.17.2) and a 2.x one.
    Private Shared Sub SeedResident()
        ' Each Left/Mid splice keeps the length at 3688. The type code goes at 11 to 13, the
        ' version padded to ten characters at 24 to 33, and the reference date at 486 to 493.
        Dim s30 As String = Space(3688)
        s30 = Left(s30, 10) & "NC " & Mid(s30, 14)
        s30 = Left(s30, 23) & "1.17.2    " & Mid(s30, 34)
        s30 = Left(s30, 485) & "20200115" & Mid(s30, 494)
        ' This 2.x record is 1812 characters starting with B0, with 2.0.1 at positions 42 to 46,
        ' the place the version column is read from.
        Dim s2x As String = "B0" & Space(39) & "2.0.1" & Space(1766)
        Assert.True(TransactionExecute(QCDataConn, "INSERT INTO PATIENT (fu_patient_id, last_name, first_name, medicare_num, dob) VALUES ('P1','DOE','JOHN','123456789A','01/01/1940')"))
        Assert.True(TransactionExecute(QCDataConn, "INSERT INTO STAY (fu_mr_id, fu_patient_id) VALUES ('S1','P1')"))
        ' The records are pasted straight into the SQL text, which works because they hold only
        ' letters, digits, dots and spaces.
        Assert.True(TransactionExecute(QCDataConn, "INSERT INTO ASSESSMENT (fu_asmt_id, fu_patient_id, asmt_reference_date, asmt_string) VALUES ('A30','P1','01/15/2020','" & s30 & "')"))
        Assert.True(TransactionExecute(QCDataConn, "INSERT INTO ASSESSMENT (fu_asmt_id, fu_patient_id, asmt_reference_date, asmt_string) VALUES ('A2X','P1','03/10/2009','" & s2x & "')"))
    End Sub

    Private Shared Function Count(ByVal sql As String) As Integer
        Return OpenRecordset(sql, QCDataConn).Tables("BASE").Rows.Count
    End Function

    ' The main window as Main shows it to an administrator.
    Private Shared Function OpenMain() As frmmain
        pubFontSize = 10
        pubuserid = "ADMIN"
        pubrights = "A"
        Dim f As New frmmain
        f.Show()
        ' DoEvents runs any pending window messages so the lists are filled before the test reads
        ' them.
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Joins each row's subitems with "|", leaving out the first column.
    ''' </summary>
    Private Shared Function Rows(ByVal lv As ListView) As String()
        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(x) x.Text))).ToArray()
    End Function

    <Fact>
    Public Sub Logon_accepts_the_user_and_names_a_wrong_id_or_password()
        TestDb.Fresh()
        pubFontSize = 10
        Using answers As New ModalAnswers()
            ' The return codes are 0 for accepted, 1 for an unknown user id and 2 for a wrong
            ' password. Only the two failures show a message, and the id matches regardless of
            ' case.
            Assert.Equal(0, Check_User_Password("admin", "admin"))
            Assert.Equal(1, Check_User_Password("nobody", "admin"))
            Assert.Equal(2, Check_User_Password("admin", "wrong"))
            Assert.Equal(2, answers.Seen.Count)
            Assert.Contains("Invalid User ID", answers.Seen(0))
            Assert.Contains("Invalid Password", answers.Seen(1))
        End Using
    End Sub

    <Fact>
    Public Sub Main_window_lists_the_resident_and_both_assessments_and_searches()
        TestDb.Fresh()
        SeedResident()
        Dim f As frmmain = OpenMain()
        Try
            Assert.Equal({"1 Last Name=DOE,   First Name=JOHN,   HIC=123456789A,   DOB=01/01/1940"}, f.listresidents.Items.Cast(Of String).ToArray())
            Dim shown As String() = Rows(f.lvwassessments)
            Assert.Equal(2, shown.Length)
            ' Ordered by the reference date as text.
            Assert.StartsWith("CYVATRA30_9|1.17.2|", shown(0))
            Assert.EndsWith("|01/15/2020|Not Reviewed", shown(0))
            Assert.StartsWith("CYVATRA|2.0.1|", shown(1))
            Assert.EndsWith("|03/10/2009|Not Reviewed", shown(1))
            ' listassessid holds the assessment ids in the same order as the ListView rows.
            Assert.Equal({"A30", "A2X"}, f.listassessid.Items.Cast(Of String).ToArray())
            ' With HIC search chosen, 999 finds nothing and 1234, the start of the resident's HIC,
            ' finds the one resident.
            f.opthic.Checked = True
            f.txtsearch.Text = "999"
            f.btnsearch.PerformClick()
            Assert.Equal(0, f.listresidents.Items.Count)
            f.txtsearch.Text = "1234"
            f.btnsearch.PerformClick()
            Assert.Equal(1, f.listresidents.Items.Count)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Delete_assessment_removes_the_selected_row()
        TestDb.Fresh()
        SeedResident()
        Dim f As frmmain = OpenMain()
        Try
            ' The first row is already selected after opening, and it is the row the delete menu
            ' acts on.
            Assert.Equal(0, f.lvwassessments.SelectedIndices(0))
            ' Yes is queued for up to two prompts, and any further message gets OK.
            Using answers As New ModalAnswers(DialogResult.Yes, DialogResult.Yes)
                f.mnudeleteassessment.PerformClick()
            End Using
            Assert.Equal({"A2X"}, f.listassessid.Items.Cast(Of String).ToArray())
            Assert.Equal(0, Count("select * from assessment where fu_asmt_id='A30'"))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Delete_resident_removes_the_resident_with_its_assessments_and_review()
        TestDb.Fresh()
        SeedResident()
        ' A cross-reference row and a review row for A30 make the resident delete reach every
        ' dependent table.
        Assert.True(TransactionExecute(QCDataConn, "INSERT INTO STAY_ASMT_XREF (fu_asmt_id, fu_mr_id) VALUES ('A30','S1')"))
        Assert.True(TransactionExecute(QCDataConn, "INSERT INTO EXPORT (fu_asmt_id, STATUS) VALUES ('A30','C')"))
        Dim f As frmmain = OpenMain()
        Try
            Using answers As New ModalAnswers(DialogResult.Yes, DialogResult.Yes)
                f.mnudeleteresident.PerformClick()
            End Using
            Assert.Equal(0, f.listresidents.Items.Count)
            Assert.Equal(0, Count("select * from patient") + Count("select * from stay"))
            Assert.Equal(0, Count("select * from assessment") + Count("select * from export") + Count("select * from stay_asmt_xref"))
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Users_a_new_user_logs_on_and_self_and_last_administrator_are_kept()
        TestDb.Fresh()
        pubFontSize = 10
        ' pubuserid marks the logged-on user, which the user list later refuses to delete.
        pubuserid = "ADMIN"
        Dim edit As New frmuseredit
        edit.Show()
        edit.txt_userid.Text = "jdoe"
        edit.txt_password.Text = "Secret"
        edit.txt_lastname.Text = "Doe"
        edit.txt_firstname.Text = "Jane"
        edit.btn_ok.PerformClick()
        Assert.Equal("jdoe", edit.pubsaveduserid)
        ' Logon ignores case in both the id and the password, so JDOE/secret matches the saved
        ' jdoe/Secret.
        Assert.Equal(0, Check_User_Password("JDOE", "secret"))
        edit.Dispose()

        Dim list As New frmuserslist
        list.Show()
        Try
            Assert.Equal({"ADMIN|Administrator|QC", "jdoe|Doe|Jane"}, Rows(list.lstusers))
            ' Replies for three delete attempts in order: OK for the self-delete refusal, OK for
            ' the last-administrator refusal, and Yes for the real delete.
            Using answers As New ModalAnswers(DialogResult.OK, DialogResult.OK, DialogResult.Yes)
                list.lstusers.Items(0).Selected = True
                list.btn_delete.PerformClick()
                Assert.Contains("You are currently logged on as this user", answers.Seen(0))
                ' With jdoe logged on, deleting ADMIN is refused as removing the last
                ' administrator, so the new user has no administration rights.
                pubuserid = "jdoe"
                list.btn_delete.PerformClick()
                Assert.Contains("last user with Administration rights", answers.Seen(1))
                pubuserid = "ADMIN"
                list.lstusers.Items(1).Selected = True
                list.btn_delete.PerformClick()
            End Using
            Assert.Equal({"ADMIN|Administrator|QC"}, Rows(list.lstusers))
        Finally
            list.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Preferences_survive_a_restart()
        Dim dir As String = TestDb.Fresh() & Path.DirectorySeparatorChar
        ' The import path is left empty to check that loading restores its default.
        pubBackupPath = dir & "b1\" : pubExchangePath = dir & "e1\" : pubImportPath = "" : pubReportPath = dir & "r1\"
        pubFontSize = 12 : UsingSAPI = True
        Write_Preferences_XML(pubapppath & pubpreference_file)
        pubBackupPath = "" : pubExchangePath = "" : pubReportPath = "" : pubFontSize = 8 : UsingSAPI = False
        Load_Preferences_XML(pubapppath & pubpreference_file)
        ' An empty import path comes back from loading as the import folder under pubapppath.
        Assert.Equal({dir & "b1\", dir & "e1\", pubapppath & "import\", dir & "r1\"}, {pubBackupPath, pubExchangePath, pubImportPath, pubReportPath})
        Assert.Equal(12, pubFontSize)
        Assert.True(UsingSAPI)
        ' Writes the font size 8 and voice off back to the file, so later tests do not start with
        ' the saved 12 and SAPI on.
        pubFontSize = 8 : UsingSAPI = False
        Write_Preferences_XML(pubapppath & pubpreference_file)
    End Sub

    <Fact>
    Public Sub Backup_zips_the_five_databases_and_restore_brings_them_back()
        Dim dir As String = TestDb.Fresh()
        ' Backups go to a folder inside the fresh test folder, which is created before the menu
        ' runs.
        pubBackupPath = QualifyPath(Path.Combine(dir, "backup"))
        Directory.CreateDirectory(pubBackupPath)
        Dim f As frmmain = OpenMain()
        Try
            Using answers As New ModalAnswers()
                f.mnubackup.PerformClick()
                Assert.Contains("backed up", answers.Seen.Single())
            End Using
        Finally
            f.Dispose()
        End Try
        Dim zip As String = Directory.GetFiles(pubBackupPath, "*.zip").Single()
        ' The file dialog is answered as a user does: the zip's path typed as the file name, then Open.
        Dim pick As New Action(Of Form)(Sub(fd)
                                            ' The file-name box is the DropDown-style combo, so
                                            ' typing the path there and clicking Open answers the
                                            ' dialog without browsing.
                                            fd.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = zip
                                            fd.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                                        End Sub)
        ' Emptying USERS makes the final check meaningful, because the ADMIN row can only come
        ' back from the zip.
        Assert.True(TransactionExecute(QCDataConn, "DELETE FROM USERS"))
        f = OpenMain()
        Try
            ' The pick action answers the file dialog, Yes answers the next prompt naming
            ' mdsdave.mdb, and the closing notice falls to OK.
            Using answers As New ModalAnswers(pick, DialogResult.Yes)
                f.mnurestore.PerformClick()
                Assert.Contains("mdsdave.mdb", answers.Seen(1))
                Assert.Contains("The files were restored from " & zip, answers.Seen(2))
            End Using
        Finally
            f.Dispose()
        End Try
        Assert.Equal(1, Count("select * from users where userid='ADMIN'"))
    End Sub

    <Fact>
    Public Sub Test_voice_speaks_through_the_voice()
        TestDb.Fresh()
        Dim f As frmmain = OpenMain()
        Dim out As New StringWriter
        Dim old As TextWriter = System.Console.Out
        ' This needs the SAPI COM voice to be creatable, and the spoken text is expected to appear
        ' on Console.Out.
        Voice = CreateObject("SAPI.SpVoice")
        System.Console.SetOut(out)
        Try
            f.mnutestvoice.PerformClick()
        Finally
            ' Console output is restored and the form disposed in Finally, even when the click
            ' throws.
            System.Console.SetOut(old)
            f.Dispose()
        End Try
        Assert.Contains("This is a test of the CYVATRA QC voice.", out.ToString())
    End Sub

    <Fact>
    Public Sub Help_without_its_files_names_the_missing_file_and_reads_it_out_for_a_screen_reader()
        TestDb.Fresh()
        ' The help file name points under pubapppath, where the test folder has no help files, so
        ' each help menu must report the missing file.
        publicHelpFileName = pubapppath & pubhelpfile
        Dim f As frmmain = OpenMain()
        Try
            Using answers As New ModalAnswers()
                f.mnucontents.PerformClick()
                f.mnuraimanual.PerformClick()
                UsingSAPI = True
                f.mnucontents.PerformClick()
                ' Three messages appear: general help, the manual, then general help again with
                ' the voice on, which states the file's location.
                Assert.Equal(3, answers.Seen.Count)
                Assert.Contains("The help file, " & publicHelpFileName & ", could not be found.", answers.Seen(0))
                Assert.Contains("The General Help File is located at:" & pubapppath & pubhelpfile, answers.Seen(2))
            End Using
        Finally
            UsingSAPI = False
            f.Dispose()
        End Try
    End Sub

End Class
