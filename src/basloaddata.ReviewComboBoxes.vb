' Fills Windows Forms combo boxes on the review screen with clsItems entries, and through ByRef
' maxtext hands back the longest label text so the caller can size the box. LoadReviewFilters
' builds the navigation list from fixed entries plus two filter queries chosen by a type code:
' system filters from dictConn, then user filters from QCDataConn. The reason and lookup loaders
' read 1-based Collections, so their loops run from 0 and read item c + 1. No method clears the
' box first, so the indexes they return or select are only right if the box starts empty.
Partial Module basloaddata
    ''' <summary>
    ''' Items go in this order: None (-1), Mismatches Only (-3), the All entry (-4), then system
    ''' filters tagged "S" and user filters tagged "U". The function returns False if either query
    ''' yields Nothing or anything throws, and items added before that point stay in the box.
    ''' </summary>
    Public Function LoadReviewFilters(ByVal thetype As String, ByVal dictConn As String, ByVal loccb As System.Windows.Forms.ComboBox, ByRef maxtext As String, ByVal filterid As String) As Boolean
        '************************************************************************************
        'loads the items into the navigation combobox in the review assessments form.
        '************************************************************************************


        Dim rsdb As DataSet = Nothing

        Dim sql As String = Nothing

        Dim intcount As Integer
        Dim tempitem As clsItems

        Try


            ' Set up front so that only the failure paths below need to change it.
            LoadReviewFilters = True

            'load data into combobox.
            loccb.Items.Add(New clsItems("None (Default Item Set)", "DEFAULT", -1, "S"))
            loccb.Items.Add(New clsItems("Mismatches Only", "MISMATCH", -3, "S"))

            'open recordset
            If thetype = "SWB" Then
                ' Each branch filters on filter_rule1 and orders by newid, so the system entries
                ' appear in newid order.
                sql = "select * from filters " & _
                    "where filter_rule1='SWB' " & _
                    "and SYSTEM_EXCLUDE & ''='' " & _
                    "order by newid"
            ElseIf thetype = "CYVATRA30" Or thetype = "SWB30" Then
                sql = "select * from filters " & _
                   "where (filter_rule1='CYVATRA30' ) " & _
                   "and SYSTEM_EXCLUDE & ''='' " & _
                   "order by newid"
            ElseIf thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Then
                sql = "select * from filters " & _
                   "where ( filter_rule1='CYVATRA30_1') " & _
                   "and SYSTEM_EXCLUDE & ''='' " & _
                   "order by newid"
            ElseIf thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Then
                sql = "select * from filters " & _
                   "where ( filter_rule1='CYVATRA30_2') " & _
                   "and SYSTEM_EXCLUDE & ''='' " & _
                   "order by newid"
            ElseIf thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Then
                sql = "select * from filters " & _
                   "where ( filter_rule1='CYVATRA30_3') " & _
                   "and SYSTEM_EXCLUDE & ''='' " & _
                   "order by newid"
            ElseIf thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Then
                sql = "select * from filters " & _
                   "where ( filter_rule1='CYVATRA30_4') " & _
                   "and SYSTEM_EXCLUDE & ''='' " & _
                   "order by newid"
            ElseIf thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Then
                sql = "select * from filters " & _
                   "where ( filter_rule1='CYVATRA30_5') " & _
                   "and SYSTEM_EXCLUDE & ''='' " & _
                   "order by newid"
            ElseIf thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Then
                sql = "select * from filters " & _
                   "where ( filter_rule1='CYVATRA30_6') " & _
                   "and SYSTEM_EXCLUDE & ''='' " & _
                   "order by newid"
            ElseIf thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Then
                sql = "select * from filters " & _
                   "where ( filter_rule1='CYVATRA30_7') " & _
                   "and SYSTEM_EXCLUDE & ''='' " & _
                   "order by newid"
            ElseIf thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Then
                sql = "select * from filters " & _
                   "where ( filter_rule1='CYVATRA30_8') " & _
                   "and SYSTEM_EXCLUDE & ''='' " & _
                   "order by newid"
            ElseIf thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                sql = "select * from filters " & _
                   "where ( filter_rule1='CYVATRA30_9') " & _
                   "and SYSTEM_EXCLUDE & ''='' " & _
                   "order by newid"
            Else
                ' Any code not matched above, an empty string included, reads the plain CYVATRA
                ' filters.
                sql = "select * from filters " & _
                    "where filter_rule1='CYVATRA' " & _
                    "and SYSTEM_EXCLUDE & ''='' " & _
                    "order by newid"
            End If

            ' The third fixed entry's label depends on the type, and maxtext starts as that label,
            ' so the returned width is never shorter than it.
            If thetype = "SWB" Then
                loccb.Items.Add(New clsItems("All Swing Bed Assessment Items", "ALL", -4, "S"))
                maxtext = "All Swing Bed Assessment Items"
            ElseIf thetype = "CYVATRA30" Or thetype = "SWB30" Or _
                   thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or _
                   thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or _
                   thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or _
                   thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or _
                   thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or _
                   thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or _
                   thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or _
                   thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or _
                   thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                loccb.Items.Add(New clsItems("All Assessment Items", "ALL", -4, "S"))
                maxtext = "All Assessment Items"
            Else
                loccb.Items.Add(New clsItems("All CYVATRA Assessment Items", "ALL", -4, "S"))
                maxtext = "All CYVATRA Assessment Items"
            End If
            ' If the query yields Nothing, the function leaves with the fixed entries already in
            ' the box.
            rsdb = OpenRecordset(sql, dictConn)
            If rsdb Is Nothing Then
                LoadReviewFilters = False
                Exit Function
            End If

            If rsdb.Tables("BASE").Rows.Count > 0 Then
                For intcount = 0 To rsdb.Tables("BASE").Rows.Count - 1
                    With rsdb.Tables("BASE")
                        ' Rows flagged reconcile_only never reach the list.
                        If .Rows(intcount).Item("reconcile_only") = True Then Continue For

                        ' A row described as Mismatches Only would repeat the fixed -3 entry, so
                        ' it is skipped; the test ignores case.
                        If UCase(.Rows(intcount).Item("description") & vbNullString) <> "MISMATCHES ONLY" Then
                            ' The longest description wins: if maxtext has 20 characters and a
                            ' description has 25, the description replaces it.
                            If maxtext.Length < .Rows(intcount).Item("description").ToString.Length Then
                                maxtext = .Rows(intcount).Item("description") & ""
                            End If

                            ' The shown text is description, with name and newid as the other two
                            ' values, tagged "S" for system.
                            loccb.Items.Add(New clsItems(.Rows(intcount).Item("description") & "", _
                                         .Rows(intcount).Item("name"), .Rows(intcount).Item("newid"), "S"))


                        End If
                    End With
                Next
            End If

            ' The first DataSet is released before rsdb is reused for the user query.
            rsdb.Dispose()

            'if its the swb, only allow user to chose from certain swb items
            If thetype = "SWB" Then
                ' The user query adds do_not_let_user_change=0, so only filters the user may
                ' change are listed.
                sql = "select * from FILTERS where filter_rule1 ='SWB' " & _
                  "and SYSTEM_EXCLUDE & ''='' " & _
                  "and do_not_let_user_change=0 order by newid"

            ElseIf thetype = "CYVATRA30" Or thetype = "SWB30" Then
                ' From here on every numbered version reads user filters tagged CYVATRA30, while the
                ' first query read the numbered tag.
                sql = "select * from FILTERS where ( filter_rule1 ='CYVATRA30' ) " & _
                  "and SYSTEM_EXCLUDE & ''='' " & _
                  "and do_not_let_user_change=0 order by newid"

            ElseIf thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Then
                sql = "select * from FILTERS where ( filter_rule1 ='CYVATRA30') " & _
                  "and SYSTEM_EXCLUDE & ''='' " & _
                  "and do_not_let_user_change=0 order by newid"

            ElseIf thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Then
                sql = "select * from FILTERS where ( filter_rule1 ='CYVATRA30') " & _
                  "and SYSTEM_EXCLUDE & ''='' " & _
                  "and do_not_let_user_change=0 order by newid"

            ElseIf thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Then
                sql = "select * from FILTERS where ( filter_rule1 ='CYVATRA30') " & _
                  "and SYSTEM_EXCLUDE & ''='' " & _
                  "and do_not_let_user_change=0 order by newid"

            ElseIf thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Then
                sql = "select * from FILTERS where ( filter_rule1 ='CYVATRA30') " & _
                  "and SYSTEM_EXCLUDE & ''='' " & _
                  "and do_not_let_user_change=0 order by newid"

            ElseIf thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Then
                sql = "select * from FILTERS where ( filter_rule1 ='CYVATRA30') " & _
                  "and SYSTEM_EXCLUDE & ''='' " & _
                  "and do_not_let_user_change=0 order by newid"

            ElseIf thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Then
                sql = "select * from FILTERS where ( filter_rule1 ='CYVATRA30') " & _
                  "and SYSTEM_EXCLUDE & ''='' " & _
                  "and do_not_let_user_change=0 order by newid"

            ElseIf thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Then
                sql = "select * from FILTERS where ( filter_rule1 ='CYVATRA30') " & _
                  "and SYSTEM_EXCLUDE & ''='' " & _
                  "and do_not_let_user_change=0 order by newid"

            ElseIf thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Then
                sql = "select * from FILTERS where ( filter_rule1 ='CYVATRA30') " & _
                  "and SYSTEM_EXCLUDE & ''='' " & _
                  "and do_not_let_user_change=0 order by newid"

            ElseIf thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                sql = "select * from FILTERS where ( filter_rule1 ='CYVATRA30') " & _
                  "and SYSTEM_EXCLUDE & ''='' " & _
                  "and do_not_let_user_change=0 order by newid"

            Else
                ' The base CYVATRA user filters are the ones with no filter_rule1 at all.
                sql = "select * from FILTERS where filter_rule1 is null " & _
                  "and SYSTEM_EXCLUDE & ''='' " & _
                  "and do_not_let_user_change=0 order by newid"
            End If

            ' The user filters come from QCDataConn, not from the dictConn passed in.
            rsdb = OpenRecordset(sql, QCDataConn)
            If rsdb Is Nothing Then
                LoadReviewFilters = False
                ' An exit here keeps the fixed and system entries already added.
                Exit Function
            End If

            If rsdb.Tables("BASE").Rows.Count > 0 Then
                For intcount = 0 To rsdb.Tables("BASE").Rows.Count - 1
                    With rsdb.Tables("BASE")
                        If .Rows(intcount).Item("reconcile_only") = True Then Continue For
                        If UCase(.Rows(intcount).Item("description") & vbNullString) <> "MISMATCHES ONLY" Then
                            ' The semicolons around both the list and the upper-cased name make
                            ' this a whole-name match: "ATTESTATION" becomes ";ATTESTATION;" and
                            ' is found, while "ATTEST" becomes ";ATTEST;" and is not.
                            If InStr(";ADMINSTRATIVE;ATTESTATION;PRIORDATA;", ";" & UCase(.Rows(intcount).Item("name") & vbNullString) & ";") > 0 Then
                                Continue For
                            End If
                            If maxtext.Length < .Rows(intcount).Item("description").ToString.Length Then
                                maxtext = .Rows(intcount).Item("description") & ""
                            End If
                            ' User filters carry the tag "U", which sets them apart from the
                            ' system entries above.
                            loccb.Items.Add(New clsItems(.Rows(intcount).Item("description") & "", _
                                         .Rows(intcount).Item("name"), .Rows(intcount).Item("newid"), "U"))

                        End If
                    End With
                Next
            End If
            rsdb.Dispose()


            'select the item that matches the navigation filter
            If filterid <> "" Then
                ' The first item whose ItemIDNumber matches filterid as text is selected; if none
                ' matches, the selection is left as it was.
                For intcount = 0 To loccb.Items.Count - 1
                    tempitem = CType(loccb.Items(intcount), clsItems)
                    If (tempitem.ItemIDNumber & "" = filterid & "") Then
                        loccb.SelectedIndex = intcount
                        Exit For
                    End If
                Next
            End If

            ' The five padding characters become part of the width text returned to the caller.
            maxtext = maxtext & " aaaa"

        Catch ex As Exception
            LoadReviewFilters = False
            ' Err.Description holds the message of the caught exception.
            FuMsg("Could not load filters: " & Err.Description)
        End Try

    End Function


    ''' <summary>
    ''' A blank entry goes first, then one entry per reason, showing golookup with govalue as the
    ''' value. reason_index gets the box position of the last reason whose govalue equals reason_id:
    ''' a match on the third reason gives 3, because the blank sits at 0. With no match it stays 0,
    ''' the blank. maxtext only grows from the caller's value and gets no padding here.
    ''' </summary>
    Public Sub LoadReasons(ByVal reasons_collection As Collection, ByVal loccb As ComboBox, ByRef maxtext As String, ByVal reason_id As String, ByRef reason_index As Integer)

        Dim c As Integer
        Dim itemIndex As Integer = 0

        loccb.Items.Add(New clsItems("", "", -1, ""))

        For c = 0 To (reasons_collection.Count - 1)
            ' Collection is 1-based, so item c + 1 is the c-th reason counting from 0.
            loccb.Items.Add(New clsItems(reasons_collection(c + 1).golookup, reasons_collection(c + 1).govalue, -1, ""))
            If reason_id & "" = reasons_collection(c + 1).govalue & "" Then
                ' Only the index is recorded; the caller sets the selection from reason_index.
                itemIndex = c + 1 'this will be set to combobox selected item at the end
            End If

            If maxtext.Length < reasons_collection(c + 1).golookup.Length Then
                maxtext = reasons_collection(c + 1).golookup
            End If

        Next c

        reason_index = itemIndex

    End Sub

    ''' <summary>
    ''' Adds a blank at 0, "True Blank" (value "@") at 1, then one "value - lookup" entry per lookup
    ''' item. review_value_index points at the matching entry, the last match winning, or at 0 when
    ''' nothing matches. maxtext is reset here, so the caller's incoming value is discarded.
    ''' </summary>
    Public Sub LoadReviewLookupValue(ByVal loccb As System.Windows.Forms.ComboBox, _
     ByRef maxtext As String, ByVal lookup As Collection, ByVal review_value As String, _
     ByRef review_value_index As Integer)

        Dim c As Integer
        Dim itemIndex As Integer = 0

        loccb.Items.Add(New clsItems("", "", -1, ""))
        loccb.Items.Add(New clsItems("True Blank", "@", -1, ""))

        maxtext = "True Blank"

        ' "@" picks True Blank at index 1, but a later lookup whose govalue equals "@" would
        ' replace that index.
        If review_value = "@" Then
            itemIndex = 1
        End If

        For c = 0 To lookup.Count - 1
            loccb.Items.Add(New clsItems(lookup(c + 1).govalue + " - " + lookup(c + 1).golookup, lookup(c + 1).govalue, -1, ""))
            If review_value & "" = lookup(c + 1).govalue & "" Then
                ' Two fixed entries come first, so the first lookup item matching gives 2.
                itemIndex = c + 2 'this will be set to combobox selected item at the end
            End If

            ' Only the golookup part is measured, not the whole "value - lookup" text shown.
            If maxtext.Length < lookup(c + 1).golookup.Length Then
                maxtext = lookup(c + 1).golookup
            End If

        Next c

        ' Four characters are added with no leading space, unlike the five added in
        ' LoadReviewFilters.
        maxtext = maxtext & "aaaa"
        review_value_index = itemIndex

    End Sub


    ''' <summary>
    ''' Adds one entry per lookup item with no blank entries, so box positions are zero-based lookup
    ''' positions. Unlike the other loaders, it selects the match in the box itself, the last match
    ''' winning. It also sets review_value_index only if it is already set elsewhere, and it leaves
    ''' maxtext unchanged.
    ''' </summary>
    Public Sub LoadReviewSpecialLookupValue(ByVal loccb As System.Windows.Forms.ComboBox, _
         ByRef maxtext As String, ByVal lookup As Collection, ByVal review_value As String, _
         ByRef review_value_index As Integer)

        Dim c As Integer
        Dim itemIndex As Integer = -1

        For c = 0 To lookup.Count - 1
            If review_value & "" = lookup(c + 1).govalue & "" Then
                itemIndex = c 'this will be set to combobox selected item at the end
            End If

            loccb.Items.Add(New clsItems(lookup(c + 1).golookup, lookup(c + 1).govalue, -1, ""))
        Next

        ' With no match, itemIndex stays -1 and the selection is left untouched.
        If itemIndex > -1 Then
            loccb.SelectedIndex = itemIndex
        End If
    End Sub

End Module
