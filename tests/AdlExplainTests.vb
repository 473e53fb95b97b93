''' <summary>
''' Checks the ADL explain windows. Each test gives a form an assessment type and a fixed-width
''' record built by Record, shows the form and clicks an explain button. ModalAnswers captures the
''' one message the button shows, and the test checks that it holds the index score and the item
''' values that produced it.
''' </summary>
Public Class AdlExplainTests

    ''' <summary>
    ''' Builds a record of length spaces, then writes one character at each 1-based position. The
    ''' codes alternate position and value, so Record(5, 2, "x") gives " x   ". Mid with length 1
    ''' writes only the first character of each value.
    ''' </summary>
    Private Shared Function Record(ByVal length As Integer, ByVal ParamArray codes() As Object) As String
        Dim s As String = Space(length)
        For i As Integer = 0 To codes.Length - 1 Step 2
            Mid(s, CInt(codes(i)), 1) = CStr(codes(i + 1))
        Next
        Return s
    End Function

    <Fact>
    Public Sub Explain_shows_the_30_index_scores_of_the_original_record()
        pubFontSize = 10
        Dim f As New reviewexplainadl_cyvatra30
        f.pubtype = "CYVATRA30_9"
        ' G0110A1=4, G0110A2=3 (bed mobility 4); G0110H1=2 (eating).
        f.pubassessment_string_original = Record(3688, 646, "4", 647, "3", 660, "2")
        ' The original ADL value is set before Show, because the form shows it in txt_explain1, as
        ' the assert after Show checks.
        f.pubfiqc_original_adl = "7" : f.pubfiqc_review_adl = "5"
        Using answers As New ModalAnswers()
            f.Show()
            Assert.Equal("7", f.txt_explain1.Text)
            ' The click must raise exactly one modal message, since Seen.Single fails on none or
            ' on more than one.
            f.btn_explain1.PerformClick()
            Assert.Contains("Bed Mobility Index Score" & vbTab & "=4 BECAUSE G0110A1=4, G0110A2=3", answers.Seen.Single())
        End Using
        f.Close()
    End Sub

    <Fact>
    Public Sub Explain_shows_the_2x_index_scores_of_the_review_record()
        pubFontSize = 10
        Dim f As New reviewexplainadl_cyvatra
        f.pubtype = "CYVATRA"
        ' G1aa=2 (bed mobility 3), K5a=1 (eating 3).
        f.pubassessment_string_review = Record(1812, 503, "2", 719, "1")
        Using answers As New ModalAnswers()
            f.Show()
            f.btn_explain2.PerformClick()
            Dim text As String = answers.Seen.Single()
            Assert.Contains("Bed Mobility Index Score" & vbTab & "=3 BECAUSE G1aa=2, G1ab=Blank", text)
            Assert.Contains("BECAUSE K5a = 1", text)
        End Using
        f.Close()
    End Sub

End Class
