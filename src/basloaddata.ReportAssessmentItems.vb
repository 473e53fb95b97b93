' Picks which assessment items in a collection appear on a report and rewrites each shown item's
' title and answer as printable text. Filter lists, include-only flags and a no-printout flag are
' worked out first, then handed to Get_valid_variable for each item. Shown items get a title built
' from location and form description. Their coded answers are turned into Yes/No text, lookup text
' from Get_Item_Lookup, or reformatted dates, and the 30-style report types convert more special
' codes. The collection is changed in place, so a second pass would read answers that are already
' converted: an edit type 2 answer "Yes" would become blank.
Partial Module basloaddata


    Function Load_Report_Assess_Collection(ByVal filterid As String, ByVal thetype As String, ByVal dictConn As String,
                                       ByRef mvars As Collection) As Boolean

        Dim cyvatra_columns As String = ""
        Dim prior_columns As String = ""
        Dim filter_string As String = ""
        Dim no_printout As Boolean
        Dim bQuarterly As Boolean
        Dim onlyinclude2c As Boolean
        Dim onlyinclude2a As Boolean
        Dim thevalid As Boolean
        Dim theAns As String = ""
        Dim thetempfieldname As String = ""
        Dim theheader As String = ""
        Dim theedittype As Integer
        Dim thetitleheader As String = ""
        Dim thetitletext As String = ""

        ' A filter id gives the item and section lists as Load_Review_List reads them; a blank id
        ' leaves them empty.
        If filterid <> "" Then
            If Get_Filter_Data_Review(filterid, "", "", cyvatra_columns, prior_columns, dictConn, False) Then
                ' InStr returns 1 only when a list starts with "INCLUDE;". That marks the list as
                ' include-only for Get_valid_variable.
                If InStr(cyvatra_columns, "INCLUDE;") = 1 Then onlyinclude2a = True
                If InStr(prior_columns, "INCLUDE;") = 1 Then onlyinclude2c = True
            End If
        End If

        If thetype = "CYVATRA" Then

            ' Section names are matched with a semicolon on each side, so only whole delimited
            ' entries count. With no filter id, prior_columns stays empty and no_printout stays
            ' False.
            If InStr(prior_columns, ";Section V;") > 0 Or InStr(prior_columns, ";Section U;") > 0 Or InStr(prior_columns, ";Administrative;") > 0 Or InStr(prior_columns, ";Attestation;") > 0 Or InStr(prior_columns, ";Prior data;") > 0 Then
                no_printout = True
            End If

        Else
            ' These are the twenty 30-style types: CYVATRA30 and SWB30, plus each of them with
            ' suffixes _1 to _9. The same list is tested again when answers are converted.
            If thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or
              thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or
              thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or
              thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                If InStr(prior_columns, ";Control;") > 0 Or InStr(prior_columns, ";V;") > 0 Or InStr(prior_columns, ";X;") > 0 Or InStr(prior_columns, ";Z;") > 0 Or InStr(prior_columns, ";S;") > 0 Or InStr(prior_columns, ";Calc;") > 0 Then
                    no_printout = True
                End If

            Else
                If thetype = "SWB" Then
                    If InStr(prior_columns, ";Administrative;") > 0 Then
                        no_printout = True
                    End If
                End If

            End If
        End If

        Try

            ' Collection indexes start at 1.
            For i As Integer = 1 To mvars.Count

                ' The flag is cleared first, so an item that is rejected always ends up hidden,
                ' even if an earlier call marked it shown.
                mvars(i).displayed_on_screen = False

                thevalid = Get_valid_variable(thetype, mvars, i, cyvatra_columns, onlyinclude2a, prior_columns, onlyinclude2c, filter_string,
                                               bQuarterly, no_printout, mvars(i).export_order)

                If thevalid = True Then
                    mvars(i).displayed_on_screen = True

                    theedittype = mvars(i).edittype
                    ' if you change this then you need to change the assess-report code
                    ' in  assessments section B report build data
                    If theedittype = 2 Then
                        ' thetempfieldname and theheader carry across iterations. A header is
                        ' stored only when both the field name and the title differ from the last
                        ' recorded edit type 2 item, so a run of items sharing a title gets it
                        ' once, on the first item.
                        If thetempfieldname <> mvars(i).fieldname And theheader <> mvars(i).title Then
                            thetitleheader = mvars(i).title
                            thetempfieldname = mvars(i).fieldname
                            theheader = thetitleheader
                            mvars(i).report_title_header = thetitleheader
                        End If
                    End If


                    If theedittype = 2 Then

                        ' The two-space indent sets edit type 2 lines under their header.
                        thetitletext = Space(2) & mvars(i).location & "." & mvars(i).form_desc
                        theAns = mvars(i).origval

                        ' Any other value, blank included, prints as an empty answer.
                        If theAns = "1" Then
                            theAns = "Yes"
                        ElseIf theAns = "0" Then
                            theAns = "No"
                        ElseIf theAns = "-" Then
                            theAns = "- UTD"
                        Else
                            theAns = ""
                        End If
                    Else
                        thetitletext = mvars(i).location & "." & mvars(i).form_desc
                        theAns = mvars(i).origval

                        If thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or
                            thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or
                            thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or
                            thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                            ' Blank answers and "@" are left as they are.
                            If theAns & "" = "" Or theAns = "@" Then
                                ' nothing here
                            ElseIf theedittype = 1 Then   ' radio1


                                theAns = Get_Item_Lookup(mvars, i, theAns)

                            ElseIf theedittype = 7 Then   ' number3
                                If theAns = "-" Or theAns = "^" Or theAns = "99" Then


                                    theAns = Get_Item_Lookup(mvars, i, theAns)

                                End If

                            ElseIf theedittype = 10 Then   ' date
                                If theAns = "-" Or theAns = "^" Or theAns = "--------" Then


                                    theAns = Get_Item_Lookup(mvars, i, theAns)

                                Else
                                    ' The length is taken after trimming. Four characters are kept
                                    ' as a year, YYYYMM becomes MM/YYYY, and YYYYMMDD becomes
                                    ' MM/DD/YYYY. Other lengths stay unchanged.
                                    If Len(Trim(theAns)) = 4 Then
                                        ' dont reorganize the year

                                    ElseIf Len(Trim(theAns)) = 6 Then
                                        theAns = Mid(theAns, 5, 2) & "/" & Mid(theAns, 1, 4)

                                    ElseIf Len(Trim(theAns)) = 8 Then
                                        theAns = Mid(theAns, 5, 2) & "/" & Mid(theAns, 7, 2) & "/" & Mid(theAns, 1, 4)

                                    End If
                                End If
                            ElseIf theedittype = 18 Then   ' character
                                If theAns = "-" Or theAns = "^" Or theAns = "+" Then
                                    theAns = Get_Item_Lookup(mvars, i, theAns)

                                End If
                            ElseIf theedittype = 6 Then   ' longnumber 
                                ' A long number is always sent to the lookup, and any caret left
                                ' in the result is then removed.
                                theAns = Get_Item_Lookup(mvars, i, theAns)

                                theAns = Replace(theAns, "^", "")
                            End If

                        Else


                            ' For other report types, only non-blank radio and number answers go
                            ' through the lookup.
                            If Not (theAns & "" = "") And (theedittype = 1 Or theedittype = 7) Then
                                theAns = Get_Item_Lookup(mvars, i, theAns)

                            ElseIf theedittype = 10 Then
                                ' Only 8-character dates are reordered to MM/DD/YYYY. If the
                                ' result fails IsMonthFirstDate, the raw stored value is put back.
                                If Not (theAns & "" = "") And Len(theAns) = 8 Then

                                    theAns = Mid(theAns, 5, 2) & "/" & Mid(theAns, 7, 2) & "/" & Mid(theAns, 1, 4)

                                    'standard format

                                    If Not IsMonthFirstDate(theAns) Then theAns = mvars(i).origval
                                End If
                            End If
                        End If
                    End If

                    ' Only shown items are overwritten, so hidden items keep their raw title and
                    ' answer.
                    mvars(i).title = thetitletext
                    mvars(i).origval = theAns

                End If

            Next i

            ' True is returned only when every item has been processed.
            Load_Report_Assess_Collection = True

        Catch ex As Exception
            ' An exception ends the loop, and items before the failing one stay rewritten. The
            ' message takes its text from Err.Description, which holds the caught exception's
            ' message.
            Load_Report_Assess_Collection = False
            FuMsg("Could not load review list: " & Err.Description)
        End Try

    End Function


End Module
