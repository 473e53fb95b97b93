' Maps fixed-width assessment records and screen names to version labels and allowed screens, runs
' the review dialogs for a single item, and adds elapsed time to a running "hh:mm:ss" total.
' GetAssessmentType checks the record length, then reads a type code at columns 11-13 and builds a
' date from columns 486-493 to pick a dated label; records of any other length are classified by
' their first two characters. ReviewItem takes either an options-then-calculator dialog path or a
' single-item dialog path, and copies its ByRef results back only when the dialog is confirmed.
' valid_screen, valid_screen_swb and the two screen_conversion routines decide which screens apply
' to a record type and translate between base and extended screen names. No module-level state is
' kept.
Partial Module basreview
    ''' <summary>
    ''' Returns a version label, or "" when the type code or the two-character prefix is not
    ''' recognised; a date at or after a cutoff takes the label of the newest cutoff it reaches.
    ''' </summary>
    Function GetAssessmentType(ByVal datastring As String) As String
        Dim assessmenttype As String
        Dim assessmentdateused As String

        Dim myDTFormat As System.Globalization.CultureInfo

        ' ParseExact reads the "/" in the format as the culture's date separator, and en-US uses
        ' "/", so the slashes built into the date string match it.
        myDTFormat = New System.Globalization.CultureInfo("en-us", True)

        ' Records of any other length never reach the positional fields and go to the prefix test
        ' below.
        If Len(datastring & "") = 3690 Or Len(datastring & "") = 3688 Then  'needs to look at the entire record, we will be using other dates here and also asererties that use the assessment date
            ' Trim lets two-letter codes padded with a trailing space compare equal to "NC", "SP"
            ' and so on.
            assessmenttype = Trim(Mid$(datastring & "", 11, 3))
            ' The date is rebuilt as MM/dd/yyyy from year 486-489, month 490-491 and day 492-493;
            ' for example "2019" "11" "05" gives "11/05/2019", which reaches the 10/01/2019 cutoff
            ' and returns CYVATRA30_9.
            If assessmenttype = "NC" Or _
                assessmenttype = "NQ" Or _
                   assessmenttype = "NP" Or _
                   assessmenttype = "NS" Or assessmenttype = "NSD" Or _
                   assessmenttype = "NO" Or assessmenttype = "NOD" Or _
                   assessmenttype = "ND" Or _
                   assessmenttype = "NT" Or assessmenttype = "XX" Or _
                   assessmenttype = "NPE" Or assessmenttype = "OSA" Or assessmenttype = "IPA" Then
                'SEE IF ITS AN CYVATRA 3.0
                assessmentdateused = Mid$(datastring, 490, 2) & "/" & Mid$(datastring, 492, 2) & "/" & Mid$(datastring, 486, 4)
                ' A date that cannot be read as MM/dd/yyyy returns the base version and is never
                ' parsed.
                If Not IsMonthFirstDate(assessmentdateused) Then
                    Return "CYVATRA30"
                End If
                ' The cutoffs are tested newest first because every test is "on or after"; with
                ' the oldest first it would match every later date. For example, 03/15/2013 fails
                ' 10/01/2013, passes 04/01/2012 and returns CYVATRA30_2.
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("10/01/2019", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "CYVATRA30_9"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("10/01/2018", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "CYVATRA30_8"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("10/01/2017", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "CYVATRA30_7"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("10/01/2016", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "CYVATRA30_6"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("10/01/2015", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "CYVATRA30_5"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("10/01/2014", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "CYVATRA30_4"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("10/01/2013", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "CYVATRA30_3"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("04/01/2012", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "CYVATRA30_2"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("10/01/2011", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "CYVATRA30_1"
                End If
                ' Dates earlier than 10/01/2011 fall through every cutoff and get the base label.
                Return "CYVATRA30"
            ElseIf assessmenttype = "SP" Or _
              assessmenttype = "SS" Or assessmenttype = "SSD" Or _
              assessmenttype = "SO" Or assessmenttype = "SOD" Or _
              assessmenttype = "SD" Or assessmenttype = "ST" Or _
             assessmenttype = "SPE" Then
                'SEE IF ITS A SWING BED 3.0
                assessmentdateused = Mid$(datastring, 490, 2) & "/" & Mid$(datastring, 492, 2) & "/" & Mid$(datastring, 486, 4)
                ' Uses the same date field and the same cutoffs as the CYVATRA ladder, so a new
                ' cutoff added to one ladder needs the same change in the other to keep the two
                ' labels in step.
                If Not IsMonthFirstDate(assessmentdateused) Then
                    Return "SWB30"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("10/01/2019", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "SWB30_9"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("10/01/2018", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "SWB30_8"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("10/01/2017", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "SWB30_7"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("10/01/2016", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "SWB30_6"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("10/01/2015", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "SWB30_5"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("10/01/2014", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "SWB30_4"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("10/01/2013", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "SWB30_3"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("04/01/2012", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "SWB30_2"
                End If
                If DateTime.Compare(DateTime.ParseExact(assessmentdateused, "MM/dd/yyyy", myDTFormat), DateTime.ParseExact("10/01/2011", "MM/dd/yyyy", myDTFormat)) >= 0 Then
                    Return "SWB30_1"
                End If
                Return "SWB30"


            Else
                ' A full-length record whose type code is in neither list gets "" whatever its
                ' date.
                Return ""
            End If
        Else
            ' Mid$ on an empty or short string returns what is there, so a Nothing or empty record
            ' reaches Case Else and returns "".
            Select Case Mid$(datastring & "", 1, 2)
                Case "B3", "M3", "X3", "M3", "Z3"
                    Return "SWB"
                Case "B0", "M0", "X0", "M0", "Z0"
                    Return "CYVATRA"
                Case Else
                    Return ""
            End Select
        End If

    End Function

    ''' <summary>
    ''' Returns True only when the user confirms a dialog; on False the ByRef values keep what the
    ''' caller passed, except calculator_option, which is always cleared.
    ''' </summary>
    Function ReviewItem(ByVal thetype As String,
                    ByVal edittype As String,
                    ByVal item_title As String,
                    ByVal original_title As String,
                    ByVal original_value As String,
                    ByRef review_value As String,
                    ByRef reason As String,
                    ByRef notes As String,
                    ByVal do_p1b As Boolean,
                    ByVal item_name As String,
                    ByVal location As String,
                    ByVal length As Integer,
                    ByVal reasons_collection As Microsoft.VisualBasic.Collection,
                    ByVal lookup As Microsoft.VisualBasic.Collection,
                    ByRef p1b_detail_arr(,) As String,
                    ByRef p1b_group_detail_arr(,) As String,
                    ByRef p1b_values() As String,
                    ByVal mvars As Microsoft.VisualBasic.Collection,
                    ByRef calculator_option As String,
                    ByVal number_maximum As String, ByVal number_minimum As String, ByVal number_maximum_text As String, ByVal number_minimum_text As String,
                    ByVal date_partial As Boolean,
                    ByVal itemreadonly As Boolean) As Boolean


        Dim frmitm As frmreviewitem
        Dim frmlocal As frmreviewp1b_options
        Dim frmcalculator As frmreviewp1b_calculator
        Dim option_selected As String

        option_selected = ""
        ' Cleared first so that every path that does not finish the calculator, including the
        ' single-item dialog, leaves the caller with "".
        calculator_option = ""


        If do_p1b = True Then
            frmlocal = New frmreviewp1b_options
            frmlocal.pubtype = thetype
            frmlocal.publocation = location
            frmlocal.ShowDialog()
            ' The option is read before Dispose; "-1" skips the calculator and falls through to
            ' the single-item dialog, while "" ends the review with False.
            option_selected = frmlocal.puboption
            frmlocal.Dispose()
            frmlocal = Nothing
            If option_selected <> "-1" Then
                If option_selected = "" Then
                    Return False
                End If

                frmcalculator = New frmreviewp1b_calculator
                frmcalculator.pubtype = thetype
                frmcalculator.puboption = option_selected
                frmcalculator.publocation = location & ""
                ' The caller's arrays and values are handed to the calculator, and the ByRef
                ' arguments are reassigned from the form only when it is not cancelled.
                frmcalculator.pubp1b_detail_arr = p1b_detail_arr
                frmcalculator.pubp1b_group_detail_arr = p1b_group_detail_arr
                frmcalculator.pubp1b_values = p1b_values
                frmcalculator.pubmvars = mvars
                frmcalculator.ShowDialog()
                If Not frmcalculator.pubcancel Then
                    ' dosingleitem decides whether the caller should apply the calculator result
                    ' to one item ("SINGLE") or to all of them ("ALL").
                    If frmcalculator.dosingleitem Then
                        calculator_option = "SINGLE"
                    Else
                        calculator_option = "ALL"
                    End If
                    p1b_detail_arr = frmcalculator.pubp1b_detail_arr
                    p1b_group_detail_arr = frmcalculator.pubp1b_group_detail_arr
                    p1b_values = frmcalculator.pubp1b_values
                    ReviewItem = True
                Else
                    ReviewItem = False
                End If
                frmcalculator.Dispose()
                frmcalculator = Nothing
                ' Leaves with the value already assigned to ReviewItem, so the single-item dialog
                ' below is never shown after the calculator.
                Exit Function
            End If
        End If


        ' Reached when do_p1b is False or when the options dialog returned "-1".
        frmitm = New frmreviewitem
        frmitm.pubreadonly = itemreadonly
        frmitm.pubedittype = edittype
        frmitm.pubitem_title = item_title
        frmitm.puboriginal_title = original_title
        frmitm.puboriginal_value = original_value
        frmitm.pubnotes = notes
        frmitm.pubreview_value = review_value
        frmitm.pubreason = reason
        frmitm.pubdo_p1b = do_p1b
        frmitm.publocation = location
        frmitm.pubitem_name = item_name
        frmitm.pubtype = thetype
        frmitm.publength = length
        frmitm.pubreasons_collection = reasons_collection
        frmitm.publookup = lookup
        frmitm.pubmvars = mvars
        frmitm.pubnumber_maximum = number_maximum
        frmitm.pubnumber_maximum_text = number_maximum_text
        frmitm.pubnumber_minimum = number_minimum
        frmitm.pubnumber_minimum_text = number_minimum_text
        frmitm.pubdate_partial = date_partial


        frmitm.ShowDialog()
        ' On cancel, reason, notes and review_value stay as the caller passed them.
        If Not frmitm.pubcancel Then
            reason = frmitm.pubreason
            notes = frmitm.pubnotes
            review_value = frmitm.pubreview_value
            ReviewItem = True
        Else
            ReviewItem = False
        End If
        frmitm.Dispose()
        frmitm = Nothing

    End Function

    ''' <summary>
    ''' Returns True when the screen belongs to the record type, or when the type is not D or R and
    ''' the screen is outside the master list of assessment screens; aa8a and aa8b are not read.
    ''' </summary>
    Function valid_screen(ByVal screenname As String, ByVal locrec_type As String, ByVal aa8a As String, ByVal aa8b As String) As Boolean
        Dim thebool As Boolean

        If locrec_type & "" = "A" Or locrec_type & "" = "AM" Or locrec_type = "AO" Then
            ' Wrapping both the list and the name in ";" forces a whole-name match, so "QUARTER"
            ' does not match inside ";QUARTER1;".
            If InStr(";ADMISSIO;", ";" & screenname & ";") > 0 Then
                thebool = True
            End If
        ElseIf locrec_type & "" = "Q" Or locrec_type & "" = "QO" Then
            If InStr(";QUARTER1;QUARTER2;QUARTER3;MPAFB;", ";" & screenname & ";") > 0 Then
                thebool = True
            End If
        ElseIf locrec_type & "" = "QM" Then
            If InStr(";ANNUAL;MPAFB;", ";" & screenname & ";") > 0 Then
                thebool = True
            End If
        ElseIf locrec_type & "" = "D" Then
            If InStr(";DISCHARG;", ";" & screenname & ";") > 0 Then
                thebool = True
            End If
        ElseIf locrec_type & "" = "R" Then
            If InStr(";REENTER;", ";" & screenname & ";") > 0 Then
                thebool = True
            End If
        ElseIf locrec_type & "" = "O" Or locrec_type & "" = "OO" Then
            If InStr(";ANNUAL;", ";" & screenname & ";") > 0 Then
                thebool = True
            End If
        ElseIf locrec_type & "" = "OM" Then
            If InStr(";ANNUAL;MPAFB;", ";" & screenname & ";") > 0 Then
                thebool = True
            End If
        Else
            ' Record types that match no branch above accept only ANNUAL from the assessment
            ' screens.
            If InStr(";ANNUAL;", ";" & screenname & ";") > 0 Then
                thebool = True
            End If
        End If
        ' The empty Then leaves D and R limited to their own single screen, with no fallback for
        ' screens outside the master list.
        If locrec_type & "" = "D" Or locrec_type & "" = "R" Then
        Else
            If Not thebool Then
                ' For example, type "A" with "ANNUAL" fails the ADMISSIO test and is in this list,
                ' so it stays False; a screen name absent from the list becomes True.
                If InStr(";ANNUAL;ANNUALEX;QUART1X;QUART2X;QUART3X;QUARTER1;QUARTER2;QUARTER3;REENTER;ADMISSIO;ADMITEX;DISCH2;DISCHARG;MDSHEAD;MDSSS000;QUART4X;QUARTER4;RAPS;MPAF;MPAFX;MPAFB;MPAFBX;", ";" & screenname & ";") > 0 Then
                    thebool = False
                Else
                    thebool = True
                End If

            End If
        End If
        Return thebool
    End Function

    ''' <summary>
    ''' Only three record type and screen pairs are accepted; any other combination returns False.
    ''' </summary>
    Function valid_screen_swb(ByVal screenname As String, ByVal locrec_type As String, ByVal aa8a As String, ByVal aa8b As String) As Boolean
        valid_screen_swb = False
        If locrec_type = "D" And screenname = "DISCH1" Then
            valid_screen_swb = True
        ElseIf locrec_type = "S" And screenname = "SWBMAIN1" Then
            valid_screen_swb = True
        ElseIf locrec_type = "R" And screenname = "REENTRY1" Then
            valid_screen_swb = True
        End If


    End Function

    ''' <summary>
    ''' Produces the extended screen name and number for a base screen; the discharge test comes
    ''' first, so it applies even when mdstandu is "".
    ''' </summary>
    Sub screen_conversion(ByVal mdstandu As String, ByVal inscreenname As String, ByVal inscreennumber As String, ByRef outscreenname As String, ByRef outscreennumber As String, ByVal discharge_noabac As Boolean)

        If discharge_noabac And inscreenname = "DISCHARG" Then
            outscreenname = "DISCH2"
            ' Str puts a leading space before a non-negative number, so inscreennumber "12"
            ' becomes " 17".
            outscreennumber = Str(Val(inscreennumber) + 5)
            Exit Sub
        End If
        ' In this pass-through the number is returned exactly as given, without the Str
        ' reformatting used on every other path.
        If mdstandu = "" Or inscreenname = "DAVE108" Then
            [outscreenname] = inscreenname
            [outscreennumber] = inscreennumber
            Exit Sub
        End If

        ' For example "QUARTER2" with "12" gives "QUART2X" and " 13"; a "RUGS" name maps straight
        ' to the same extended name as its base form.
        outscreennumber = Str(Val(inscreennumber) + 1)

        Select Case inscreenname
            Case "ADMISSIO", "RUGSADMISSIO"
                outscreenname = "ADMITEX"

            Case "ANNUAL", "RUGSANNUAL"
                outscreenname = "ANNUALEX"
            Case "QUARTER1", "RUGSQUARTER1"
                outscreenname = "QUART1X"
            Case "QUARTER2", "RUGSQUARTER2"
                outscreenname = "QUART2X"
            Case "QUARTER3", "RUGSQUARTER3"
                outscreenname = "QUART3X"
            Case "QUARTER4", "RUGSQUARTER4"
                outscreenname = "QUART4X"
            Case "MPAFB", "RUGSMPAFB"
                outscreenname = "MPAFBX"
            Case "DISCHARG"
                outscreenname = "DISCH2"
            Case Else
                outscreenname = inscreenname
                ' Unknown screens keep their number, but it is still rewritten through Val and
                ' Str, so "12" comes back as " 12" and a non-numeric value as " 0".
                outscreennumber = Str(Val(inscreennumber))
        End Select
        ' Strips a leading "RUGS" only from names that fell through to Case Else, for example
        ' "RUGSXYZ" becomes "XYZ".
        If InStr(outscreenname, "RUGS") = 1 Then
            outscreenname = Mid(outscreenname, 5, 999)
        End If

    End Sub

    ''' <summary>
    ''' Undoes the name mapping of screen_conversion; a "RUGS" prefix removed there is not restored,
    ''' and the screen number is not handled here.
    ''' </summary>
    Sub screen_conversion_reverse(ByVal inscreenname As String, ByRef outscreenname As String)
        Select Case inscreenname
            Case "ADMITEX"
                outscreenname = "ADMISSIO"
            Case "ANNUALEX"
                outscreenname = "ANNUAL"
            Case "QUART1X"
                outscreenname = "QUARTER1"
            Case "QUART2X"
                outscreenname = "QUARTER2"
            Case "QUART3X"
                outscreenname = "QUARTER3"
            Case "QUART4X"
                outscreenname = "QUARTER4"
            Case "MPAFBX"
                outscreenname = "MPAFB"
            Case "DISCH2"
                outscreenname = "DISCHARG"
            Case Else
                outscreenname = inscreenname
        End Select
    End Sub
    ''' <summary>
    ''' Adds the seconds between timestart and timefinish to an "hh:mm:ss" total and returns the new
    ''' total, or returns loctotcumtime unchanged when the interval is not positive, a field is not
    ''' numeric, or an exception is raised.
    ''' </summary>
    Function time_calc(ByVal timestart As Date, ByVal timefinish As Date, ByVal loctotcumtime As String) As String

        Dim temploctotcumtime As String
        Dim loctotsec As Integer
        Dim loctothr As String
        Dim loctotmn As String
        Dim loctotss As String
        Dim workingsec As Integer
        Dim workingmn As Integer
        Dim workinghr As Integer

        ' Set before the Try so that both the Exit Try path and the Catch path return the original
        ' total.
        temploctotcumtime = loctotcumtime
        Try
            ' DateDiff returns a Long; an interval too large for Integer raises an exception,
            ' which the empty Catch absorbs, returning the unchanged total.
            loctotsec = DateDiff("s", timestart, timefinish)
            If loctotsec <= 0 Then
                Return loctotcumtime
            End If
            ' A total that is not eight characters after Trim is ignored, and the interval alone
            ' starts a new count from 00:00:00.
            If Len(Trim(loctotcumtime)) = 8 Then
                loctotss = Mid(loctotcumtime, 7, 2)
                loctotmn = Mid(loctotcumtime, 4, 2)
                loctothr = Mid(loctotcumtime, 1, 2)

                If Not IsNumeric(loctotss) Or Not IsNumeric(loctotmn) Or Not IsNumeric(loctothr) Then
                    Exit Try
                Else
                    workingsec = Val(loctotss) + loctotsec
                    workingmn = Val(loctotmn)
                    workinghr = Val(loctothr)
                End If
            Else
                workingsec = loctotsec
            End If
            ' Carries seconds into minutes and minutes into hours; for example "01:59:30" plus 45
            ' seconds gives 75 seconds, then 60 minutes and 15 seconds, then "02:00:15".
            If workingsec >= 60 Then
                workingmn = workingmn + Int(workingsec / 60)
                workingsec = workingsec Mod 60
            End If
            If workingmn >= 60 Then
                workinghr = workinghr + Int(workingmn / 60)
                workingmn = workingmn Mod 60
            End If
            ' Only the hours are capped, at 99, so the result always fits the two-digit hour
            ' field.
            If workinghr > 99 Then
                workinghr = 99
            End If
            temploctotcumtime = Format$(workinghr, "00") & ":" & Format$(workingmn, "00") & ":" & Format$(workingsec, "00")
        Catch ex As Exception
        End Try
        Return temploctotcumtime
    End Function

End Module
