' The assessment and review reports, started as the main and review windows start them, read back
' from the report file.
Public Class ReportTests

    ' A resident (DOE, 01/01/1940) with one 3.0 admission (reference date 01/15/2020, height 99 for
    ' "Unable to measure") whose item set is stored; returns the reports folder.
    Private Shared Function Setup() As String
        TestDb.Fresh()
        pubFontSize = 10
        Dim rec As String = Space(3688)
        Mid(rec, 1) = "A" : Mid(rec, 11) = "NC" : Mid(rec, 270) = "0199" : Mid(rec, 280) = "JOHN" : Mid(rec, 323) = "123456789A"
        Mid(rec, 486) = "20200115" : Mid(rec, 646) = "3" : Mid(rec, 720) = "99" : Mid(rec, 3688) = "%"
        Assert.True(TransactionExecute(CYVATRADictConn, "INSERT INTO CYVATRA_D300VAL_3_00_0 (itm_mstr_key, itm_val_key, val_id, val_txt) VALUES (25, 4, '99', 'Unable to measure')"))
        Assert.True(bassavedata.Add_Facility("F1", "SUNNY ACRES", "MD", ""))
        Assert.True(bassavedata.Add_Patient("P1", "DOE", "1", "01/01/1940", "", "MD", rec, True))
        Assert.True(bassavedata.Add_Stay("S1", "F1", "P1"))
        Assert.True(bassavedata.Add_Assessment("A1", "F1", "P1", "MD", rec, "01/15/2020", "", True))
        Assert.True(bassavedata.Update_Assessment("A1", "NONE", "999", "", ""))
        pubReportPath = pubapppath & "reports\"
        Directory.CreateDirectory(pubReportPath.Replace("\", "/"))
        Return pubReportPath.Replace("\", "/")
    End Function

    <Fact>
    Public Sub Assessment_report_from_the_main_window()
        Dim folder As String = Setup()
        Using main As New frmmain
            main.Show()
            ' The chooser's OK takes its first type, pdf; then "Report File … complete.".
            Using answers As New ModalAnswers(DialogResult.OK)
                main.AssessmentReport()
                Assert.Contains(answers.Seen, Function(s) s.Contains("Report File ") And s.Contains(" complete."))
            End Using
        End Using
        Dim lines() As String = File.ReadAllLines(folder & "Assessment for DOE, DOB 01-01-1940, Subset Code NC, Reference Date 01-15-2020.pdf")
        Assert.Contains("Assessment:" & vbTab & "CYVATRA30_9" & vbTab & "Type:", lines(1))
        Assert.Contains("HIC:" & vbTab & "123456789A", lines(1))
        Assert.Contains("G0110A1.Bed mobility: self-performance" & vbTab & "Extensive assistance", lines)
    End Sub

    <Fact>
    Public Sub Review_report_from_the_review_window()
        Dim folder As String = Setup()
        ' The messages of the grouper (not to be had) are answered too.
        Using review As New frmreview, answers As New ModalAnswers()
            review.pubassessment_id = "A1"
            review.pubtype = "CYVATRA30_9"
            review.pubname = "DOE"
            review.pubdob = "01/01/1940"
            Assert.True(review.OpenReview())
            review.Show()
            ' Row 6 of the item list is G0110A1: reviewed as 2 (Limited assistance), reason 2 (Coding error).
            review.ApplyItemReview(6, "2", "2", "chart says 2")
            review.ApplyItemReview(review.lvw_items.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text.StartsWith("K0200A.")).Index, "99", "", "")
            review.mnu_report.PerformClick()
        End Using
        Dim lines() As String = File.ReadAllLines(folder & "Review for DOE, DOB 01-01-1940, Subset Code NC, Reference Date 01-15-2020.pdf")
        ' Original value, review value, match, reason and notes, and the match score the window shows.
        Assert.Contains("G0110A1.Bed mobility: self-performance" & vbTab & "Extensive assistance" & vbTab & "Limited assistance" & vbTab & "No" & vbTab & "Coding error" & vbTab & "chart says 2", lines)
        Assert.Contains(lines, Function(l) l.StartsWith("K0200A.Height (inches)" & vbTab & "Unable to measure" & vbTab & "Unable to measure" & vbTab & "Yes"))
        Assert.Contains(lines, Function(l) l.EndsWith("Match Score:" & vbTab & "15 (93.75%)"))
    End Sub

End Class
