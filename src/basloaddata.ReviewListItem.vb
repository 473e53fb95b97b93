' Appends one review row to a ListView: the first column holds a running row number, followed by
' six text columns. It also records the row's id in a ListBox, so the id and the row can be
' matched by position. Errors are shown through FuMsg and are not raised to the caller.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Data.Odbc

Partial Module basloaddata

#Region "Loading Review Items"

    ''' <summary>
    ''' Load data into the review_list listview in the form identified.
    ''' </summary>
    ''' <param name="title"></param>
    ''' <param name="review_value"></param>
    ''' <param name="match"></param>
    ''' <param name="reason"></param>
    ''' <param name="notes"></param>
    ''' <remarks></remarks>
    Sub Load_Review_List_Item(ByRef listview1 As ListView, ByRef listbox1 As ListBox, ByVal title As String, ByVal original_value As String, ByVal review_value As String, ByVal match As String, ByVal reason As String, ByVal notes As String, ByVal newid As Integer)

        Try
            Dim List_Item_As_Listview As ListViewItem

            ' Items.Count is read before the add, so with 3 rows already present the new row shows
            ' "4" and gets image index 3.
            List_Item_As_Listview = listview1.Items.Add(CStr(listview1.Items.Count + 1), listview1.Items.Count)
            ' The order of these adds sets the column order: title, original, review, match,
            ' reason, notes.
            List_Item_As_Listview.SubItems.Add(title)
            List_Item_As_Listview.SubItems.Add(original_value)
            List_Item_As_Listview.SubItems.Add(review_value)
            List_Item_As_Listview.SubItems.Add(match)
            List_Item_As_Listview.SubItems.Add(reason)
            List_Item_As_Listview.SubItems.Add(notes)
            ' The id goes into the ListBox at the same index as the new ListView row.
            listbox1.Items.Add(newid)
        Catch ex As Exception
            FuMsg("Could not load review item in list: " & Err.Description)
        End Try

    End Sub

#End Region

End Module
