''' <summary>
''' Drives the P1B minutes calculator form for a swing bed. Items builds the item collection the
''' form reads, and RunCalculator sets the form's arrays, fills minute boxes by control name and
''' clicks OK. No message may appear during that click. The form is returned so the tests can check
''' the arrays it wrote its results into.
''' </summary>
Public Class P1bCalculatorTests

    ' The review items the calculator reads: reason and reference date, and the P1B (38B) items.
    Private Shared Function Items(ByVal thetype As String) As Collection
        Dim m As New Collection
        Dim locs() As String = {"AA8a", "A3a", "P1BAA", "P1BAB", "P1BBA", "P1BBB", "P1BCA", "P1BCB", "P1BDA", "P1BDB", "P1BEA", "P1BEB"}
        ' Swing bed items use the 38B locations and have one pair fewer than the P1B list.
        If thetype = "SWB" Then locs = {"11a", "10a", "38BAA", "38BAB", "38BBA", "38BBB", "38BCA", "38BCB", "38BDA", "38BDB"}
        For Each loc As String In locs
            Dim v As New clsVars
            v.location = loc
            v.include_var_base = True
            ' Each item is keyed by its upper-case location. Only the first two get values, the
            ' reason 00 and the reference date.
            m.Add(v, UCase(loc))
        Next
        m(1).origval = "00"
        m(2).origval = "20200115"
        Return m
    End Function

    Private Shared Function RunCalculator(ByVal thetype As String, ByVal opt As String, ByVal minutes As Dictionary(Of String, String)) As frmreviewp1b_calculator
        pubFontSize = 10
        ' The arrays are sized here and handed to the form, which writes its results into them;
        ' the test reads values(2), values(3) and group detail (1,1).
        Dim detail(6, 4) As String, group(6, 2) As String, values(9) As String
        Dim f As New frmreviewp1b_calculator
        f.pubtype = thetype : f.puboption = opt : f.publocation = If(thetype = "SWB", "38BAA", "P1BAA")
        f.pubp1b_detail_arr = detail : f.pubp1b_group_detail_arr = group : f.pubp1b_values = values
        f.pubmvars = Items(thetype)
        Using answers As New ModalAnswers()
            f.Show()
            For Each kv In minutes
                ' Controls(name) finds only the form's direct children, so each key must name a
                ' box placed on the form itself.
                f.Controls(kv.Key).Text = kv.Value
            Next
            f.btnOK.PerformClick()
            ' No message may appear, so the entered minutes must pass every check on OK.
            Assert.Empty(answers.Seen)
        End Using
        Return f
    End Function

    <Fact>
    Public Sub Group_minutes_over_a_quarter_of_the_total_are_capped_and_na_boxes_let_the_form_close()
        ' Option "3" = all items with group therapy: 60 individual + 30 group minutes count as 80.
        ' A swing bed has no fifth item, so its Psychological boxes hold "N/A".
        Dim f = RunCalculator("SWB", "3", New Dictionary(Of String, String) From {
            {"txt_oc1", "5"}, {"txt_goc1", "10"}, {"txt_oc2", "55"}, {"txt_goc2", "20"}})
        ' Group minutes above a quarter of the total are cut: with 60 individual minutes, g = (60
        ' + g) / 4 gives g = 20. The total is then 80 and the stored group minutes are 20.
        Assert.Equal("2", f.pubp1b_values(2))
        Assert.Equal("80", f.pubp1b_values(3))
        Assert.Equal("20", f.pubp1b_group_detail_arr(1, 1))
        ' The form is hidden after OK, which means it accepted the values and closed.
        Assert.False(f.Visible)
    End Sub

End Class
