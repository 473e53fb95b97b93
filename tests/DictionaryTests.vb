' The seeded dictionaries, as the review loads them: items tile the record, and the rules parse.
Public Class DictionaryTests

    Private Shared Function Record(ByVal length As Integer, ByVal ParamArray at() As Object) As String
        Dim s As String = Space(length)
        For i As Integer = 0 To at.Length - 1 Step 2
            Mid(s, CInt(at(i))) = CStr(at(i + 1))
        Next
        Mid(s, length) = "%"
        Return s
    End Function

    <Theory>
    <InlineData("CYVATRA30_9")>
    <InlineData("CYVATRA")>
    <InlineData("SWB")>
    Public Sub Each_family_loads_its_dictionary_and_rebuilds_its_record(ByVal family As String)
        TestDb.Fresh()
        pubFontSize = 10
        Dim rec As String, conn As String = CYVATRADictConn, table As String = CYVATRADictTable
        If family = "CYVATRA30_9" Then
            rec = Record(3688, 1, "A", 11, "NC", 270, "9901", 280, "JANE", 486, "20200115", 646, "42", 660, "32", 700, "^^E119^", 720, "64")
            table = CYVATRADictTable30_3_00_0
        ElseIf family = "CYVATRA" Then
            rec = Record(1812, 1, "B0A", 154, "JOHN", 260, "011", 361, "20050301", 503, "3283", 602, " 25000", 750, "70", 800, "5004530030200100000000000")
        Else
            rec = Record(1812, 1, "B3S", 154, "MARY", 260, "011", 361, "20050301", 503, "3283", 602, " 4280", 750, "68", 800, "30030200100000000000")
            conn = SWBDictConn : table = SWBDictTable
        End If
        Assert.Equal(family, basreview.GetAssessmentType(rec))

        Dim mvars As New Collection, export As New Collection, reasons As New Collection, rules As New Collection
        Dim logic As String = ""
        Using answers As New ModalAnswers()
            Assert.True(basloaddata.Load_Dictionary_Vars(family, mvars, conn, table, export, "", False, basreview.Get_rectype(rec, family)))
            Assert.True(basloaddata.Load_Assessment_Data_to_collection(family, rec, mvars))
            Assert.Equal(rec, basreview.Build_Review_String_from_collection(family, mvars, export))
            Assert.True(basloaddata.Load_Reasons_to_collection(conn, reasons))
            Assert.True(basreaddata.Get_Screenset_Logic(conn, table, logic, family))
            Assert.True(basloadxml.Load_Skip_xml(logic, rules))
            Assert.Empty(answers.Seen)
        End Using
        Assert.Equal(4, reasons.Count)
        Assert.Equal(mvars.Count, rules.Count)
    End Sub

End Class
