' Exchange → Get From / Send To: import_exchange_file and write_exchange_file on the
' hand-made file data/exchange_sample.txt (one facility, one resident, a 3.0 and a 2.x assessment
' and a review of the 3.0 one), and two variants of it: a tracking record, and an assessment of no
' known type.
Public Class ExchangeTests

    ''' <summary>
    ''' The sample is read from a data folder under the test binaries' base directory, so the file
    ''' has to be copied there with the build.
    ''' </summary>
    Private Shared ReadOnly Sample As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "exchange_sample.txt")

    ''' <summary>
    ''' Dumps a query as text, one line per row, with fields joined by "|" and each line ending in
    ''' vbLf. An empty result gives "", and the row count equals the number of vbLf characters.
    ''' </summary>
    Private Shared Function Rows(ByVal sql As String) As String
        Dim s As String = ""
        For Each r As Data.DataRow In OpenRecordset(sql, QCDataConn).Tables("BASE").Rows
            s &= String.Join("|", r.ItemArray.Select(Function(v) v.ToString())) & vbLf
        Next
        Return s
    End Function

    ''' <summary>
    ''' Imports a file with the given replies queued for its modal messages and returns every text
    ''' shown. The import must report success.
    ''' </summary>
    Private Shared Function Import(ByVal file As String, ByVal ParamArray replies() As Object) As List(Of String)
        Using answers As New ModalAnswers(replies)
            Assert.True(import_exchange_file(file, "", ""))
            Return answers.Seen
        End Using
    End Function

    <Fact>
    Public Sub Import_shows_the_resident_both_assessments_and_the_review()
        TestDb.Fresh()
        pubFontSize = 10
        Dim hic As String = "", lastname As String = ""
        Using answers As New ModalAnswers()
            ' hic and lastname are passed by reference, and the import fills them from the
            ' resident it read, as the assert below shows.
            Assert.True(import_exchange_file(Sample, hic, lastname))
            Assert.Contains("2 Added", answers.Seen.Single())
            ' Both asserts run on the same single message, so the assessment count and the review
            ' count arrive together in one summary.
            Assert.Contains("reviews imported =1" & vbCrLf & "1 Added", answers.Seen.Single())
        End Using
        Assert.Equal("DOE|123456789A", lastname & "|" & hic)

        Dim residents As New ListBox, ids As New ListBox, assessments As New ListView
        LoadResidentsData("", "ALL", assessments, ids, residents)
        Assert.Equal("1 Last Name=DOE,   First Name=JOHN,   HIC=123456789A,   DOB=01/01/1940", residents.Items.Cast(Of String).Single())
        LoadAssessmentsData(assessments, True, ids, "", residents)
        Dim shown = assessments.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text & "|" & i.SubItems(4).Text & "|" & i.SubItems(5).Text).ToList()
        ' Only two rows are listed because the review shows up as the status of the 3.0 assessment
        ' rather than as a row of its own.
        Assert.Equal({"CYVATRA30_9|01/15/2020|Review Complete (User=ADMIN, 02/03/2020)", "CYVATRA|03/10/2009|Not Reviewed"}, shown)
        ' Splitting the dump on vbLf leaves one empty trailing piece, hence the minus one, so
        ' exactly one cross-reference row links the first listed assessment to a stay.
        Assert.Equal(1, Rows("select * from STAY_ASMT_XREF x, STAY s where x.fu_mr_id=s.fu_mr_id and x.fu_asmt_id='" & ids.Items(0) & "'").Split(vbLf).Length - 1)
    End Sub

    <Fact>
    Public Sub Reimport_asks_twice_per_item_and_updates_only_on_yes()
        TestDb.Fresh()
        pubFontSize = 10
        Import(Sample)
        TransactionExecute(QCDataConn, "UPDATE EXPORT SET STATUS='I'")
        TransactionExecute(QCDataConn, "UPDATE ASSESSMENT SET asmt_reference_date='x' WHERE ASMT_PRIMARY_REASON='01' AND ASMT_SECONDARY_REASON='1'")
        Dim y = DialogResult.Yes
        ' 3.0 assessment: Yes, Yes; its review: Yes, Yes; the 2.x assessment: No.
        Dim seen = Import(Sample, y, y, y, y, DialogResult.No)
        Assert.Equal(6, seen.Count)
        Assert.Contains("CYVATRA Assessment with Last Name=DOE, Birth Date=19400101", seen(0))
        Assert.Contains("already exists.  Update this assessment with Exchange Data?", seen(0))
        Assert.Contains("Are you sure you want to update the assessment data?", seen(1))
        Assert.Contains("Review for CYVATRA Assessment with Last Name=DOE", seen(2))
        Assert.Contains("Are you sure you want to update the Review data?", seen(3))
        Assert.Contains("already exists.  Update this assessment", seen(4))
        Assert.Contains("0 Added " & vbCrLf & "1 Updated", seen(5))
        Assert.Contains("reviews imported =1" & vbCrLf & "0 Added " & vbCrLf & "1 Updated", seen(5))
        Assert.Equal("C" & vbLf, Rows("select STATUS from EXPORT"))
        Assert.Equal("x" & vbLf, Rows("select asmt_reference_date from ASSESSMENT where ASMT_SECONDARY_REASON='1'"))
        ' The count stays at two because re-importing updates rows in place and adds none.
        Assert.Equal(2, CInt(Rows("select count(*) from ASSESSMENT").Trim()))
    End Sub

    <Fact>
    Public Sub Send_to_writes_a_file_that_imports_into_an_empty_database_to_the_same_rows()
        TestDb.Fresh()
        pubFontSize = 10
        Import(Sample)
        Dim tables() As String = {"FACILITY", "PATIENT", "STAY", "ASSESSMENT", "STAY_ASMT_XREF", "EXPORT"}
        Dim before = tables.Select(Function(t) Rows("select * from " & t)).ToList()
        ' Trim removes the final vbLf, so splitting gives exactly one id per assessment row.
        Dim ids() As String = Rows("select fu_asmt_id from ASSESSMENT").Trim().Split(vbLf)
        Dim sent As String = Path.Combine(Path.GetTempPath(), "minera_sendto.txt")
        Using answers As New ModalAnswers()
            write_exchange_file(sent, False, ids)
            Assert.Contains("2 assessments were added to file.", answers.Seen.Single())
        End Using

        ' The database is emptied again, so the written file alone must rebuild all six tables row
        ' for row, ids included, to match the dump taken before sending.
        TestDb.Fresh()
        Assert.Contains("2 Added", Import(sent).Single())
        Assert.Equal(before, tables.Select(Function(t) Rows("select * from " & t)).ToList())
    End Sub

    ' The sample with its 3.0 record made a tracking record: no reference date at 486, the entry date
    ' at 468.
    <Fact>
    Public Sub A_tracking_record_imported_again_is_found_by_its_entry_date()
        TestDb.Fresh()
        pubFontSize = 10
        Dim content As String = File.ReadAllText(Sample)
        Dim rec As String = Text.RegularExpressions.Regex.Match(content, "<ASMT_STRING>(MD.*?)</ASMT_STRING>").Groups(1).Value
        Dim tracking As String = Path.Combine(Path.GetTempPath(), "minera_tracking.txt")
        ' Rebuilds the 3.0 record: 1 to 10 kept, NT at 11 to 13, 14 to 467 kept, the entry date at
        ' 468 to 475, 476 to 485 kept, and eight spaces blanking the reference date at 486 to 493,
        ' then the rest. The length does not change.
        File.WriteAllText(tracking, content.Replace(rec, Left(rec, 10) & "NT " & Mid(rec, 14, 454) & "20200115" & Mid(rec, 476, 10) & Space(8) & Mid(rec, 494)))
        Import(tracking)
        Dim n = DialogResult.No
        ' Three No replies mean each existing item is asked about once and then skipped. The
        ' assessment count stays at two, so the tracking record was matched by its entry date and
        ' not added again.
        Dim seen = Import(tracking, n, n, n)
        Assert.Contains("Birth Date=19400101, Type of assessment: OBRA=01", seen(0))
        Assert.Contains("already exists.  Update this assessment with Exchange Data?", seen(0))
        Assert.Equal(2, CInt(Rows("select count(*) from ASSESSMENT").Trim()))
    End Sub

    ' An assessment block of no known type, followed by a cross-reference and a review block.
    <Fact>
    Public Sub The_review_after_an_unknown_assessment_is_not_given_to_the_one_before()
        TestDb.Fresh()
        pubFontSize = 10
        Dim content As String = File.ReadAllText(Sample)
        Dim review As String = Text.RegularExpressions.Regex.Match(content, "<TABLE Name=EXPORT>.*?</TABLE>", Text.RegularExpressions.RegexOptions.Singleline).Value
        Dim unknown As String = Path.Combine(Path.GetTempPath(), "minera_unknown.txt")
        ' Adds an assessment whose string A1 has no known type, an empty cross-reference table and
        ' a second copy of the EXPORT block, all placed before the closing tag.
        File.WriteAllText(unknown, content.Replace("</QCExchange>", "<TABLE Name=ASSESSMENT>" & vbCrLf & "<ASMT_STRING>A1</ASMT_STRING>" & vbCrLf & "</TABLE>" & vbCrLf &
                                                "<TABLE Name=STAY_ASMT_XREF>" & vbCrLf & "</TABLE>" & vbCrLf & review & vbCrLf & "</QCExchange>"))
        Assert.Contains("reviews imported =1" & vbCrLf & "1 Added", Import(unknown).Single())
        ' The EXPORT table holds one row, so the review copy that follows the unknown assessment
        ' was not attached to the 3.0 assessment before it.
        Assert.Equal(1, CInt(Rows("select count(*) from EXPORT").Trim()))
    End Sub

    <Fact>
    Public Sub A_file_without_the_exchange_first_line_is_refused()
        TestDb.Fresh()
        pubFontSize = 10
        Dim bad As String = Path.Combine(Path.GetTempPath(), "minera_bad.txt")
        ' Only the first line is dropped, so that line alone decides the refusal.
        File.WriteAllLines(bad, File.ReadAllLines(Sample).Skip(1))
        Dim hic As String = "H", lastname As String = "L"
        Using answers As New ModalAnswers()
            Assert.False(import_exchange_file(bad, hic, lastname))
            Assert.Contains("File does not appear to be a valid format (QC exchange format).  Cannot import.", answers.Seen.Single())
        End Using
        ' On refusal the by-reference outputs keep their values and no patient row is written.
        Assert.Equal("L|H", lastname & "|" & hic)
        Assert.Equal("", Rows("select * from PATIENT"))
    End Sub

End Class
