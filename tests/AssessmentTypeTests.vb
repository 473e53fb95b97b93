''' <summary>
''' Checks that basreview.GetAssessmentType tells record kinds apart. For 3.0 records the result
''' depends on the type code and the reference date. For 2.x and swing bed records it depends on the
''' first two characters, and an unknown code gives an empty string. The date cases run again under
''' en-GB, so the result must not depend on the thread's culture.
''' </summary>
Public Class AssessmentTypeTests

    ' A 3.0 record: type code at 11, reference date (yyyymmdd) at 486.
    Private Shared Function Record30(ByVal code As String, ByVal refdate As String) As String
        Dim s As String = Space(3688)
        ' Left(code & "   ", 3) pads the code to three characters so the record keeps its length,
        ' and "NC" becomes "NC " at positions 11 to 13.
        s = Left(s, 10) & Left(code & "   ", 3) & Mid(s, 14)
        ' Left keeps positions 1 to 485 and Mid keeps everything from 494 on, so the eight date
        ' characters fill 486 to 493 and the length stays 3688.
        Return Left(s, 485) & refdate & Mid(s, 494)
    End Function

    <Fact>
    Public Sub Classifies_30_2x_and_swing_bed_records()
        Assert.Equal("CYVATRA30_9", basreview.GetAssessmentType(Record30("NC", "20200115")))
        Assert.Equal("CYVATRA30_2", basreview.GetAssessmentType(Record30("NQ", "20130315")))
        Assert.Equal("CYVATRA30", basreview.GetAssessmentType(Record30("NP", "20100101")))
        Assert.Equal("SWB30_4", basreview.GetAssessmentType(Record30("SP", "20141001")))
        Assert.Equal("", basreview.GetAssessmentType(Record30("QQ", "20141001")))
        Assert.Equal("CYVATRA", basreview.GetAssessmentType("B0" & Space(1810)))
        Assert.Equal("SWB", basreview.GetAssessmentType("M3" & Space(1810)))
        Assert.Equal("", basreview.GetAssessmentType("A1" & Space(1810)))
        ' The record's dates are month first whatever the machine's regional setting.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
            Assert.Equal("CYVATRA30_9", basreview.GetAssessmentType(Record30("NC", "20200115")))
            Assert.Equal("SWB30_4", basreview.GetAssessmentType(Record30("SP", "20141015")))
        Finally
            ' This restores the culture in Finally, so a failing assert cannot leave en-GB on the
            ' thread for later tests.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

End Class
