''' <summary>
''' Takes one 3.0 filter through its whole life on a fresh database. frmfilteredit, opened the way
''' the filter list opens it, adds and saves the filter, then reopens it and changes it.
''' Get_Filter_Data reads back the stored item and section strings, and LoadFiltersData lists the
''' filter. Delete_Filter removes it after a confirmation. The steps share the id saved in the first
''' step, so they must run in order.
''' </summary>
Public Class FilterTests

    ' Opens the editor as frmfilterlist does (type, name, id), without a modal loop.
    Private Shared Function OpenEditor(ByVal thetype As String, ByVal name As String, ByVal id As String) As frmfilteredit
        Dim frm As New frmfilteredit
        frm.pubtype = thetype
        frm.pubname = name
        frm.pubfilterid = id
        frm.Show()
        Return frm
    End Function

    ''' <summary>
    ''' Joins a list box's items with ";". Each item is turned into a string by concatenating it
    ''' with "", so Nothing becomes empty.
    ''' </summary>
    Private Shared Function Keys(ByVal lb As ListBox) As String
        Return String.Join(";", lb.Items.Cast(Of Object).Select(Function(o) o & "").ToArray)
    End Function

    <Fact>
    Public Sub Adds_edits_and_deletes_a_filter_with_its_items_and_sections()
        Dim d As String = "", f As String = "", s As String = ""
        pubFontSize = 10
        TestDb.Fresh()

        ' Add a 3.0 filter with the first two items and the first section.
        Dim frm As frmfilteredit = OpenEditor("CYVATRA30", "", "")
        ' The keys are read before the move, because moving items out of the list shifts its
        ' indexes.
        Dim k1 As String = frm.lst_items_out_id.Items(0) & "", k2 As String = frm.lst_items_out_id.Items(1) & ""
        Dim sect As String = frm.lst_screens_out.Items(0).SubItems(1).Text
        frm.lst_items_out.Items(0).Selected = True
        frm.lst_items_out.Items(1).Selected = True
        frm.btn_items_add.PerformClick()
        frm.lst_screens_out.Items(0).Selected = True
        frm.btn_screens_add.PerformClick()
        Assert.Equal(k1 & ";" & k2, Keys(frm.lst_items_in_id))
        Assert.False(Keys(frm.lst_items_out_id).Split(";"c).Contains(k1))
        frm.txt_name.Text = "T30"
        frm.txt_description.Text = "Test filter"
        frm.btn_save.PerformClick()
        Assert.Equal("T30", frm.pubname)
        Dim id As String = frm.pubfilterid
        Assert.True(Get_Filter_Data(id, "", d, f, s, QCDataConn))
        ' Stored as the mode followed by each key with its own trailing ";", for example
        ' INCLUDE;k1;k2;.
        Assert.Equal("INCLUDE;" & k1 & ";" & k2 & ";", f)
        Assert.Equal("INCLUDE;" & sect & ";", s)

        ' The maintenance list shows it with its type and id.
        Dim lv As New ListView, lb As New ListBox
        LoadFiltersHeader(lv)
        LoadFiltersData(lv, lb, id)
        ' The hidden id list box runs parallel to the ListView, so the index found here is the
        ' filter's row in the list.
        Dim row As Integer = lb.Items.Cast(Of Object).ToList.FindIndex(Function(o) o & "" = id)
        Assert.Equal("T30", lv.Items(row).SubItems(1).Text)
        Assert.Equal("CYVATRA30", lv.Items(row).SubItems(3).Text)

        ' Edit: the editor shows exactly the saved items; exclude the second one only.
        frm = OpenEditor("CYVATRA30", "T30", id)
        ' When the editor opens with a name, the name box is read-only, so an edit cannot rename
        ' the filter.
        Assert.True(frm.txt_name.ReadOnly)
        Assert.Equal(k1 & ";" & k2, Keys(frm.lst_items_in_id))
        frm.lst_items_in.Items(0).Selected = True
        frm.btn_items_remove.PerformClick()
        frm.rdo_items_exclude.Checked = True
        frm.btn_save.PerformClick()
        Assert.True(Get_Filter_Data("", "T30", d, f, s, QCDataConn))
        ' Removing the first item and choosing exclude leaves EXCLUDE;k2;, and the filter is found
        ' by its name this time.
        Assert.Equal("EXCLUDE;" & k2 & ";", f)

        ' Delete asks first: No keeps it, Yes removes it.
        Using answers As New ModalAnswers(DialogResult.No, DialogResult.Yes)
            Assert.False(Delete_Filter("T30", id))
            Assert.True(Get_Filter_Data(id, "", d, f, s, QCDataConn))
            Assert.True(Delete_Filter("T30", id))
            Assert.Contains("delete filter T30", answers.Seen(0))
        End Using
        Assert.False(Get_Filter_Data(id, "", d, f, s, QCDataConn))
    End Sub

End Class
