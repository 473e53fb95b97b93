' Fills a review list view and list box from the variables in mvars, converting each shown item's
' original and adjudicated values to display text and totalling four scoring counters into the
' caller's ByRef arguments. A filter id of "-3" selects quarterly mode, "-1", "" and "-4" skip
' filter loading, and any other id is loaded through Get_Filter_Data_Review to get the column
' strings and the complete flag. Those strings, thetype and complete decide no_printout, and
' Get_valid_variable then picks the items to show. Each shown item goes through value conversion,
' match and reason text, Load_Review_List_Item and Sum_item_score, in that order.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Module basloaddata
    ''' <summary>
    ''' Returns True once every item in mvars has been checked, and False when an exception occurs.
    ''' The list view, list box and all four counters are cleared on every path before any item is
    ''' added, so the caller sees only this call's rows and totals.
    ''' </summary>
    Public Function Load_Review_List(ByVal filterid As String, ByVal thetype As String, ByVal dictConn As String, ByRef mvars As Collection, ByRef listview1 As System.Windows.Forms.ListView, ByVal listbox1 As System.Windows.Forms.ListBox, ByVal reason_collection As Collection, ByRef denominator As Long, ByRef numerator As Long, ByRef numerator_5percent As Long, ByRef numerator_reason_adjusted As Long) As Boolean

        ' Set when the matching column string starts with "INCLUDE;"; both flags are passed on to
        ' Get_valid_variable.
        Dim onlyinclude2a As Boolean
        Dim onlyinclude2c As Boolean
        ' Semicolon-delimited column lists filled by Get_Filter_Data_Review; tokens are searched
        ' for with semicolons on both sides, such as ";Section V;".
        Dim cyvatra_columns As String = ""
        Dim prior_columns As String = ""
        ' Set by Get_Filter_Data_Review; when True it forces no_printout regardless of thetype.
        Dim complete As Boolean
        Dim no_printout As Boolean
        Dim item_display As Boolean
        Dim filter_string As String = ""
        Dim edittype As Integer
        Dim z As Integer
        Dim item_record As String = ""
        Dim data_item As String = ""
        Dim cyvatra_value As String = ""
        Dim match_string As String = ""
        Dim reasontext As String = ""
        Dim item_notes As String = ""
        Dim bQuarterly As Boolean
        ' Fieldname and title of the last heading row written, so that a heading is added only
        ' when a new group starts.
        Dim test_title As String = ""
        Dim last_title As String = ""


        Try

            ' Quarterly mode never loads filter data, so cyvatra_columns and prior_columns stay empty
            ' and only filter_string "I" and bQuarterly shape the selection.
            If filterid = "-3" Then
                bQuarterly = True
                filter_string = "I"
            Else
                ' These ids skip filter loading and go straight to clearing the controls; "-4"
                ' also makes the loop show every item whatever Get_valid_variable returns.
                If filterid = "-1" Or filterid = "" Or filterid = "-4" Then
                    'this line is to avoid the messagebox and loading filter when we have a blank filter id
                    GoTo exitit
                End If
                ' A failed filter load does not end the function; the list is still built from
                ' whatever the column strings and complete hold at that point.
                If Get_Filter_Data_Review(filterid, "", "", cyvatra_columns, prior_columns, dictConn, complete) = False Then GoTo exitit
                ' InStr returns 1 only when the text is at the very start, so "INCLUDE;" later in
                ' the string leaves the flag False.
                If InStr(cyvatra_columns, "INCLUDE;") = 1 Then onlyinclude2a = True
                If InStr(prior_columns, "INCLUDE;") = 1 Then onlyinclude2c = True
            End If
exitit:
            ' Reached by both GoTo exits and by normal flow, so clearing always happens before
            ' reloading.
            listview1.Items.Clear()
            listbox1.Items.Clear()

            ' The counters are ByRef and Sum_item_score adds to them, so zeroing here keeps totals
            ' from earlier calls out of this one.
            denominator = 0
            numerator = 0
            numerator_5percent = 0
            numerator_reason_adjusted = 0

            ' Each branch sets no_printout when prior_columns holds any of its tokens with
            ' semicolons on both sides. For example, "INCLUDE;Section V;" matches ";Section V;",
            ' but a token at the very start of the string without a leading semicolon does not
            ' match.
            If thetype = "CYVATRA" Then
                'determine if it is not only Section V
                If InStr(prior_columns, ";Section V;") > 0 Or InStr(prior_columns, ";Section U;") > 0 Or InStr(prior_columns, ";Administrative;") > 0 Or InStr(prior_columns, ";Attestation;") > 0 Or InStr(prior_columns, ";Prior data;") > 0 Then no_printout = True
            ElseIf thetype = "CYVATRA30" Or thetype = "SWB30" Then
                'determine if it is not only Section X
                If InStr(prior_columns, ";Control;") > 0 Or InStr(prior_columns, ";V;") > 0 Or InStr(prior_columns, ";X;") > 0 Or InStr(prior_columns, ";Z;") > 0 Or InStr(prior_columns, ";S;") > 0 Or InStr(prior_columns, ";Calc;") > 0 Then
                    no_printout = True
                Else
                    ' For each pair of 30-series types, one specific filter id also forces
                    ' no_printout when none of the tokens is found. Val turns the id string into a
                    ' number, so a non-numeric id gives 0 and never matches.
                    If Val(filterid) = 10046 Then no_printout = True
                End If
            ElseIf thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Then
                'determine if it is not only Section X
                If InStr(prior_columns, ";Control;") > 0 Or InStr(prior_columns, ";V;") > 0 Or InStr(prior_columns, ";X;") > 0 Or InStr(prior_columns, ";Z;") > 0 Or InStr(prior_columns, ";S;") > 0 Or InStr(prior_columns, ";Calc;") > 0 Then
                    no_printout = True
                Else
                    If Val(filterid) = 10070 Then no_printout = True
                End If
            ElseIf thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Then
                'determine if it is not only Section X
                If InStr(prior_columns, ";Control;") > 0 Or InStr(prior_columns, ";V;") > 0 Or InStr(prior_columns, ";X;") > 0 Or InStr(prior_columns, ";Z;") > 0 Or InStr(prior_columns, ";S;") > 0 Or InStr(prior_columns, ";Calc;") > 0 Then
                    no_printout = True
                Else
                    If Val(filterid) = 10094 Then no_printout = True
                End If
            ElseIf thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Then
                'determine if it is not only Section X
                If InStr(prior_columns, ";Control;") > 0 Or InStr(prior_columns, ";V;") > 0 Or InStr(prior_columns, ";X;") > 0 Or InStr(prior_columns, ";Z;") > 0 Or InStr(prior_columns, ";S;") > 0 Or InStr(prior_columns, ";Calc;") > 0 Then
                    no_printout = True
                Else
                    If Val(filterid) = 10118 Then no_printout = True
                End If
            ElseIf thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Then
                'determine if it is not only Section X
                If InStr(prior_columns, ";Control;") > 0 Or InStr(prior_columns, ";V;") > 0 Or InStr(prior_columns, ";X;") > 0 Or InStr(prior_columns, ";Z;") > 0 Or InStr(prior_columns, ";S;") > 0 Or InStr(prior_columns, ";Calc;") > 0 Then
                    no_printout = True
                Else
                    If Val(filterid) = 10142 Then no_printout = True
                End If
            ElseIf thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Then
                'determine if it is not only Section X
                If InStr(prior_columns, ";Control;") > 0 Or InStr(prior_columns, ";V;") > 0 Or InStr(prior_columns, ";X;") > 0 Or InStr(prior_columns, ";Z;") > 0 Or InStr(prior_columns, ";S;") > 0 Or InStr(prior_columns, ";Calc;") > 0 Then
                    no_printout = True
                Else
                    If Val(filterid) = 10166 Then no_printout = True
                End If
            ElseIf thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Then
                'determine if it is not only Section X
                If InStr(prior_columns, ";Control;") > 0 Or InStr(prior_columns, ";V;") > 0 Or InStr(prior_columns, ";X;") > 0 Or InStr(prior_columns, ";Z;") > 0 Or InStr(prior_columns, ";S;") > 0 Or InStr(prior_columns, ";Calc;") > 0 Then
                    no_printout = True
                Else
                    If Val(filterid) = 10190 Then no_printout = True
                End If
            ElseIf thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Then
                'determine if it is not only Section X
                If InStr(prior_columns, ";Control;") > 0 Or InStr(prior_columns, ";V;") > 0 Or InStr(prior_columns, ";X;") > 0 Or InStr(prior_columns, ";Z;") > 0 Or InStr(prior_columns, ";S;") > 0 Or InStr(prior_columns, ";Calc;") > 0 Then
                    no_printout = True
                Else
                    If Val(filterid) = 10231 Then no_printout = True
                End If
            ElseIf thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Then
                'determine if it is not only Section X
                If InStr(prior_columns, ";Control;") > 0 Or InStr(prior_columns, ";V;") > 0 Or InStr(prior_columns, ";X;") > 0 Or InStr(prior_columns, ";Z;") > 0 Or InStr(prior_columns, ";S;") > 0 Or InStr(prior_columns, ";Calc;") > 0 Then
                    no_printout = True
                Else
                    If Val(filterid) = 10256 Then no_printout = True
                End If
            ElseIf thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                'determine if it is not only Section X
                If InStr(prior_columns, ";Control;") > 0 Or InStr(prior_columns, ";V;") > 0 Or InStr(prior_columns, ";X;") > 0 Or InStr(prior_columns, ";Z;") > 0 Or InStr(prior_columns, ";S;") > 0 Or InStr(prior_columns, ";Calc;") > 0 Then
                    no_printout = True
                Else
                    If Val(filterid) = 10281 Then no_printout = True
                End If
            ElseIf thetype = "SWB" Then
                'determine if it is not only Section V
                If InStr(prior_columns, ";Administrative;") > 0 Then no_printout = True
            End If

            ' A complete filter forces no_printout after all the type checks, whatever they
            ' decided.
            If complete Then no_printout = True


            'loop thru the mvars collection and load any items that we are include and not blanks
            For z = 1 To mvars.Count
                ' Reset first so that an item shown by an earlier load is not left marked when it
                ' is skipped now.
                mvars(z).displayed_on_screen = False
                item_display = Get_valid_variable(thetype, mvars, z, cyvatra_columns, onlyinclude2a, prior_columns, onlyinclude2c, filter_string, bQuarterly, no_printout, mvars(z).export_order)
                ' Only items that pass this test get a row and add to the counters.
                If item_display Or filterid = "-4" Then
                    mvars(z).displayed_on_screen = True
                    edittype = mvars(z).edittype

                    '**************** get List information ********************
                    If edittype = 2 Then
                        ' A heading row is written only when both the fieldname and the title
                        ' differ from the last heading's. If either one matches, no new heading is
                        ' added.
                        If test_title <> mvars(z).fieldname And last_title <> mvars(z).title Then
                            item_record = mvars(z).title
                            test_title = mvars(z).fieldname
                            last_title = item_record
                            ' Heading rows carry only the title text, empty columns and an id of
                            ' -1.
                            Call Load_Review_List_Item(listview1, listbox1, item_record, "", "", "", "", "", -1)
                        End If
                    End If

                    If edittype = 2 Then
                        ' The two-space indent puts each item under its heading row.
                        item_record = Space(2) & mvars(z).location & "." & mvars(z).form_desc
                        data_item = mvars(z).origval
                        'need to convert the response values in place of the 1, 0, etc
                        If data_item = "1" Then
                            data_item = "Yes"
                        ElseIf data_item = "0" Then
                            data_item = "No"
                        ElseIf data_item = "-" Then
                            data_item = "- UTD"
                        Else
                            data_item = ""
                        End If

                        cyvatra_value = mvars(z).ajudval
                        'need to convert the response values in place of the 1, 0, etc
                        If cyvatra_value = "1" Then
                            cyvatra_value = "Yes"
                        ElseIf cyvatra_value = "0" Then
                            cyvatra_value = "No"
                        ElseIf cyvatra_value = "-" Then
                            cyvatra_value = "- UTD"
                        ElseIf cyvatra_value = "@" Then
                            cyvatra_value = "BLANK"
                        Else
                            cyvatra_value = ""
                        End If
                    Else
                        item_record = mvars(z).location & "." & mvars(z).form_desc
                        data_item = mvars(z).origval
                        'determine if data value needs some kind of conversion
                        If thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                            ' Empty and "@" original values are shown as stored, with no lookup.
                            If data_item = "" Or data_item = "@" Then
                            ElseIf edittype = 1 Then
                                data_item = Get_Item_Lookup(mvars, z, data_item)
                            ElseIf edittype = 7 Then
                                ' For edit types 7 and 18, only the listed special codes are
                                ' replaced by lookup text; other values are shown raw.
                                If data_item = "-" Or data_item = "^" Or data_item = "99" Then
                                    data_item = Get_Item_Lookup(mvars, z, data_item)
                                End If
                            ElseIf edittype = 10 Then
                                If data_item = "-" Or data_item = "^" Or data_item = "--------" Then
                                    data_item = Get_Item_Lookup(mvars, z, data_item)
                                Else
                                    ' The length is measured after trimming. Four characters are
                                    ' shown as stored, six characters yyyymm become "mm/yyyy", and
                                    ' eight characters yyyymmdd become "mm/dd/yyyy".
                                    If Len(Trim(data_item)) = 4 Then
                                    ElseIf Len(Trim(data_item)) = 6 Then
                                        data_item = Mid(data_item, 5, 2) & "/" & Mid(data_item, 1, 4)
                                    ElseIf Len(Trim(data_item)) = 8 Then
                                        data_item = Mid(data_item, 5, 2) & "/" & Mid(data_item, 7, 2) & "/" & Mid(data_item, 1, 4)
                                    End If
                                End If
                            ElseIf edittype = 18 Then
                                If data_item = "-" Or data_item = "^" Or data_item = "+" Then
                                    data_item = Get_Item_Lookup(mvars, z, data_item)
                                End If
                            ElseIf edittype = 6 Then
                                ' Edit type 6 always goes through lookup, and any "^" in the
                                ' result is then removed.
                                data_item = Get_Item_Lookup(mvars, z, data_item)
                                data_item = Replace(data_item, "^", "")
                            End If
                        Else
                            'older process - this is not too different but just to be consistent and since we do not care about the old process, we can default this to the 2.0 process
                            If data_item <> "" And (edittype = 1 Or edittype = 7) Then
                                data_item = Get_Item_Lookup(mvars, z, data_item)
                            ElseIf edittype = 10 Then
                                If data_item <> "" And Len(data_item) = 8 Then
                                    data_item = Mid(data_item, 5, 2) & "/" & Mid(data_item, 7, 2) & "/" & Mid(data_item, 1, 4)
                                    ' If the reformatted text is not a valid month-first date, the
                                    ' raw stored value is shown instead.
                                    If Not IsMonthFirstDate(data_item) Then
                                        data_item = mvars(z).origval
                                    End If
                                End If
                            End If
                        End If

                        ' The adjudicated value follows the same conversion rules as the original
                        ' value above, so both columns read alike.
                        cyvatra_value = mvars(z).ajudval
                        'determine if data value needs some kind of conversion
                        If thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                            If cyvatra_value = "" Or cyvatra_value = "@" Then
                            ElseIf edittype = 1 Then
                                cyvatra_value = Get_Item_Lookup(mvars, z, cyvatra_value)
                            ElseIf edittype = 7 Then
                                If cyvatra_value = "-" Or cyvatra_value = "^" Or cyvatra_value = "99" Then
                                    cyvatra_value = Get_Item_Lookup(mvars, z, cyvatra_value)
                                End If
                            ElseIf edittype = 10 Then
                                If cyvatra_value = "-" Or cyvatra_value = "^" Or cyvatra_value = "--------" Then
                                    cyvatra_value = Get_Item_Lookup(mvars, z, cyvatra_value)
                                Else
                                    If Len(Trim(cyvatra_value)) = 4 Then
                                    ElseIf Len(Trim(cyvatra_value)) = 6 Then
                                        cyvatra_value = Mid(cyvatra_value, 5, 2) & "/" & Mid(cyvatra_value, 1, 4)
                                    ElseIf Len(Trim(cyvatra_value)) = 8 Then
                                        cyvatra_value = Mid(cyvatra_value, 5, 2) & "/" & Mid(cyvatra_value, 7, 2) & "/" & Mid(cyvatra_value, 1, 4)
                                    End If
                                End If
                            ElseIf edittype = 18 Then
                                If cyvatra_value = "-" Or cyvatra_value = "^" Or cyvatra_value = "+" Then
                                    cyvatra_value = Get_Item_Lookup(mvars, z, cyvatra_value)
                                End If
                            ElseIf edittype = 6 Then
                                cyvatra_value = Get_Item_Lookup(mvars, z, cyvatra_value)
                                cyvatra_value = Replace(cyvatra_value, "^", "")
                            End If

                        Else
                            If cyvatra_value <> "" And (edittype = 1 Or edittype = 7) Then
                                cyvatra_value = Get_Item_Lookup(mvars, z, cyvatra_value)
                            ElseIf edittype = 10 Then
                                ' Comparing a string with Nothing treats Nothing as an empty
                                ' string, so this is the same non-empty test used for the original
                                ' value.
                                If cyvatra_value <> Nothing And Len(cyvatra_value) = 8 Then
                                    cyvatra_value = Mid(cyvatra_value, 5, 2) & "/" & Mid(cyvatra_value, 7, 2) & "/" & Mid(cyvatra_value, 1, 4)
                                    ' An eight-character value that does not give a valid
                                    ' month-first date falls back to the raw stored ajudval.
                                    If Not IsMonthFirstDate(cyvatra_value) Then cyvatra_value = mvars(z).ajudval
                                End If
                            End If
                        End If

                    End If

                    ' A disabled item shows "DISABLED" whatever its value. A "@" still present
                    ' after conversion shows as "BLANK".
                    If mvars(z).disabled = True Then
                        cyvatra_value = "DISABLED"
                    ElseIf cyvatra_value = "@" Then
                        cyvatra_value = "BLANK"
                    End If

                    'get match info - column should be calculated when the collection is loaded
                    match_string = Build_Match_Text(z, mvars, True, True)
                    reasontext = mvars(z).reason
                    ' The reason code is turned into text through reason_collection only when one
                    ' is present; otherwise the column stays empty.
                    If reasontext <> Nothing Then
                        reasontext = Get_Reason_Lookup(reason_collection, reasontext)
                    End If
                    ' Concatenating Nothing turns a null notes value into an empty string, so the
                    ' column shows "Yes" only for non-empty notes.
                    If mvars(z).notes & Nothing <> Nothing Then
                        item_notes = "Yes"
                    Else
                        item_notes = ""
                    End If
                    ' The item's id goes with the row; heading rows use -1.
                    'add the record to the listview control
                    Call Load_Review_List_Item(listview1, listbox1, item_record, data_item, cyvatra_value, match_string, reasontext, item_notes, mvars(z).newid)

                    'update the counters
                    Call Sum_item_score(denominator, numerator, numerator_5percent, numerator_reason_adjusted, mvars, z, reason_collection)
                End If
            Next z

            ' Set only after every item has been processed; an exception partway through leaves
            ' the rows already added in the controls.
            Load_Review_List = True
        Catch excep As Exception
            ' A failure returns False and shows a message, but the rows and counters added before
            ' the exception are kept.
            Load_Review_List = False
            FuMsg("Could not load review list: " & Err.Description)

        End Try
    End Function

End Module
