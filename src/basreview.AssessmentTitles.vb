' Works out which review screens and screen set an assessment uses, and builds the readable titles
' and review-status text shown for it. Get_Assessment_default_items either loads the assessment's
' fields through Get_Assessment_Data or, in review mode, takes the caller's values as they stand.
' It gets the record type from Get_rectype, then sets fixed screens for some assessment and record
' types or shows the frmreviewoptions dialog and copies the user's choices back through its ByRef
' parameters. Get_assessment_type_title picks one of three title builders by assessment type, and
' each builder turns a record-type code plus the aa8a/aa8b codes into a label. The CYVATRA30/SWB30
' variant list is repeated in three functions, so a new variant has to be added to each of them.
Partial Module basreview

    Function Get_Assessment_default_items(ByVal thetype As String, ByVal assessment_id As String, ByRef screens As String, ByRef screenset As String, ByRef aa8a As String, ByRef aa8b As String, ByRef rectype As String, ByRef mdstandu As String, ByRef mdsfacop As String, ByRef assessment_string As String, ByRef rural_urban_flag As String, ByRef rugsfilter As Boolean, ByRef qid As String, ByRef add_record As Boolean, ByVal in_review As Boolean, ByVal in_report As Boolean) As Boolean

        Try

            ' The result starts as True. Each failure path sets False just before Exit Function,
            ' and the early exits that only set default screens leave it True.
            Get_Assessment_default_items = True

            ' Outside review, every ByRef field is overwritten from the stored assessment. In
            ' review, the caller's screens, screenset, rectype and the other values are used
            ' unchanged.
            If in_review = False Then

                If Get_Assessment_Data(assessment_id, screens, screenset, aa8a, aa8b, mdstandu, mdsfacop, assessment_string, rural_urban_flag, qid) = False Then
                    Get_Assessment_default_items = False
                    Exit Function
                Else

                    ' The record type comes from fixed character positions in the fetched
                    ' assessment string, and those positions depend on thetype.
                    rectype = Get_rectype(assessment_string, thetype)

                    ' An SPE record is rejected here, before any defaults are set or any dialog is
                    ' shown.
                    If rectype = "SPE" Then
                        Get_Assessment_default_items = False
                        Exit Function
                    End If

                End If

            End If

            ' Defaults are chosen only when the assessment has no stored screens, or when in
            ' review. Outside review, an assessment that already has screens returns True with its
            ' loaded values unchanged.
            If screens = "" Or in_review = True Then

                If in_review = False Then
                    ' add_record is set only when defaults are being chosen for a freshly loaded
                    ' assessment. It is never reset to False here, so the caller owns its starting
                    ' value.
                    add_record = True
                End If

                ' Only the exact type "SWB" takes this branch. Discharge and reentry get fixed
                ' screens without a dialog. Any other SWB rectype, such as "S", goes on to the
                ' options dialog.
                If thetype = "SWB" Then
                    If rectype = "D" Then
                        screenset = "DISCH1"
                        screens = "3"
                        If in_review = True Then
                            ' In review, the screens have already been replaced with the fixed
                            ' defaults before this message is shown.
                            FuMsg("No default options to set.")
                        End If
                        Exit Function
                    ElseIf rectype = "R" Then
                        screenset = "REENTRY1"
                        screens = "5"
                        If in_review = True Then
                            FuMsg("No default options to set.")
                        End If
                        Exit Function
                    End If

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
                    ' CYVATRA 3.0 types default to NONE/999. In review mode, and for discharge or
                    ' tracking rectypes, the function stops here. Any other rectype goes on to the
                    ' dialog, which can overwrite these values.
                    screenset = "NONE"
                    ' Outside review, add_record is already True at this point, so even the early
                    ' exits below leave the record flagged for adding.
                    screens = "999"

                    If in_review = True Then
                        FuMsg("No default options to set.")
                        Exit Function
                    Else
                        If (rectype = "SPE") Or (rectype = "ND") Or (rectype = "NT") Or (rectype = "SD") Or (rectype = "ST") Then
                            Exit Function
                        End If
                    End If


                Else

                    ' Any type that is neither SWB nor a CYVATRA30/SWB30 variant lands here.
                    ' Discharge and reentry get their own fixed screen sets, and other rectypes
                    ' fall through to the dialog.
                    If rectype = "D" Then
                        screenset = "DISCH2"
                        screens = "12"
                        If in_review = True Then
                            FuMsg("No default options to set.")
                        End If
                        Exit Function
                    ElseIf rectype = "R" Then
                        screenset = "REENTER"
                        screens = "13"
                        If in_review = True Then
                            FuMsg("No default options to set.")
                        End If
                        Exit Function
                    End If

                End If

                ' The dialog is reached only for rectypes that none of the branches above handled.
                ' It gets the type, rectype, aa8a/aa8b and the report flag, so it can tailor the
                ' options it offers.
                Dim frmreviewoptionsobj As New frmreviewoptions
                With frmreviewoptionsobj
                    .pubtype = thetype
                    .pubrectype = rectype
                    .pubaa8a = aa8a
                    .pubaa8b = aa8b
                    .pubreport = in_report
                    ' Only in review mode are the current screen and MDS choices handed to the
                    ' dialog as a starting point. Outside review, these dialog properties are not
                    ' set here.
                    If in_review = True Then
                        .pubscreens = screens
                        .pubscreenset = screenset
                        .pubmdstandu = mdstandu
                        .pubmdsfacop = mdsfacop

                    End If
                    ' ShowDialog blocks until the form closes, so the pub* properties read below
                    ' hold the user's final choices.
                    .ShowDialog()
                    ' An empty puboption means the dialog gave no choice, and the function returns
                    ' False. Outside review mode, screens and screenset may already hold NONE/999
                    ' from the CYVATRA 3.0 branch, and they stay that way.
                    If .puboption = "" Then
                        .Dispose()
                        frmreviewoptionsobj = Nothing
                        Get_Assessment_default_items = False
                        Exit Function
                    Else
                        ' Appending "" turns a Nothing property into an empty string, so the ByRef
                        ' string outputs are never Nothing after a choice is made.
                        screens = .pubscreens & ""
                        screenset = .pubscreenset & ""
                        mdsfacop = .pubmdsfacop & ""
                        mdstandu = .pubmdstandu & ""
                        ' rugsfilter is written only on this path. Every other exit leaves the
                        ' caller's value untouched.
                        rugsfilter = .pubrugsfilter
                    End If
                    ' The form is disposed on both the cancel and the accept paths, and only after
                    ' all of its properties have been read.
                    .Dispose()
                End With

                frmreviewoptionsobj = Nothing

            End If

        Catch ex As System.Exception

            ' Inside a VB Catch block, Err.Description holds the message of the caught exception,
            ' so the user sees why the lookup failed.
            FuMsg("Could not get default items: " & Err.Description)

        End Try

    End Function

    ''' <summary>
    ''' Reads the record-type code from fixed positions in the raw assessment string. The positions
    ''' depend on the assessment type, so the same string gives different codes for different types.
    ''' </summary>
    Function Get_rectype(ByVal assessment_string As String, ByVal assessment_type As String) As String

        If assessment_type = "CYVATRA30" Or assessment_type = "SWB30" Or _
             assessment_type = "CYVATRA30_1" Or assessment_type = "SWB30_1" Or _
             assessment_type = "CYVATRA30_2" Or assessment_type = "SWB30_2" Or _
             assessment_type = "CYVATRA30_3" Or assessment_type = "SWB30_3" Or _
             assessment_type = "CYVATRA30_4" Or assessment_type = "SWB30_4" Or _
             assessment_type = "CYVATRA30_5" Or assessment_type = "SWB30_5" Or _
             assessment_type = "CYVATRA30_6" Or assessment_type = "SWB30_6" Or _
             assessment_type = "CYVATRA30_7" Or assessment_type = "SWB30_7" Or _
             assessment_type = "CYVATRA30_8" Or assessment_type = "SWB30_8" Or _
             assessment_type = "CYVATRA30_9" Or assessment_type = "SWB30_9" Then
            ' CYVATRA 3.0 variants keep the record type in characters 11 to 13, trimmed, so two-letter
            ' codes like "NP" and three-letter codes like "NSD" both fit. Mid is 1-based and gives
            ' a shorter or empty result when the string is short.
            Get_rectype = Trim(Mid(assessment_string, 11, 3))
        ElseIf assessment_type = "SWB" Then
            ' Plain SWB uses one character at position 3. For example, "xxD..." gives "D", which
            ' Get_Assessment_default_items maps to DISCH1.
            Get_rectype = Mid(assessment_string, 3, 1)
        Else
            ' All other types take positions 3 and 4, trimmed. For example, "xxAM..." gives "AM"
            ' and "xxD ..." gives "D". A string shorter than 3 characters gives "".
            Get_rectype = Mid(assessment_string, 3, 2).Trim()
        End If

    End Function

    ''' <summary>
    ''' Turns the stored review status into display text. An empty status means not reviewed, and
    ''' only an upper-case "I" counts as in use. Any other non-empty value, for example "C" or "i",
    ''' is reported as complete with the user and date.
    ''' </summary>
    Function Get_Review_Status(ByVal userid As String, ByVal userdate As String, ByVal status As String) As String

        If status = "" Then
            Get_Review_Status = "Not Reviewed"
        ElseIf status = "I" Then
            Get_Review_Status = "Review In Use (User=" & userid & ", " & userdate & ")"
        Else
            Get_Review_Status = "Review Complete (User=" & userid & ", " & userdate & ")"
        End If


    End Function
    ''' <summary>
    ''' All CYVATRA30 and SWB30 variants share one title builder. SWB has its own, and any other type
    ''' uses the older CYVATRA layout.
    ''' </summary>
    Function Get_assessment_type_title(ByVal assessment_type As String, ByVal rectype As String, ByVal aa8a As String, ByVal aa8b As String) As String

        If assessment_type = "CYVATRA30" Or assessment_type = "SWB30" Then
            Get_assessment_type_title = Get_assessment_title_cyvatra30(rectype, aa8a, aa8b)
        ElseIf assessment_type = "CYVATRA30_1" Or assessment_type = "SWB30_1" Then
            Get_assessment_type_title = Get_assessment_title_cyvatra30(rectype, aa8a, aa8b)
        ElseIf assessment_type = "CYVATRA30_2" Or assessment_type = "SWB30_2" Then
            Get_assessment_type_title = Get_assessment_title_cyvatra30(rectype, aa8a, aa8b)
        ElseIf assessment_type = "CYVATRA30_3" Or assessment_type = "SWB30_3" Then
            Get_assessment_type_title = Get_assessment_title_cyvatra30(rectype, aa8a, aa8b)
        ElseIf assessment_type = "CYVATRA30_4" Or assessment_type = "SWB30_4" Then
            Get_assessment_type_title = Get_assessment_title_cyvatra30(rectype, aa8a, aa8b)
        ElseIf assessment_type = "CYVATRA30_5" Or assessment_type = "SWB30_5" Then
            Get_assessment_type_title = Get_assessment_title_cyvatra30(rectype, aa8a, aa8b)
        ElseIf assessment_type = "CYVATRA30_6" Or assessment_type = "SWB30_6" Then
            Get_assessment_type_title = Get_assessment_title_cyvatra30(rectype, aa8a, aa8b)
        ElseIf assessment_type = "CYVATRA30_7" Or assessment_type = "SWB30_7" Then
            Get_assessment_type_title = Get_assessment_title_cyvatra30(rectype, aa8a, aa8b)
        ElseIf assessment_type = "CYVATRA30_8" Or assessment_type = "SWB30_8" Then
            Get_assessment_type_title = Get_assessment_title_cyvatra30(rectype, aa8a, aa8b)
        ElseIf assessment_type = "CYVATRA30_9" Or assessment_type = "SWB30_9" Then
            Get_assessment_type_title = Get_assessment_title_cyvatra30(rectype, aa8a, aa8b)
        ElseIf assessment_type = "SWB" Then
            Get_assessment_type_title = Get_assessment_title_swb(rectype, aa8a, aa8b)
        Else
            Get_assessment_type_title = Get_assessment_title_cyvatra(rectype, aa8a, aa8b)
        End If

    End Function


    ''' <summary>
    ''' Builds "&lt;base&gt; (&lt;reason&gt;, &lt;period&gt;)" from the record type and the
    ''' aa8a/aa8b codes. Each code appends a fragment that ends in a comma, and the trailing comma
    ''' is swapped for ")" at the end.
    ''' </summary>
    Function Get_assessment_title_cyvatra(ByVal locrec_type As String, ByVal aa8a As String, ByVal aa8b As String) As String

        Dim temp_assessment_type As String = ""
        Dim pc_assessment_type As String = ""

        ' Record types not matched below, including M0 and X0, get the "Full (" base.
        If locrec_type & "" = "A" Or locrec_type & "" = "AM" Or locrec_type = "AO" Then
            temp_assessment_type = "Admission ("
        ElseIf locrec_type & "" = "Q" Or locrec_type & "" = "QO" Then
            If pc_assessment_type = "21" Or pc_assessment_type = "22" Then
                temp_assessment_type = "Quarterly (Partial, MPAF)("
            ElseIf pc_assessment_type = "4" Or pc_assessment_type = "5" Then
                temp_assessment_type = "Quarterly (Partial, Full)("
            ElseIf pc_assessment_type = "6" Or pc_assessment_type = "7" Then
                temp_assessment_type = "Quarterly (Partial, RUG 97)("
            ElseIf pc_assessment_type = "10" Or pc_assessment_type = "11" Then
                temp_assessment_type = "Quarterly (Partial, RUG 95)("
            ElseIf pc_assessment_type = "8" Or pc_assessment_type = "9" Then
                temp_assessment_type = "Quarterly (Partial, CMS)("
            Else
                temp_assessment_type = "Quarterly (Partial, Type Unknown)("
            End If

        ElseIf locrec_type & "" = "QM" Then
            If pc_assessment_type = "21" Or pc_assessment_type = "22" Then
                temp_assessment_type = "Quarterly (MPAF)("
            ElseIf pc_assessment_type = "4" Or pc_assessment_type = "5" Then
                temp_assessment_type = "Quarterly (Full)("
            Else
                temp_assessment_type = "Quarterly (Full or MPAF or MPAF+State)("
            End If
        ElseIf locrec_type & "" = "D" Then
            temp_assessment_type = "Discharge Tracking("
        ElseIf locrec_type & "" = "R" Then
            temp_assessment_type = "Reentry Tracking("
        ElseIf locrec_type & "" = "O" Or locrec_type & "" = "OO" Then
            temp_assessment_type = "Other Assessment("
        ElseIf locrec_type & "" = "OM" Then
            If pc_assessment_type = "21" Or pc_assessment_type = "22" Then
                temp_assessment_type = "Other (MPAF)("
            ElseIf pc_assessment_type = "4" Or pc_assessment_type = "5" Then
                temp_assessment_type = "Other (Full)("
            Else
                temp_assessment_type = "Other (Full or MPAF or MPAF+State)("
            End If

        Else
            temp_assessment_type = "Full ("
        End If


        ' Both "10" and "04" give the same "Sig. correct." text. An aa8a code not listed here adds
        ' nothing.
        If aa8a & "" = "10" Then
            temp_assessment_type = temp_assessment_type & "Sig. correct., "
        ElseIf aa8a & "" = "02" Then
            temp_assessment_type = temp_assessment_type & "Annual, "
        ElseIf aa8a & "" = "03" Then
            temp_assessment_type = temp_assessment_type & "Sig. change, "
        ElseIf aa8a & "" = "04" Then
            temp_assessment_type = temp_assessment_type & "Sig. correct., "
        ElseIf aa8a & "" = "06" Then
            temp_assessment_type = temp_assessment_type & "Rtn not anticip.,"
        ElseIf aa8a & "" = "07" Then
            temp_assessment_type = temp_assessment_type & "Rtn anticipated,"
        ElseIf aa8a & "" = "08" Then
            temp_assessment_type = temp_assessment_type & "Prior to init. assess.,"
        End If

        ' An aa8b code not listed here, such as "9", adds nothing. The title then closes straight
        ' after the aa8a text or the base.
        If aa8b & "" = "1" Then
            temp_assessment_type = temp_assessment_type & "5 day, "
        ElseIf aa8b & "" = "2" Then
            temp_assessment_type = temp_assessment_type & "30 day, "
        ElseIf aa8b & "" = "3" Then
            temp_assessment_type = temp_assessment_type & "60 day, "
        ElseIf aa8b & "" = "4" Then
            temp_assessment_type = temp_assessment_type & "90 day, "
        ElseIf aa8b & "" = "5" Then
            temp_assessment_type = temp_assessment_type & "Readmission, "
        ElseIf aa8b & "" = "6" Then
            temp_assessment_type = temp_assessment_type & "Other state, "
        ElseIf aa8b & "" = "7" Then
            temp_assessment_type = temp_assessment_type & "14 day, "
        ElseIf aa8b & "" = "8" Then
            temp_assessment_type = temp_assessment_type & "Other Medcr, "
        End If

        ' Trim removes the space after the last comma, and the comma is then replaced. For
        ' example, "Admission (" + "Annual, " + "5 day, " becomes "Admission (Annual, 5 day)".
        ' With no codes matched, "Admission (" simply becomes "Admission ()".
        If Mid(Trim(temp_assessment_type), Len(Trim(temp_assessment_type)), 1) = "," Then
            temp_assessment_type = Mid(Trim(temp_assessment_type), 1, Len(Trim(temp_assessment_type)) - 1) & ")"
        Else
            temp_assessment_type = temp_assessment_type & ")"
        End If


        ' The modification and inactivation markers wrap the finished title. For example, M0 with
        ' aa8a "02" gives "(Modification) Full (Annual)".
        If locrec_type = "M0" Then
            Return "(Modification) " & temp_assessment_type
        ElseIf locrec_type = "X0" Then
            Return "(Inactivation) " & temp_assessment_type
        Else
            Return temp_assessment_type
        End If

    End Function
    ''' <summary>
    ''' Looks up a fixed title for each CYVATRA 3.0 record code, and the title depends only on
    ''' locrec_type. N-prefixed and S-prefixed codes share titles, so "NP" and "SP" both give "PPS".
    ''' </summary>
    Function Get_assessment_title_cyvatra30(ByVal locrec_type As String, ByVal aa8a As String, ByVal aa8b As String) As String

        Dim temp_assessment_type As String = ""
        Dim pc_assessment_type As String = ""

        If locrec_type = "NC" Then
            temp_assessment_type = "Comprehensive"
        ElseIf locrec_type = "NQ" Then
            temp_assessment_type = "Quarterly"
        ElseIf locrec_type = "NP" Then
            temp_assessment_type = "PPS"
        ElseIf locrec_type = "NS" Then
            temp_assessment_type = "OMRA Tx Start"
        ElseIf locrec_type = "NSD" Then
            temp_assessment_type = "OMRA Tx Start/Disch."
        ElseIf locrec_type = "NO" Then
            temp_assessment_type = "OMRA Other"
        ElseIf locrec_type = "NOD" Then
            temp_assessment_type = "OMRA Other/Disch."
        ElseIf locrec_type = "ND" Then
            temp_assessment_type = "Discharge"
        ElseIf locrec_type = "NT" Then
            temp_assessment_type = "Tracking (Entry/Death)"
        ElseIf locrec_type = "SP" Then
            temp_assessment_type = "PPS"
        ElseIf locrec_type = "SS" Then
            temp_assessment_type = "OMRA Tx Start"
        ElseIf locrec_type = "SSD" Then
            temp_assessment_type = "OMRA Tx Start/Disch."
        ElseIf locrec_type = "SO" Then
            temp_assessment_type = "OMRA Other"
        ElseIf locrec_type = "SOD" Then
            temp_assessment_type = "OMRA Other/Disch."
        ElseIf locrec_type = "SD" Then
            temp_assessment_type = "Discharge"
        ElseIf locrec_type = "ST" Then
            temp_assessment_type = "Tracking (Entry/Death)"
        ElseIf locrec_type = "NPE" Then
            temp_assessment_type = "Nursing Home PPS Part A Discharge (End of Stay)"
        ElseIf locrec_type = "SPE" Then
            temp_assessment_type = "Swing Bed PPS Part A Discharge (End of Stay)"
        ElseIf locrec_type = "OSA" Then
            temp_assessment_type = "Optional State Assessment"
        ElseIf locrec_type = "IPA" Then
            temp_assessment_type = "Interim Payment Assessment"

        End If

        ' A code not listed above returns "", so callers get an empty title rather than an error.
        Return temp_assessment_type

    End Function


    ''' <summary>
    ''' Builds the SWB title "&lt;base&gt; (&lt;reason&gt;&lt;period&gt;)". Only the S base varies
    ''' with aa8a: "00" gives the PPS wording, and any other value gives Non-PPS.
    ''' </summary>
    Function Get_assessment_title_swb(ByVal locrec_type As String, ByVal aa8a As String, ByVal aa8b As String) As String

        Dim temp_assessment_type As String = ""

        If locrec_type & "" = "S" Then
            If aa8a = "00" Then
                temp_assessment_type = temp_assessment_type & "PPS Assessment ("
            Else
                temp_assessment_type = temp_assessment_type & "Non-PPS Assessment ("
            End If
        ElseIf locrec_type & "" = "D" Then
            temp_assessment_type = temp_assessment_type & "Discharge ("
        ElseIf locrec_type & "" = "R" Then
            ' Reentry opens no parenthesis, which is why the closing ")" below is skipped for R.
            temp_assessment_type = temp_assessment_type & "Reentry"
        Else
            temp_assessment_type = temp_assessment_type & "Unknown ("
        End If


        ' Only the return codes "06" and "07" add text here, and they add it with no trailing
        ' comma.
        If aa8a & "" = "06" Then
            temp_assessment_type = temp_assessment_type & "Rtn not anticip."
        ElseIf aa8a & "" = "07" Then
            temp_assessment_type = temp_assessment_type & "Rtn anticipated"
        End If

        If aa8b & "" = "1" Then
            temp_assessment_type = temp_assessment_type & "5 day, "
        ElseIf aa8b & "" = "2" Then
            temp_assessment_type = temp_assessment_type & "30 day, "
        ElseIf aa8b & "" = "3" Then
            temp_assessment_type = temp_assessment_type & "60 day, "
        ElseIf aa8b & "" = "4" Then
            temp_assessment_type = temp_assessment_type & "90 day, "
        ElseIf aa8b & "" = "5" Then
            temp_assessment_type = temp_assessment_type & "Readmission, "
        ElseIf aa8b & "" = "7" Then
            temp_assessment_type = temp_assessment_type & "14 day, "
        ElseIf aa8b & "" = "9" Then
            temp_assessment_type = temp_assessment_type & "Other, "
        End If

        ' Fragments end in ", ", so the comma is the second-to-last character. For example, "PPS
        ' Assessment (5 day, " loses two characters and then gains ")", giving "PPS Assessment (5
        ' day)". Every base is at least 7 characters long, so the Mid start position is always
        ' valid.
        If Mid(temp_assessment_type, Len(temp_assessment_type) - 1, 1) = "," Then
            temp_assessment_type = Mid(temp_assessment_type, 1, Len(temp_assessment_type) - 2)
        End If

        ' Every base except Reentry ends with an open "(" that is closed here.
        If locrec_type & "" <> "R" Then
            temp_assessment_type = temp_assessment_type & ")"
        End If

        ' M3 and X3 match none of the base codes above, so they wrap the "Unknown (" title. For
        ' example, the result is "(Modification) Unknown (...)".
        If locrec_type = "M3" Then
            Return "(Modification) " & temp_assessment_type
        ElseIf locrec_type = "X3" Then
            Return "(Inactivation) " & temp_assessment_type
        Else
            Return temp_assessment_type
        End If

    End Function

End Module
