' Fills Windows Forms list controls used as pickers for residents, users, filters, dictionary
' items and review item sets, each paired with a header routine that sets up the columns. Each
' header Sub sets Details view, appends its columns without clearing and calls ResizeListView, so
' it belongs once per control before the matching data function runs. Each data function clears
' its targets, builds a SQL string, and reads rows from the "BASE" table of the DataSet returned
' by OpenRecordset. It then fills the visible list and, in several cases, a ListBox whose entries
' hold each row's key at the same index, and preselects a row. On a failed read they show FuMsg
' with pubrecseterror and exit; no function assigns its Integer result, so callers always get 0.
Option Strict Off
Option Explicit On

Partial Module basloaddata
    Public Sub LoadResidentsHeader(ByVal listview1 As ListView)
        'THIS ROUTINE SHOWS THE HEADER FOR THE DATA IN LISTVIEW1
        listview1.View = View.Details
        listview1.Columns.Add("#", 20, HorizontalAlignment.Left)
        listview1.Columns.Add("Resident Last Name", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("First Name", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("HIC", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("DOB", 100, HorizontalAlignment.Left)
        ResizeListView(listview1)
    End Sub

    ''' <summary>
    ''' Fills only listresidents with one summary line per distinct resident; listview2 and
    ''' listassessid are cleared but get no rows here.
    ''' </summary>
    Public Function LoadResidentsData(ByVal search_string As String, ByVal search_by As String, ByVal listview2 As ListView, ByVal listassessid As ListBox, ByVal listresidents As ListBox) As Integer
        Dim rs As DataSet = Nothing
        Dim strsql As String = vbNullString
        Dim rowcount, q As Integer
        Dim theresults As String = ""

        listview2.Items.Clear() 'empty the listview
        listassessid.Items.Clear()
        listresidents.Items.Clear()

        If search_by = "ALL" Then
            ' With "ALL" there is no WHERE clause; grouping on all four selected columns collapses
            ' patient rows that repeat the same name, HIC and DOB into a single line.
            strsql = "SELECT last_name, first_name, medicare_num, dob " & "FROM patient " & "GROUP BY last_name, first_name, medicare_num, dob " & "ORDER BY last_name, first_name, medicare_num, dob"
        ElseIf search_by = "LASTNAME" Then
            ' Prefix match on last name: single quotes are doubled so the value stays inside the
            ' literal, e.g. search_string O'Neil yields like 'O''Neil%'.
            strsql = "SELECT last_name, first_name, medicare_num, dob " & "FROM patient where last_name like '" & Replace(search_string, "'", "''") & "%' " & "GROUP BY last_name, first_name, medicare_num, dob " & "ORDER BY last_name, first_name, medicare_num, dob"
        Else
            ' Any search_by other than "ALL" or "LASTNAME" falls here and prefix-matches
            ' medicare_num instead.
            strsql = "SELECT last_name, first_name, medicare_num, dob " & "FROM patient where medicare_num like '" & Replace(search_string, "'", "''") & "%' " & "GROUP BY last_name, first_name, medicare_num, dob " & "ORDER BY last_name, first_name, medicare_num, dob"
        End If

        rs = OpenRecordset(strsql, QCDataConn)
        If rs Is Nothing Then
            FuMsg("Cannot read resident data:" & pubrecseterror)
            GoTo err_trap
        End If
        rowcount = rs.Tables("BASE").Rows.Count
        If rowcount > 0 Then
            For q = 0 To rowcount - 1
                With rs.Tables("BASE")
                    ' Numbering is the 1-based row position, e.g. row 0 gives "1 Last Name=...,
                    ' First Name=..., HIC=..., DOB=...".
                    theresults = CStr(q + 1) & " "
                    theresults = theresults & "Last Name=" & .Rows(q).Item("last_name") & ",   "
                    theresults = theresults & "First Name=" & .Rows(q).Item("first_name") & ",   "
                    theresults = theresults & "HIC=" & .Rows(q).Item("medicare_num") & ",   "
                    theresults = theresults & "DOB=" & .Rows(q).Item("dob") & ""
                    listresidents.Items.Add(theresults)
                End With
            Next q
        Else
        End If
        rs.Dispose()
        ' Selecting the first line gives the caller a current resident whenever any rows came
        ' back; an existing selection is left alone.
        If listresidents.Items.Count > 0 And listresidents.SelectedItems.Count = 0 Then
            listresidents.SelectedIndex = 0
        End If
        Exit Function
' Reached only when the read fails; the lists stay cleared and the function returns 0.
err_trap:
        Exit Function

    End Function
    Public Sub LoadUsersHeader(ByVal listview1 As ListView)
        'THIS ROUTINE SHOWS THE HEADER FOR THE DATA IN LISTVIEW1
        listview1.View = View.Details
        listview1.Columns.Add("#", 20, HorizontalAlignment.Left)
        listview1.Columns.Add("User ID", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Last Name", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("First Name", 100, HorizontalAlignment.Left)
        ResizeListView(listview1)
    End Sub

    ''' <summary>
    ''' maxlengthtext is ByRef and only ever replaced by a longer summary string, so it returns the
    ''' longest of its incoming value and every row's "n userid lastname firstname " text.
    ''' </summary>
    Public Function LoadUsersData(ByVal listview1 As ListView, ByVal userid As String, ByRef maxlengthtext As String) As Integer
        'THIS ROUTINE LOADS THE DATA AND SHOWS IT IN LISTVIEW1
        Dim rs As DataSet = Nothing
        Dim strsql As String = vbNullString
        Dim rowcount, q As Integer
        Dim theresults As String = ""
        Dim litem As ListViewItem
        listview1.Items.Clear() 'empty the listview
        strsql = "select * from USERS order by userid"
        rs = OpenRecordset(strsql, QCDataConn)
        If rs Is Nothing Then
            FuMsg("Cannot read user data:" & pubrecseterror)
            GoTo err_trap
        End If
        rowcount = rs.Tables("BASE").Rows.Count
        If rowcount > 0 Then
            For q = 0 To rowcount - 1
                With rs.Tables("BASE")
                    ' The second argument is the image index, so each row uses the image at its
                    ' own position q.
                    litem = listview1.Items.Add(CStr(q + 1) & "", q)
                    litem.SubItems.Add(.Rows(q).Item("userid") & "")
                    litem.SubItems.Add(.Rows(q).Item("lastname") & "")
                    litem.SubItems.Add(.Rows(q).Item("firstname") & "")
                    ' This text mirrors the four visible columns and is used only for the length
                    ' comparison below.
                    theresults = CStr(q + 1) & " " & .Rows(q).Item("userid") & " " & .Rows(q).Item("lastname") & " " & .Rows(q).Item("firstname") & " "
                    ' Example: with maxlengthtext "abc" and a row giving "1 JS Smith John " (16
                    ' characters), the row text replaces it.
                    If maxlengthtext.Length < theresults.Length Then
                        maxlengthtext = theresults
                    End If

                End With
            Next q
        Else
        End If
        rs.Dispose()
        ResizeListView(listview1)
        If listview1.Items.Count > 0 And listview1.SelectedItems.Count = 0 Then
            ' An empty userid selects the first row; otherwise the row whose User ID matches,
            ' ignoring case, is selected, and no row is selected if none matches.
            If userid = "" Then
                listview1.Items(0).Selected = True
            Else
                For q = 0 To listview1.Items.Count - 1
                    ' SubItems(0) is the item's own "#" text, so SubItems(1) is the User ID
                    ' column.
                    If listview1.Items(q).SubItems(1).Text.ToUpper = userid.ToUpper Then
                        listview1.Items(q).Selected = True
                        Exit For
                    End If
                Next
            End If
        End If
        Exit Function
err_trap:
        Exit Function

    End Function

    Public Sub LoadFiltersHeader(ByVal listview1 As ListView)
        'THIS ROUTINE SHOWS THE HEADER FOR THE DATA IN LISTVIEW1
        listview1.View = View.Details
        listview1.Columns.Add("#", 20, HorizontalAlignment.Left)
        listview1.Columns.Add("Filter Name", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Description", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Type", 100, HorizontalAlignment.Left)
        ResizeListView(listview1)
    End Sub

    ''' <summary>
    ''' Fills listview1 with user-changeable filters and listbox1 with each filter's newid at the
    ''' same index, which the selection loop below relies on.
    ''' </summary>
    Public Function LoadFiltersData(ByVal listview1 As ListView, ByVal listbox1 As ListBox, ByVal filterid As String) As Integer
        'THIS ROUTINE LOADS THE DATA AND SHOWS IT IN LISTVIEW1
        Dim rs As DataSet = Nothing
        Dim strsql As String = vbNullString
        Dim rowcount, q As Integer
        Dim litem As ListViewItem

        listview1.Items.Clear() 'empty the listview
        listbox1.Items.Clear()
        ' Only filters with do_not_let_user_change equal to 0, and whose SYSTEM_EXCLUDE joined
        ' with an empty string compares equal to an empty string, are listed, in newid order.
        strsql = "select * from FILTERS where SYSTEM_EXCLUDE & ''='' and do_not_let_user_change=0 order by newid"
        rs = OpenRecordset(strsql, QCDataConn)
        If rs Is Nothing Then
            FuMsg("Cannot read filter data:" & pubrecseterror)
            GoTo err_trap
        End If
        rowcount = rs.Tables("BASE").Rows.Count
        If rowcount > 0 Then
            For q = 0 To rowcount - 1
                With rs.Tables("BASE")
                    litem = listview1.Items.Add(CStr(q + 1) & "", q)
                    litem.SubItems.Add(.Rows(q).Item("name") & "")
                    litem.SubItems.Add(.Rows(q).Item("description") & "")
                    ' An empty filter_rule1 means CYVATRA, "CYVATRA30" means CYVATRA30, and any other value is
                    ' shown as SWB.
                    If (.Rows(q).Item("filter_rule1") & "") = "" Then
                        litem.SubItems.Add("CYVATRA")
                    ElseIf (.Rows(q).Item("filter_rule1") & "") = "CYVATRA30" Then
                        litem.SubItems.Add("CYVATRA30")
                    Else
                        litem.SubItems.Add("SWB")
                    End If
                    ' Added for every row, keeping listbox1 index-aligned with the listview rows.
                    listbox1.Items.Add(.Rows(q).Item("newid"))
                End With
            Next q
        Else
        End If
        rs.Dispose()
        ResizeListView(listview1)
        If listview1.Items.Count > 0 And listview1.SelectedItems.Count = 0 Then
            If filterid = "" Then
                listview1.Items(0).Selected = True
            Else
                For q = 0 To listview1.Items.Count - 1
                    ' Matching uses the key in listbox1 rather than any visible column, compared
                    ' without regard to case.
                    If listbox1.Items(q).ToString.ToUpper = filterid.ToUpper Then
                        listview1.Items(q).Selected = True
                        Exit For
                    End If
                Next
            End If
        End If
        Exit Function
err_trap:
        Exit Function

    End Function
    ''' <summary>
    ''' Besides the columns, this adds three fixed rows, so calling it again on the same control
    ''' duplicates both columns and rows.
    ''' </summary>
    Public Sub LoadFilterTypeHeader(ByVal listview1 As ListView)
        'THIS ROUTINE SHOWS THE HEADER FOR THE DATA IN LISTVIEW1
        Dim litem As ListViewItem
        listview1.View = View.Details
        listview1.Columns.Add("#", 20, HorizontalAlignment.Left)
        listview1.Columns.Add("Filter Type", 100, HorizontalAlignment.Left)
        ' The second argument is the image index: the first row uses image 0 and the other two use
        ' image 1.
        litem = listview1.Items.Add("1", 0)
        litem.SubItems.Add("CYVATRA")
        litem = listview1.Items.Add("2", 1)
        litem.SubItems.Add("Swing Bed")
        litem = listview1.Items.Add("3", 1)
        litem.SubItems.Add("CYVATRA 3.0")
        ResizeListView(listview1)
    End Sub
    
    Public Sub LoadFilterFieldHeader(ByVal listview1 As ListView)
        'THIS ROUTINE SHOWS THE HEADER FOR THE DATA IN LISTVIEW1
        listview1.View = View.Details
        listview1.Columns.Add("#", 20, HorizontalAlignment.Left)
        listview1.Columns.Add("Item Name", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Description", 100, HorizontalAlignment.Left)
        ResizeListView(listview1)
    End Sub

    ''' <summary>
    ''' thetype picks one of three query shapes against the dictionary table named by
    ''' dictionary_name on connection locconn. Each shape aliases its columns to location,
    ''' export_order and form_desc, so one shared loop can read them. filter_fieldnames, when not
    ''' empty, restricts the keys, with theopt placed before "in".
    ''' </summary>
    Public Function LoadFilterFieldData(ByVal thetype As String, ByVal listview1 As ListView, ByVal listbox1 As ListBox, ByVal filter_fieldnames As String, ByVal select_item As Boolean, ByVal locconn As String, ByVal dictionary_name As String, ByVal theopt As String) As Integer
        'THIS ROUTINE LOADS THE DATA AND SHOWS IT IN LISTVIEW1
        Dim rs As DataSet = Nothing
        Dim strsql As String = vbNullString
        Dim rowcount, q As Integer
        Dim litem As ListViewItem
        Dim str_fieldnames As String = ""

        listview1.Items.Clear() 'empty the listview
        listbox1.Items.Clear()
        If thetype = "CYVATRA" Then
            If filter_fieldnames <> "" Then
                ' The first 8 characters are skipped, semicolons become commas and the last
                ' character is dropped. For example, an 8-character prefix followed by "3;7;12;"
                ' becomes "3,7,12", giving " WHERE export_order not in (3,7,12) " when theopt is
                ' "not".
                str_fieldnames = Mid(filter_fieldnames, 9, 9999) & ""
                str_fieldnames = Replace(str_fieldnames, ";", ",")
                ' A value of 8 or fewer characters leaves an empty string here, and Mid with a
                ' length of -1 raises an exception, so a non-empty filter_fieldnames must carry
                ' keys after its first 8 characters.
                str_fieldnames = Mid(str_fieldnames, 1, str_fieldnames.Length - 1)
                str_fieldnames = " WHERE export_order " & theopt & " in (" & str_fieldnames & ") "
            End If
            strsql = "select location,export_order,form_desc from " & dictionary_name & str_fieldnames & " order by export_order "
        ElseIf thetype = "CYVATRA30" Then
            If filter_fieldnames <> "" Then
                str_fieldnames = Mid(filter_fieldnames, 9, 9999) & ""
                str_fieldnames = Replace(str_fieldnames, ";", ",")
                str_fieldnames = Mid(str_fieldnames, 1, str_fieldnames.Length - 1)
                str_fieldnames = " WHERE itm_mstr_key " & theopt & " in (" & str_fieldnames & ") "
            End If
            ' Here the key column is itm_mstr_key and the ordering uses itm_srt_id, a column that
            ' is not returned.
            strsql = "select itm_id as location,itm_mstr_key as export_order,itm_shrt_label as form_desc from " & dictionary_name & str_fieldnames & " order by itm_srt_id "
        Else
            If filter_fieldnames <> "" Then
                str_fieldnames = Mid(filter_fieldnames, 9, 9999) & ""
                str_fieldnames = Replace(str_fieldnames, ";", ",")
                str_fieldnames = Mid(str_fieldnames, 1, str_fieldnames.Length - 1)
                str_fieldnames = " WHERE export_order_new " & theopt & " in (" & str_fieldnames & ") "
            End If
            ' Every thetype other than the two named values uses export_order_new as the key.
            strsql = "select location,export_order_new as export_order,form_desc from " & dictionary_name & str_fieldnames & " order by export_order_new "
        End If
        rs = OpenRecordset(strsql, locconn)
        If rs Is Nothing Then
            FuMsg("Cannot read dictionary item data:" & pubrecseterror)
            GoTo err_trap
        End If
        rowcount = rs.Tables("BASE").Rows.Count
        If rowcount > 0 Then
            For q = 0 To rowcount - 1
                With rs.Tables("BASE")
                    litem = listview1.Items.Add(CStr(q + 1) & "", q)
                    litem.SubItems.Add(.Rows(q).Item("location") & "")
                    litem.SubItems.Add(.Rows(q).Item("form_desc") & "")
                    ' listbox1 receives each row's key at the same index as its listview row, for
                    ' the caller to map a selected row back to its key.
                    listbox1.Items.Add(.Rows(q).Item("export_order") & "")
                End With
            Next q
        Else
        End If
        rs.Dispose()
        ResizeListView(listview1)
        ' Unlike the other loaders, preselecting the first row is optional here and there is no
        ' lookup by key.
        If select_item Then
            If listview1.Items.Count > 0 And listview1.SelectedItems.Count = 0 Then
                listview1.Items(0).Selected = True
            End If
        End If
        Exit Function
err_trap:
        Exit Function

    End Function

    ''' <summary>
    ''' Fills three index-aligned ListBoxes: lstscreensets holds the display text, listbox1 the
    ''' screen set name and listbox2 the order value. maxtext starts as deftext and, in the
    ''' SCREENSETS path, grows to the longest display line.
    ''' </summary>
    Public Function LoadReviewScreenSetsData(ByVal dictConn As String, ByVal lstscreensets As ListBox, ByVal listbox1 As ListBox, ByVal listbox2 As ListBox, ByVal screensetname As String, ByVal thetype As String, ByVal aa8a As String, ByVal aa8b As String, ByVal rectype As String, ByRef maxtext As String) As Integer
        'THIS ROUTINE LOADS THE DATA AND SHOWS IT IN LISTVIEW1
        Dim rs As DataSet = Nothing
        Dim strsql As String = vbNullString
        Dim rowcount, q, ctr As Integer
        Dim screenname As String = ""
        Dim deftext As String = " Default Item Set Description="
        Dim msg1 As String = ""

        maxtext = deftext
        'check for conversions
        If screensetname & "" <> "" Then
            ' screenname is filled only through this call and stays empty when no screensetname is
            ' given; the selection loop at the end compares against it.
            screen_conversion_reverse(screensetname, screenname)
        End If

        lstscreensets.Items.Clear() 'empty the list
        listbox1.Items.Clear()
        listbox2.Items.Clear()
        ' Every 3.0 type yields exactly one default row from a value table picked by the numeric
        ' suffix. Types without a suffix use CYVATRA_D300VAL.
        If thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
            If thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Then
                strsql = "SELECT * from CYVATRA_D300VAL_1_02_1 where itm_mstr_key=2 and val_id='" & Replace(rectype, "'", "''") & "'"
            ElseIf thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Then
                strsql = "SELECT * from CYVATRA_D300VAL_1_10_1 where itm_mstr_key=2 and val_id='" & Replace(rectype, "'", "''") & "'"
            ElseIf thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Then
                strsql = "SELECT * from CYVATRA_D300VAL_1_13_1 where itm_mstr_key=2 and val_id='" & Replace(rectype, "'", "''") & "'"
            ElseIf thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Then
                strsql = "SELECT * from CYVATRA_D300VAL_1_14_0 where itm_mstr_key=2 and val_id='" & Replace(rectype, "'", "''") & "'"
            ElseIf thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Then
                strsql = "SELECT * from CYVATRA_D300VAL_1_15_0 where itm_mstr_key=2 and val_id='" & Replace(rectype, "'", "''") & "'"
            ElseIf thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Then
                strsql = "SELECT * from CYVATRA_D300VAL_1_16_0 where itm_mstr_key=2 and val_id='" & Replace(rectype, "'", "''") & "'"
            ElseIf thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Then
                strsql = "SELECT * from CYVATRA_D300VAL_2_01_0 where itm_mstr_key=2 and val_id='" & Replace(rectype, "'", "''") & "'"
            ElseIf thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Then
                strsql = "SELECT * from CYVATRA_D300VAL_2_02_0 where itm_mstr_key=2 and val_id='" & Replace(rectype, "'", "''") & "'"
            ElseIf thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                strsql = "SELECT * from CYVATRA_D300VAL_3_00_0 where itm_mstr_key=2 and val_id='" & Replace(rectype, "'", "''") & "'"
            Else
                strsql = "SELECT * from CYVATRA_D300VAL where itm_mstr_key=2 and val_id='" & Replace(rectype, "'", "''") & "'"
            End If
            ' dictConn supplies both the value tables and SCREENSETS.
            rs = OpenRecordset(strsql, dictConn)
            If rs Is Nothing Then
                FuMsg("Cannot read screenset data:" & pubrecseterror)
                GoTo err_trap
            End If
            With rs.Tables("BASE")
                ' Only the first row matching rectype is used. A rectype without a val_id row
                ' leaves the list empty.
                If .Rows.Count = 0 Then
                    FuMsg("Cannot read screenset data: no item set for record type " & rectype & ".")
                    ' The message is shown and the lists stay empty, as the earlier clears left
                    ' them.
                    GoTo err_trap
                End If
                ' The single entry is always numbered 1 and pairs with "DEFAULT" and "01" in the
                ' key lists; maxtext is not updated on this path.
                lstscreensets.Items.Add("# " & CStr(1) & deftext & " " & .Rows(0).Item("val_txt"))
                listbox1.Items.Add("DEFAULT")
                listbox2.Items.Add("01")
            End With
            lstscreensets.SelectedIndex = 0
        Else
            ' The CYVATRA300 set is always excluded, and rows come in the table's ORDER column
            ' sequence.
            strsql = "SELECT * from SCREENSETS where screensetname <> 'CYVATRA300' ORDER BY SCREENSETS.ORDER"
            rs = OpenRecordset(strsql, dictConn)
            If rs Is Nothing Then
                FuMsg("Cannot read screenset data:" & pubrecseterror)
                GoTo err_trap
            End If
            rowcount = rs.Tables("BASE").Rows.Count
            If rowcount > 0 Then
                For q = 0 To rowcount - 1
                    With rs.Tables("BASE")
                        If thetype = "SWB" Then
                            ' Only rows accepted by the validity check are listed, and ctr counts
                            ' just those, so numbering stays 1, 2, 3 even when rows in between are
                            ' skipped.
                            If valid_screen_swb(.Rows(q).Item("screensetname") & "", rectype, aa8a, aa8b) Then
                                ' For the SWB type, aa8a "00" and "11" replace the row's title
                                ' with fixed text; any other value shows the title.
                                If aa8a = "00" Then
                                    msg1 = "# " & CStr(ctr + 1) & deftext & " PPS Assessment"
                                    lstscreensets.Items.Add(msg1)
                                ElseIf aa8a = "11" Then
                                    msg1 = "# " & CStr(ctr + 1) & deftext & " Non-PPS Assessment"
                                    lstscreensets.Items.Add(msg1)
                                Else
                                    msg1 = "# " & CStr(ctr + 1) & deftext & " " & .Rows(q).Item("title") & ""
                                    lstscreensets.Items.Add(msg1)
                                End If
                                If msg1.Length > maxtext.Length Then maxtext = msg1
                                listbox1.Items.Add(.Rows(q).Item("screensetname") & "")
                                ' Normalizes the order value to a plain number string, e.g. "05"
                                ' becomes Val 5, Str " 5", then Trim "5".
                                listbox2.Items.Add(Trim(Str(Val(.Rows(q).Item("Order") & ""))))
                                ctr = ctr + 1
                            End If
                        Else
                            'check swing bed or cyvatra
                            If valid_screen(.Rows(q).Item("screensetname") & "", rectype, aa8a, aa8b) Then
                                ' A valid DAVE108 row is skipped: nothing is added and ctr does
                                ' not advance.
                                If .Rows(q).Item("screensetname") & "" = "DAVE108" Then
                                Else
                                    msg1 = "# " & CStr(ctr + 1) & deftext & " " & .Rows(q).Item("title") & ""
                                    If msg1.Length > maxtext.Length Then maxtext = msg1

                                    lstscreensets.Items.Add(msg1)
                                    listbox1.Items.Add(.Rows(q).Item("screensetname") & "")
                                    listbox2.Items.Add(Trim(Str(Val(.Rows(q).Item("Order") & ""))))
                                    ctr = ctr + 1
                                End If
                            End If
                        End If
                    End With
                Next q
            Else
            End If
            rs.Dispose()
            ' With no screensetname the first entry is selected; otherwise the entry whose
            ' converted name matches, ignoring case, is selected, and nothing is selected if none
            ' matches.
            If lstscreensets.Items.Count > 0 And lstscreensets.SelectedItems.Count = 0 Then
                If screensetname = "" Then
                    lstscreensets.SelectedIndex = 0
                Else
                    For q = 0 To lstscreensets.Items.Count - 1
                        ' listbox1 holds the screen set names at the same index as the rows in
                        ' lstscreensets, so q indexes both.
                        If listbox1.Items(q).ToString.ToUpper = screenname.ToUpper Then
                            lstscreensets.SelectedIndex = q
                            Exit For
                        End If
                    Next
                End If
            End If
        End If

        Exit Function
err_trap:
        Exit Function

    End Function

    ''' <summary>
    ''' Only adds the column headers; no routine here fills rows under them.
    ''' </summary>
    Public Sub LoadReviewScoresHeader(ByVal listview1 As ListView)
        'THIS ROUTINE SHOWS THE HEADER FOR THE DATA IN LISTVIEW1
        listview1.View = View.Details
        listview1.Columns.Add("#", 20, HorizontalAlignment.Left)
        listview1.Columns.Add("Type", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Original Assessment", 100, HorizontalAlignment.Left)
        listview1.Columns.Add("Review Assessment", 100, HorizontalAlignment.Left)
        ResizeListView(listview1)
    End Sub
End Module
