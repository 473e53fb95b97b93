' Builds the review report columns for a set of form items held in the mvars Collection, and loads
' the review data and reason lookups those columns read. Load_Reasons_to_collection turns the
' REASONS table into a keyed lookup collection. Load_Review_Data_to_collection parses a tagged
' review string and writes ajudval, reason and notes onto items found by form id.
' Load_Report_Review_Collection reads those same fields on each displayed item and writes back
' report_title, report_orig_value, report_review_value, report_match and report_reason. The three
' loaders return a Boolean and report failure through FuMsg instead of raising; build_lookup pairs
' two semicolon lists into a code-keyed collection.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient

Partial Module basloaddata

    ''' <summary>
    ''' Walks every displayed item and turns its stored original value (origval) and review value
    ''' (ajudval) into display text. Edit type 2 items become indented Yes/No rows under a group
    ''' header. Other items go through Get_Item_Lookup or date reformatting, depending on thetype
    ''' and the edit type. Returns True when all items are processed, or False after a message if
    ''' any item access or lookup throws; items handled before the failure keep their new report
    ''' fields.
    ''' </summary>
    Function Load_Report_Review_Collection(ByVal filterid As String, ByVal thetype As String, ByVal dictConn As String, ByRef mvars As Collection, ByVal reason_collection As Collection) As Boolean
        Dim varname As String = ""
        Dim orig_val As String = ""
        Dim i As Integer
        Dim review_val As String = ""
        Dim edittype As Integer
        Dim old_fieldname As String = ""
        Dim report_title As String = ""
        Dim old_title As String = ""
        Dim match_text As String = ""
        Dim reason_text As String = ""
        Dim comment_text As String = ""
        Dim lstring_temp As String = ""
        Dim varheader As String = ""
        Try
            ' Collection indexes are 1-based, so the loop runs from 1 to Count inclusive.
            For i = 1 To mvars.Count
                If mvars.Item(i).displayed_on_screen = True Then
                    edittype = mvars.Item(i).EditType
                    If edittype = 2 Then
                        ' Because the two tests are joined with And, a new header is recorded only
                        ' when both the field name and the title differ from the last header. For
                        ' example, an item with a new FieldName but the same Title as the previous
                        ' group gets no header of its own.
                        If old_fieldname <> mvars.Item(i).FieldName And old_title <> mvars.Item(i).Title Then
                            report_title = mvars.Item(i).Title
                            old_fieldname = mvars.Item(i).FieldName
                            old_title = report_title
                            mvars.Item(i).report_title_header = report_title
                        End If
                    End If

                    If edittype = 2 Then

                        report_title = Space(2) & mvars.Item(i).location & "." & mvars.Item(i).form_desc
                        orig_val = mvars.Item(i).origval
                        ' Only "1", "0" and "-" have display text on the original side; any other
                        ' stored value, including "@", shows as empty.
                        If orig_val = "1" Then
                            orig_val = "Yes"
                        ElseIf orig_val = "0" Then
                            orig_val = "No"
                        ElseIf orig_val = "-" Then
                            orig_val = "- UTD"
                        Else
                            orig_val = ""
                        End If
                        review_val = mvars.Item(i).ajudval
                        ' The review side also maps "@" to "BLANK", which the original side does
                        ' not.
                        If review_val = "1" Then
                            review_val = "Yes"
                        ElseIf review_val = "0" Then
                            review_val = "No"
                        ElseIf review_val = "-" Then
                            review_val = "- UTD"
                        ElseIf review_val = "@" Then
                            review_val = "BLANK"
                        Else
                            review_val = ""
                        End If
                    Else
                        report_title = mvars.Item(i).location & "." & mvars.Item(i).form_desc
                        orig_val = mvars.Item(i).origval

                        ' The CYVATRA30 and SWB30 types, plain or with a suffix from _1 to _9, change
                        ' only special codes through the lookup. Other types look up every
                        ' non-empty value of edit types 1 and 7.
                        If thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                            'then check the appropriateesenet tags

                            If orig_val = "" Or orig_val = "@" Then '@ is blank output

                                '	added the 10 = date check statement - when we change a date to blank then it isnt detected as a diff (it was getting 04/2003 from the orig value but not adding to the match text because it thought it was blank)
                            ElseIf edittype = 1 Then
                                ' For these types, edit type 1 looks up every value that is
                                ' neither empty nor "@", while types 7, 10 and 18 look up only
                                ' their listed special codes.
                                orig_val = Get_Item_Lookup(mvars, i, orig_val)
                            ElseIf edittype = 7 Then
                                If orig_val = "-" Or orig_val = "^" Or orig_val = "99" Then
                                    orig_val = Get_Item_Lookup(mvars, i, orig_val)
                                End If
                            ElseIf edittype = 10 Then
                                If orig_val = "-" Or orig_val = "^" Or orig_val = "--------" Then
                                    orig_val = Get_Item_Lookup(mvars, i, orig_val)
                                Else
                                    ' Values of 4 characters are left unchanged. A 6-character
                                    ' value "200304" becomes "03/2003", and an 8-character value
                                    ' "20030415" becomes "04/15/2003". The length is measured
                                    ' after Trim, but Mid slices the untrimmed value.
                                    If Len(Trim(orig_val)) = 4 Then
                                        'is MM/YYYY - no good way to check this - as it will use MM/CC (20/04) may convert to a date
                                        'got to be a date value to get to this point in the first part of the if statement.
                                    ElseIf Len(Trim(orig_val)) = 6 Then
                                        'MM/YYYY
                                        orig_val = Mid(orig_val, 5, 2) & "/" & Mid(orig_val, 1, 4)
                                    ElseIf Len(Trim(orig_val)) = 8 Then
                                        'MM/DD/YYYY
                                        orig_val = Mid(orig_val, 5, 2) & "/" & Mid(orig_val, 7, 2) & "/" & Mid(orig_val, 1, 4)
                                    End If
                                End If
                            ElseIf edittype = 18 Then
                                If orig_val = "-" Or orig_val = "^" Or orig_val = "+" Then
                                    orig_val = Get_Item_Lookup(mvars, i, orig_val)
                                End If
                            ElseIf edittype = 6 Then
                                'set the default case to show it checked
                                orig_val = Get_Item_Lookup(mvars, i, orig_val)
                                ' After the edit type 6 lookup, any "^" characters are stripped
                                ' from the looked-up text.
                                orig_val = Replace(orig_val, "^", "")
                            End If
                        Else
                            ' In VB, comparing a String to Nothing treats Nothing as "", so this
                            ' test means "not empty". Empty edit type 1 and 7 values skip the
                            ' lookup.
                            If orig_val <> Nothing And (edittype = 1 Or edittype = 7) Then
                                orig_val = Get_Item_Lookup(mvars, i, orig_val)
                            ElseIf edittype = 10 Then
                                '	added the 10 = date check statement - when we change a date to blank then it isnt detected as a diff (it was getting 04/2003 from the orig value but not adding to the match text because it thought it was blank)
                                If orig_val <> Nothing And Len(orig_val) = 8 Then
                                    ' Rearranges the stored year-month-day order into
                                    ' month/day/year, for example "20030415" becomes "04/15/2003".
                                    orig_val = Mid(orig_val, 5, 2) & "/" & Mid(orig_val, 7, 2) & "/" & Mid(orig_val, 1, 4)
                                    ' If the eight characters do not form a real date, the raw
                                    ' stored value is shown. For example, "99999999" would become
                                    ' "99/99/9999", which is rejected.
                                    If Not IsMonthFirstDate(orig_val) Then
                                        orig_val = mvars.Item(i).origval
                                    End If
                                End If
                            End If
                        End If
                        ' The review value goes through the same branches as the original value,
                        ' so both columns show the same format for the same stored code.
                        review_val = mvars.Item(i).ajudval

                        ' This must stay in step with the type list on the original side; a type
                        ' added to only one list would show the two columns in different formats.
                        If thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                            'then check the appropriate esenet tags
                            If review_val = "" Or review_val = "@" Then '@ is blank output

                            Else
                                If edittype = 1 Then
                                    review_val = Get_Item_Lookup(mvars, i, review_val)

                                ElseIf edittype = 7 Then
                                    If review_val = "-" Or review_val = "^" Or review_val = "99" Then
                                        review_val = Get_Item_Lookup(mvars, i, review_val)
                                    End If
                                ElseIf edittype = 10 Then
                                    If review_val = "-" Or review_val = "^" Or review_val = "--------" Then
                                        review_val = Get_Item_Lookup(mvars, i, review_val)
                                    Else
                                        If Len(Trim(review_val)) = 4 Then
                                            'is MM/YYYY - no good way to check this - as it will use MM/CC (20/04) may convert to a date
                                            'got to be a date value to get to this point in the first part of the if statement.
                                        ElseIf Len(Trim(review_val)) = 6 Then
                                            'MM/YYYY
                                            review_val = Mid(review_val, 5, 2) & "/" & Mid(review_val, 1, 4)
                                        ElseIf Len(Trim(review_val)) = 8 Then
                                            'MM/DD/YYYY
                                            review_val = Mid(review_val, 5, 2) & "/" & Mid(review_val, 7, 2) & "/" & Mid(review_val, 1, 4)
                                        End If
                                    End If
                                ElseIf edittype = 18 Then
                                    If review_val = "-" Or review_val = "^" Or review_val = "+" Then
                                        review_val = Get_Item_Lookup(mvars, i, review_val)
                                    End If
                                ElseIf edittype = 6 Then
                                    'set the default case to show it checked
                                    review_val = Get_Item_Lookup(mvars, i, review_val)
                                    review_val = Replace(review_val, "^", "")
                                End If
                            End If
                        Else

                            ' As on the original side, an empty review value for edit types 1 and
                            ' 7 is left empty instead of being looked up.
                            If review_val <> Nothing And (edittype = 1 Or edittype = 7) Then
                                review_val = Get_Item_Lookup(mvars, i, review_val)
                            ElseIf edittype = 10 Then
                                '	added the 10 = date check statement - when we change a date to blank then it isnt detected as a diff (it was getting 04/2003 from the orig value but not adding to the match text because it thought it was blank)
                                If review_val <> Nothing And Len(review_val) = 8 Then
                                    review_val = Mid(review_val, 5, 2) & "/" & Mid(review_val, 7, 2) & "/" & Mid(review_val, 1, 4)
                                    If Not IsMonthFirstDate(review_val) Then
                                        review_val = mvars.Item(i).ajudval
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' A disabled item shows "DISABLED" whatever its review value. Otherwise a
                    ' remaining "@" becomes "BLANK"; for edit type 2 that mapping has already
                    ' happened above.
                    If mvars.Item(i).disabled = True Then
                        review_val = "DISABLED"
                    ElseIf review_val = "@" Then
                        review_val = "BLANK"
                    End If

                    ' Build_Match_Text receives the index and the whole collection, not the
                    ' display strings built above. It is called before this item's report fields
                    ' are written below.
                    match_text = Build_Match_Text(i, mvars, True, True)

                    reason_text = mvars.Item(i).reason

                    'get the reason text from the collection
                    If Not reason_text = Nothing Then
                        ' The reason code is resolved against reason_collection, for example one
                        ' filled by Load_Reasons_to_collection, which keys each entry by
                        ' reason_id. An empty reason stays empty.
                        reason_text = Get_Reason_Lookup(reason_collection, reason_text)
                    End If

                    'add helper columns to the collection item...

                    mvars.Item(i).report_title = report_title

                    mvars.Item(i).report_orig_value = orig_val

                    mvars.Item(i).report_review_value = review_val
                    mvars.Item(i).report_match = match_text
                    mvars.Item(i).report_reason = reason_text
                End If
            Next i 'loops through the variables
            ' Reaching here means every item in the loop finished without an exception.
            Load_Report_Review_Collection = True
        Catch excep As System.Exception
            Load_Report_Review_Collection = False
            FuMsg("Could not load review list: " & Err.Description)
        End Try

    End Function
    ''' <summary>
    ''' Fills the given collection with one clsLookup per REASONS row, in reason_id order. golookup
    ''' holds the description, govalue the reason_id (also the collection key), value1 "True" or
    ''' "False" from countinscore, and value2 the help text.
    ''' </summary>
    Function Load_Reasons_to_collection(ByVal dictConn As String, ByRef thereason_lookup_collection As Collection) As Boolean

        Dim i As Integer
        Dim alookup As clsLookup
        Dim rs As DataSet = Nothing
        Dim statement As String = Nothing
        Try
            ' The result starts as True so that only the null-recordset path and the catch block
            ' turn it False.
            Load_Reasons_to_collection = True
            statement = "SELECT * FROM REASONS ORDER BY reason_id"
            ' The rows are read from the table named "BASE" inside the returned DataSet.
            rs = Transaction.OpenRecordset(statement, dictConn)

            If rs Is Nothing Then
                Load_Reasons_to_collection = False
                Exit Function
            End If

            ' An empty REASONS table leaves the collection unchanged and still returns True.
            If rs.Tables.Item("BASE").Rows.Count > 0 Then
                For i = 0 To rs.Tables.Item("BASE").Rows.Count - 1
                    With rs.Tables.Item("BASE")
                        alookup = New clsLookup
                        ' Appending "" turns a null database column into an empty string.
                        alookup.golookup = .Rows(i).Item("description") & ""
                        alookup.govalue = .Rows(i).Item("reason_id") & ""
                        If .Rows(i).Item("countinscore") = True Then
                            alookup.value1 = "True"
                        Else
                            alookup.value1 = "False"
                        End If
                        alookup.value2 = .Rows(i).Item("help") & ""
                        ' A reason_id that is already a key makes Add throw. The catch block then
                        ' returns False, and entries added before it stay in the collection.
                        thereason_lookup_collection.Add(alookup, alookup.govalue)
                        alookup = Nothing
                    End With
                Next i
            End If
            rs.Dispose()

        Catch excep As System.Exception
            FuMsg("Could not load reasons: " & Err.Description)
            Load_Reasons_to_collection = False
        End Try

    End Function
    ''' <summary>
    ''' Scans xmldata for each "&lt;Var&gt;" block and splits its VarData text on
    ''' character_separator into positional fields. With "^" as the separator, "3^1^2^x^y^Q12^"
    ''' gives ajudval "1", reason "2" and form id "Q12"; the fourth and fifth fields are skipped.
    ''' The text between the Vnote tags is then stored as the item's notes. Returns True when no
    ''' more "&lt;Var&gt;" is found, or False after a message if an error occurs outside the Resume
    ''' Next section.
    ''' </summary>
    Function Load_Review_Data_to_collection(ByVal xmldata As String, ByVal mvars As Collection, ByVal character_separator As String, ByVal review_type As String) As Boolean
        'XML Review Format
        '<Var>
        '		<VarData>2IXD</VarData>
        '		<Vnote>
        '			<![CDATA[]]>
        ' text for the note
        '		<Vnote>
        '	<Var>

        ' <Qnote><![CDATA[]]></Qnote>

        On Error GoTo ErrorHandler
        Dim testword As String
        Dim testchar As String
        Dim startpos As Long
        Dim varsfound As Integer
        Dim date_val As String
        Dim firstword As Long
        Dim secondword As String
        Dim varcode As String
        Dim thislen As Long
        Dim found_firstword As Boolean
        Dim found_number As Boolean
        Dim added_secondword As Boolean
        Dim added_thirdword As Boolean
        Dim added_fourthword As Boolean
        Dim added_varname As Boolean
        Dim pos As Integer
        Dim formid As String
        Dim status As Integer
        Dim basestring As String
        Dim note As String

        ' Empty or all-blank input returns True without touching mvars.
        Load_Review_Data_to_collection = True
        If Trim(xmldata) = "" Then
            Exit Function
        End If

        startpos = 1
        Dim tagpos As Long
        Do While True
            startpos = FindString(startpos, xmldata, "<Var>")
            ' No further "<Var>" means every block has been read. Exit Function returns the True
            ' set above and skips the handler.
            If startpos = 0 Then
                Exit Function
            End If
            ' The field flags and words are reset for each block, so values never carry over from
            ' the previous Var.
            firstword = 0
            found_number = False
            found_firstword = False
            added_secondword = False
            added_thirdword = False
            added_fourthword = False
            added_varname = False
            testword = Nothing
            Dim thevar As String
            varcode = Nothing
            secondword = Nothing
            formid = Nothing
            tagpos = FindString(startpos, xmldata, "<VarData>")
            ' The slice starts at "<VarData>" and stops just before "</VarData>". The scan below
            ' starts at position 10 to skip the 9-character opening tag.
            thevar = Mid(xmldata, tagpos, FindString(tagpos, xmldata, "</VarData>") - tagpos)
            For pos = 10 To Len(thevar)
                testchar = Mid(thevar, pos, 1)
                'found a Carat so return the last word
                If testchar = character_separator And found_number = False Then
                    ' The first field is read with Val, so "3" gives 3 and non-numeric text gives
                    ' 0.
                    firstword = Val(testword)
                    found_number = True
                    testword = Nothing
                ElseIf testchar = character_separator And found_firstword = False Then
                    If testword <> Nothing Then
                        varcode = testword
                    End If
                    testword = Nothing
                    found_firstword = True
                ElseIf testchar = character_separator And added_secondword = False Then
                    If testword <> Nothing Then
                        secondword = testword
                    End If
                    testword = Nothing
                    added_secondword = True
                ElseIf testchar = character_separator And added_thirdword = False Then
                    testword = Nothing
                    added_thirdword = True
                ElseIf testchar = character_separator And added_fourthword = False Then
                    testword = Nothing
                    added_fourthword = True
                ElseIf testchar = character_separator And added_varname = False Then
                    If testword <> Nothing Then
                        formid = testword
                    End If
                    testword = Nothing
                    added_varname = True
                    ' The sixth separator ends the field scan. If a block has fewer than six
                    ' separators, formid stays Nothing.
                    Exit For
                Else
                    testword = testword & testchar
                End If
            Next pos 'findstring
            ' Under Resume Next, a form id that is not a key in mvars makes each assignment below
            ' fail silently. The block is then skipped instead of ending the whole load.
            On Error Resume Next
            'now set the variables in the collection
            mvars.Item(formid).ajudval = varcode
            mvars.Item(formid).reason = secondword
            'check for the Vnote
            tagpos = FindString(startpos, xmldata, "<Vnote>")
            basestring = Mid(xmldata, tagpos, FindString(tagpos, xmldata, "</Vnote>") - tagpos)
            note = Mid(basestring, 13, Len(basestring) - 17)
            ' An empty note leaves the item's existing notes as they were.
            If note <> Nothing Then
                mvars.Item(formid).notes = note
            End If

            ' Normal error handling resumes, so later failures outside this section go to the
            ' handler and end the load with False.
            On Error GoTo ErrorHandler

            ' The next "<Var>" search starts from this block's Vnote position.
            startpos = tagpos

        Loop  'start z over from where we found the last string

' Reached only through an error, because the loop leaves only by Exit Function.
ErrorHandler:
        FuMsg("Could not load review data: " & Err.Description)
        Load_Review_Data_to_collection = False
    End Function
    ''' <summary>
    ''' Pairs the i-th ";" entry of fielddata (the label) with the i-th entry of fieldvalue (the
    ''' code) in a new clsLookup. Each entry is keyed by its code, trimmed and upper-cased, so " y "
    ''' is stored under "Y".
    ''' </summary>
    Function build_lookup(ByVal fielddata As String, ByVal fieldvalue As String, ByVal edittype As Integer) As Collection

        ' With Resume Next, an Add that fails, such as a second entry with the same code key, is
        ' skipped. The first entry for that code is kept.
        On Error Resume Next
        Dim thecollection As Collection
        Dim wordcount As Integer
        Dim i As Integer

        thecollection = New Collection
        Dim lookup_obj As clsLookup
        Dim aword As String
        ' CountFor sets how many entry pairs are read; ParseChar is called with 0-based positions
        ' from 0 to wordcount - 1.
        wordcount = CountFor(fielddata, ";")
        For i = 0 To wordcount - 1
            lookup_obj = New clsLookup
            aword = ParseChar(fielddata, i, ";")
            lookup_obj.golookup = aword
            aword = ParseChar(fieldvalue, i, ";")
            lookup_obj.govalue = aword
            thecollection.Add(lookup_obj, UCase(Trim(aword)))
            lookup_obj = Nothing
        Next i
        build_lookup = thecollection
    End Function
End Module
