' Builds the review-export text and runs the insert, update and delete statements for users,
' filters, facilities, residents, stays, assessments and reviews against QCDataConn through
' TransactionExecute. Save_P1B_Calculator_cells copies form text boxes into a 7-by-5 detail array
' and a 7-by-3 group array. Save_Review_P1b_calculator_xml reads arrays of that same shape, and
' Save_Review_XML embeds its output together with one Var block per variable. Each database
' routine builds its own SQL string, runs it once, shows FuMsg on failure and returns False.
' Multi-statement routines run their statements one at a time and stop at the first failure.
Option Strict Off
Option Explicit On
Module bassavedata
    ''' <summary>
    ''' Returns the whole DaveCompareSet block as one string, built tag by tag with tab indentation
    ''' and CRLF line ends. thetype selects both whether item scrubbing runs and how many variables
    ''' are written. The SWB and CYVATRA30 family writes only the variables named by
    ''' mvars_export_collection. Every other type writes every item of mvars1 after blanking
    ''' restricted values.
    ''' </summary>
    Public Function Save_Review_XML(ByVal thetype As String, ByVal headerIDstring As String, ByVal p1b_detail_arr As String(,), ByVal p1b_group_detail_arr As String(,), ByVal adjudstatus As String, ByVal screenset As String, ByVal adjudication_time As String, ByVal last_adjudication_date As String, ByVal filterid As String, ByVal assess_ref_date As String, ByVal mvars1 As Collection, ByVal mvars_export_collection As Collection) As String

        ' Any runtime error, such as a missing collection key or a CBool that cannot convert,
        ' jumps to L0. The function value is never assigned on that path, so the caller gets
        ' Nothing.
        On Error GoTo L0

        Dim theline As String
        Dim x As Integer

        Dim tab1, tab2, tab3 As String
        '** Build variable text
        Dim mvaritmtext(mvars1.Count) As String

        tab1 = vbTab
        tab2 = vbTab & vbTab
        tab3 = vbTab & vbTab & vbTab

        theline = ""
        theline = theline & tab1 & "<DaveCompareSet>" & vbCrLf
        ' headerIDstring is appended exactly as passed, so it must already hold its own tags,
        ' indentation and line ends.
        theline = theline & headerIDstring
        'P1b calculator
        theline = theline & Save_Review_P1b_calculator_xml(p1b_detail_arr, p1b_group_detail_arr)
        ' These header values are fixed in the code and do not depend on any argument.
        theline = theline & tab2 & "<Review_Type>RMRR</Review_Type>" & vbCrLf
        theline = theline & tab2 & "<Preferences_Version>N/A</Preferences_Version>" & vbCrLf
        theline = theline & tab2 & "<Preferences_Version_Baseline>N/A</Preferences_Version_Baseline>" & vbCrLf
        theline = theline & tab2 & "<Dictionarydave_Version>N/A</Dictionarydave_Version>" & vbCrLf
        ' Each argument value is placed between its tags exactly as passed.
        theline = theline & tab2 & "<Adj_Status>" & adjudstatus & "</Adj_Status>" & vbCrLf
        ' The user id comes from the shared pubuserid value, not from an argument. The same value
        ' is written again for Case1_User and Case2_User.
        theline = theline & tab2 & "<LastUserId>" & pubuserid & "</LastUserId>" & vbCrLf
        theline = theline & tab2 & "<Adjud_Screenset>" & screenset & "</Adjud_Screenset>" & vbCrLf
        theline = theline & tab2 & "<Adjud_Time>" & adjudication_time & "</Adjud_Time>" & vbCrLf
        theline = theline & tab2 & "<Adjud_Date>" & last_adjudication_date & "</Adjud_Date>" & vbCrLf

        theline = theline & tab2 & "<Assessment_Reference_Date>" & assess_ref_date & "</Assessment_Reference_Date>" & vbCrLf


        theline = theline & tab2 & "<FilterID>" & filterid & "</FilterID>" & vbCrLf
        ' These four flags are always written as the constants False, False, F and Q, whatever
        ' filterid holds.
        theline = theline & tab2 & "<Complete_On_Filter>" & "False" & "</Complete_On_Filter>" & vbCrLf
        theline = theline & tab2 & "<Filter_All_Variables>" & "False" & "</Filter_All_Variables>" & vbCrLf

        theline = theline & tab2 & "<Tool_Use_Location>" & "F" & "</Tool_Use_Location>" & vbCrLf
        theline = theline & tab2 & "<Tool_Use_Type>" & "Q" & "</Tool_Use_Type>" & vbCrLf

        '** Build variable text
        If thetype = "SWB" Or thetype = "SWB30" Or thetype = "CYVATRA30" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_9" Or thetype = "CYVATRA30_9" Then

        Else
            'Nix I2D's/I2H's
            If mvars1.Item("I2D").ajudval = "1" Then
                ' This step runs only for types outside the SWB/CYVATRA30 list. An ajudval of "1"
                ' is replaced with "0", and any other value is left as it is. The change happens
                ' before the Var blocks are built, so the export carries the replaced value.
                mvars1.Item("I2D").ajudval = "0"
                FuMsg("I2D value cannot be saved by state law, blank value being used.")
            End If
            If mvars1.Item("I2H").ajudval = "1" Then
                mvars1.Item("I2H").ajudval = "0"
                FuMsg("I2H value cannot be saved by state law, blank value being used.")
            End If

            ' Each of I3A to I3E is tested with InvalidICD9 and, if rejected, emptied. The export
            ' loop then writes an empty second field for that item. All five keys must exist in
            ' mvars1, or Item raises and control goes to L0.
            If InvalidICD9(mvars1.Item("I3A").ajudval) Then
                mvars1.Item("I3A").ajudval = vbNullString
                FuMsg("I3A ICD9 value cannot be saved by state law, blank value being used.")
            End If

            If InvalidICD9(mvars1.Item("I3B").ajudval) Then
                mvars1.Item("I3B").ajudval = vbNullString
                FuMsg("I3B ICD9 value cannot be saved by state law, blank value being used.")
            End If
            If InvalidICD9(mvars1.Item("I3C").ajudval) Then
                mvars1.Item("I3C").ajudval = vbNullString
                FuMsg("I3C ICD9 value cannot be saved by state law, blank value being used.")
            End If
            If InvalidICD9(mvars1.Item("I3D").ajudval) Then
                mvars1.Item("I3D").ajudval = vbNullString
                FuMsg("I3D ICD9 value cannot be saved by state law, blank value being used.")
            End If
            If InvalidICD9(mvars1.Item("I3E").ajudval) Then
                mvars1.Item("I3E").ajudval = vbNullString
                FuMsg("I3E ICD9 value cannot be saved by state law, blank value being used.")
            End If

        End If

        ' This type list is the same as the one above, so the two branches always agree: a listed
        ' type skips the scrubbing and exports only the chosen variables.
        If thetype = "SWB" Or thetype = "SWB30" Or thetype = "CYVATRA30" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_9" Or thetype = "CYVATRA30_9" Then
            'CYVATRA 3.0 - export only the variables on the collection
            With mvars_export_collection
                Dim theitemobj As Object
                ' Export order follows mvars_export_collection, not mvars1. Each export item's
                ' location is used as the key into mvars1.
                For x = 1 To .Count
                    mvaritmtext(x) = tab2 & "<Var>" & vbCrLf
                    ' theitemobj is late-bound, which Option Strict Off allows, so every property
                    ' read below is resolved at run time. A missing property raises and goes to
                    ' L0.
                    theitemobj = mvars1.Item(.Item(x).location)
                    ' Every type in the outer list except plain "SWB" is listed here. So "SWB"
                    ' gets caret-separated fields, and types such as "SWB30" or "CYVATRA30_4" get
                    ' tab-separated fields.
                    If thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                        ' The line holds 15 fields in a fixed order. Fields 5, 9 and 12 are always
                        ' empty placeholders, and the last three are T or F from CBool. Example:
                        ' export_order 4, ajudval 1, reason R, origval 0, location A1, counts 2
                        ' and 2, codes 1 and 1, displayed only, gives 4,1,R,0,,A1,2,2,,1,1,,T,F,F
                        ' joined by tabs.
                        mvaritmtext(x) = mvaritmtext(x) & tab3 & "<VarData>" & theitemobj.export_order & Chr(9) & theitemobj.ajudval & Chr(9) & theitemobj.reason & Chr(9) & theitemobj.origval & Chr(9) & "" & Chr(9) & theitemobj.location & Chr(9) & theitemobj.matchcnt & Chr(9) & theitemobj.matchcntadjudorig & Chr(9) & "" & Chr(9) & theitemobj.matchcod & Chr(9) & theitemobj.matchcodadjudorig & Chr(9) & "" & Chr(9) & IIf(CBool(theitemobj.displayed_on_screen), "T", "F") & Chr(9) & IIf(CBool(theitemobj.include_var_base), "T", "F") & Chr(9) & IIf(CBool(theitemobj.include_data_entry_base), "T", "F") & "</VarData>" & vbCrLf

                    Else
                        ' This is the same 15-field layout as the tab form, joined with "^"
                        ' instead. The 4,1,R,0,A1 example becomes 4^1^R^0^^A1^2^2^^1^1^^T^F^F.
                        mvaritmtext(x) = mvaritmtext(x) & tab3 & "<VarData>" & theitemobj.export_order & "^" & theitemobj.ajudval & "^" & theitemobj.reason & "^" & theitemobj.origval & "^" & "" & "^" & theitemobj.location & "^" & theitemobj.matchcnt & "^" & theitemobj.matchcntadjudorig & "^" & "" & "^" & theitemobj.matchcod & "^" & theitemobj.matchcodadjudorig & "^" & "" & "^" & IIf(CBool(theitemobj.displayed_on_screen), "T", "F") & "^" & IIf(CBool(theitemobj.include_var_base), "T", "F") & "^" & IIf(CBool(theitemobj.include_data_entry_base), "T", "F") & "</VarData>" & vbCrLf

                    End If
                    mvaritmtext(x) = mvaritmtext(x) & tab3 & "<Vnote>" & vbCrLf
                    ' Notes go on their own indented line between the Vnote tags, exactly as
                    ' stored, including any line breaks they contain.
                    mvaritmtext(x) = mvaritmtext(x) & tab3 & theitemobj.notes & vbCrLf
                    mvaritmtext(x) = mvaritmtext(x) & tab3 & "</Vnote>" & vbCrLf
                    ' The reference is cleared on each pass, so the next iteration's lookup is the
                    ' only source of the item's values.
                    theitemobj = Nothing
                    mvaritmtext(x) = mvaritmtext(x) & tab2 & "</Var>" & vbCrLf
                Next x
            End With
            'build vars to export
            For x = 1 To mvars_export_collection.Count
                ' A second pass joins the blocks in the order they were built, so the output
                ' follows the export collection's order.
                theline = theline & mvaritmtext(x)
            Next x
        Else
            'CYVATRA 2.1 - export all variables on the collection
            For x = 1 To mvars1.Count
                ' Here every item in mvars1 is written by its 1-based position in the collection.
                ' The separator is always "^", using the same 15-field layout as the export
                ' branch.
                mvaritmtext(x) = tab2 & "<Var>" & vbCrLf
                mvaritmtext(x) = mvaritmtext(x) & tab3 & "<VarData>" & mvars1(x).export_order & "^" & mvars1(x).ajudval & "^" & mvars1(x).reason & "^" & mvars1(x).origval & "^" & "" & "^" & mvars1(x).location & "^" & mvars1(x).matchcnt & "^" & mvars1(x).matchcntadjudorig & "^" & "" & "^" & mvars1(x).matchcod & "^" & mvars1(x).matchcodadjudorig & "^" & "" & "^" & IIf(CBool(mvars1(x).displayed_on_screen), "T", "F") & "^" & IIf(CBool(mvars1(x).include_var_base), "T", "F") & "^" & IIf(CBool(mvars1(x).include_data_entry_base), "T", "F") & "</VarData>" & vbCrLf
                mvaritmtext(x) = mvaritmtext(x) & tab3 & "<Vnote>" & vbCrLf
                mvaritmtext(x) = mvaritmtext(x) & tab3 & mvars1(x).notes & vbCrLf
                mvaritmtext(x) = mvaritmtext(x) & tab3 & "</Vnote>" & vbCrLf
                mvaritmtext(x) = mvaritmtext(x) & tab2 & "</Var>" & vbCrLf
            Next x
            For x = 1 To mvars1.Count
                ' The blocks are joined in collection order, from item 1 to Count.
                theline = theline & mvaritmtext(x)
            Next x
        End If

        ' Both case blocks carry the fixed id "0" and repeat the current user, adjudication time
        ' and adjudication date.
        theline = theline & tab2 & "<Case1_ID>" & Trim("0") & "</Case1_ID>" & vbCrLf
        theline = theline & tab2 & "<Case1_User>" & pubuserid & "</Case1_User>" & vbCrLf
        theline = theline & tab2 & "<Case1_Time>" & adjudication_time & "</Case1_Time>" & vbCrLf
        theline = theline & tab2 & "<Case1_Date>" & last_adjudication_date & "</Case1_Date>" & vbCrLf

        theline = theline & tab2 & "<Case2_ID>" & Trim("0") & "</Case2_ID>" & vbCrLf
        theline = theline & tab2 & "<Case2_User>" & pubuserid & "</Case2_User>" & vbCrLf
        theline = theline & tab2 & "<Case2_Time>" & adjudication_time & "</Case2_Time>" & vbCrLf
        theline = theline & tab2 & "<Case2_Date>" & last_adjudication_date & "</Case2_Date>" & vbCrLf

        theline = theline & tab1 & "</DaveCompareSet>" & vbCrLf

        ' The result is assigned only here, after every section has been appended without error.
        Save_Review_XML = theline

        Exit Function

L0:
        ' The error text from the Err object is shown. The function then exits with its value
        ' unassigned, which is Nothing.
        FuMsg("Could not save review data:" & Err.Description)
        Exit Function

    End Function
    ''' <summary>
    ''' Writes the P1B_CALCULATOR block, with one line per row: five detail rows, P1BA to P1BE, from
    ''' columns 0 to 4 of detail_arr, then three group rows, P1BA_GROUP to P1BC_GROUP, from columns
    ''' 0 to 2 of group_detail_arr. Each line holds the row's seven entries, 0 to 6. The arrays must
    ''' be at least 7 by 5 and 7 by 3, or an index error is raised. This method has no error
    ''' handler, so inside Save_Review_XML that error goes to its L0.
    ''' </summary>
    Function Save_Review_P1b_calculator_xml(ByVal detail_arr As String(,), ByVal group_detail_arr As String(,)) As String
        Dim locstr, group_tag As String

        Dim item_tag As String
        Dim i, j As Integer
        Dim tab As String

        item_tag = ""
        group_tag = ""
        tab = vbTab & vbTab & vbTab
        locstr = vbTab & vbTab & "<P1B_CALCULATOR>" & vbCrLf

        ' The loop index i is the array's second index, and Select maps it to the tag name, so
        ' column 2 becomes P1BC.
        For i = 0 To 4
            Select Case i
                Case 0
                    item_tag = "P1BA"
                Case 1
                    item_tag = "P1BB"
                Case 2
                    item_tag = "P1BC"
                Case 3
                    item_tag = "P1BD"
                Case 4
                    item_tag = "P1BE"
            End Select

            locstr = locstr & tab & "<" & item_tag & ">"

            For j = 0 To 6
                ' Every value is followed by "^", so each line ends with a trailing caret.
                ' Example: values a to g give <P1BA>a^b^c^d^e^f^g^</P1BA>.
                locstr = locstr & detail_arr(j, i) & "^"
            Next j

            locstr = locstr & "</" & item_tag & ">" & vbCrLf
        Next i

        ' Only three group rows exist, matching the three columns that Save_P1B_Calculator_cells
        ' fills in the group array.
        For i = 0 To 2
            Select Case i
                Case 0
                    group_tag = "P1BA_GROUP"
                Case 1
                    group_tag = "P1BB_GROUP"
                Case 2
                    group_tag = "P1BC_GROUP"
            End Select

            locstr = locstr & tab & "<" & group_tag & ">"

            For j = 0 To 6
                locstr = locstr & group_detail_arr(j, i) & "^"
            Next j

            locstr = locstr & "</" & group_tag & ">" & vbCrLf
        Next i

        locstr = locstr & vbTab & vbTab & "</P1B_CALCULATOR>" & vbCrLf

        Save_Review_P1b_calculator_xml = locstr
    End Function
    ''' <summary>
    ''' Copies calculator text boxes into the two arrays, which are passed ByRef and changed in
    ''' place. Column j of each array is one calculator row, and index i is box number i+1. Only
    ''' rows 0 to 2 have group boxes. The arrays must already be sized for these indices, at least 7
    ''' by 5 and 7 by 3.
    ''' </summary>
    Public Sub Save_P1B_Calculator_cells(ByRef theform As Form, ByVal itemnumber As Integer, ByVal dogroup As Boolean, ByRef p1b_detail_arr As String(,), ByRef p1b_group_detail_arr As String(,))
        Dim i, begin_boxes, end_boxes, j As Integer
        Dim txt_base, group_txt_base As String
        Dim txt1 As System.Windows.Forms.TextBox

        txt_base = ""
        group_txt_base = ""

        ' -1 means all five rows, 0 to 4.
        If itemnumber = -1 Then
            begin_boxes = 0
            end_boxes = 4
        Else
            ' Otherwise itemnumber is 1-based and selects a single row. For example, 3 gives j =
            ' 2, which reads txt_ph1 to txt_ph7 and, for the group, txt_gph1 to txt_gph7. Only -1
            ' or 1 to 5 match a prefix below.
            begin_boxes = itemnumber - 1
            end_boxes = itemnumber - 1
        End If

    
        For j = begin_boxes To end_boxes
            Select Case j
                Case 0
                    txt_base = "txt_sp"
                    group_txt_base = "txt_gsp"
                Case 1
                    txt_base = "txt_oc"
                    group_txt_base = "txt_goc"

                Case 2
                    txt_base = "txt_ph"
                    group_txt_base = "txt_gph"

                Case 3
                    ' Rows 3 and 4 set no group prefix. group_txt_base keeps the previous row's
                    ' value, but it is only read when j is below 3.
                    txt_base = "txt_re"

                Case 4
                    txt_base = "txt_psy"

            End Select

            For i = 0 To 6
                ' The box is looked up by name in the form's Controls collection, for example
                ' "txt_oc" & "1" gives txt_oc1. If no control has that name, txt1 is Nothing and
                ' reading Text raises an exception, which this sub does not catch.
                txt1 = theform.Controls(txt_base & CStr(i + 1))
                p1b_detail_arr(i, j) = txt1.Text
                ' With dogroup set, the group boxes for rows 0 to 2 are read. Without it, the same
                ' cells are set to empty strings, so the XML writes empty group fields.
                If dogroup Then
                    If j < 3 Then
                        txt1 = theform.Controls(group_txt_base & CStr(i + 1))
                        p1b_group_detail_arr(i, j) = txt1.Text
                    End If
                Else
                    If j < 3 Then
                        p1b_group_detail_arr(i, j) = ""
                    End If


                End If
            Next i

        Next j


    End Sub
    ''' <summary>
    ''' Removes a resident matched on last name, first name, Medicare number and date of birth. Two
    ''' confirmations come first, and a result of 7 from either one ends the function with False
    ''' before any SQL runs.
    ''' </summary>
    Public Function Delete_Resident(ByVal last_name As String, ByVal first_name As String, ByVal hic As String, ByVal dob As String) As Boolean
        Dim sqlstr As String
        Try
            Delete_Resident = False
            If FuYesNoMsg("Are you sure you want to delete the selected resident?") = 7 Then
                Exit Function
            End If
            If FuYesNoMsg("Note this will delete all data for the resident.  Continue?") = 7 Then
                Exit Function
            End If
            ' STAY rows are removed first because their WHERE clause finds patient ids through a
            ' subquery on PATIENT. Deleting PATIENT first would leave that subquery with no rows,
            ' so the stays would remain.
            sqlstr = "DELETE FROM STAY "
            sqlstr = sqlstr & " WHERE fu_patient_id IN (select fu_patient_id from PATIENT where last_name " & NullSearch(last_name) & " and first_name " & NullSearch(first_name) & " and medicare_num " & NullSearch(hic) & " and dob " & NullSearch(dob) & ") "

            ' Each statement runs on its own. If the PATIENT delete fails, the stays already
            ' deleted stay deleted, and the function returns False.
            If TransactionExecute(QCDataConn, sqlstr) Then
            Else
                FuMsg("Could not delete stay record(s) for selected resident." & pubrecseterror)
                Delete_Resident = False
                Exit Function
            End If
            sqlstr = "DELETE FROM PATIENT "
            sqlstr = sqlstr & " WHERE last_name " & NullSearch(last_name) & " and first_name " & NullSearch(first_name) & " and medicare_num " & NullSearch(hic) & " and dob " & NullSearch(dob) & " "

            If TransactionExecute(QCDataConn, sqlstr) Then
            Else
                FuMsg("Could not delete selected resident." & pubrecseterror)
                Delete_Resident = False
                Exit Function
            End If

            Delete_Resident = True

        Catch objError As Exception
            FuMsg("Could not delete resident." & pubrecseterror)
            Delete_Resident = False
        End Try
    End Function
    ''' <summary>
    ''' Runs only when check_assessment_use returns True. Otherwise it returns False without a
    ''' message. It then asks two confirmations and deletes the assessment row, its EXPORT review
    ''' and its STAY_ASMT_XREF links, in that order, stopping at the first failed statement.
    ''' </summary>
    Public Function Delete_Assessment(ByVal assessid As String) As Boolean
        Dim sqlstr As String
        Try
            Delete_Assessment = False
            If check_assessment_use(assessid) Then
                If FuYesNoMsg("Are you sure you want to delete the selected assessment?") = 7 Then
                    Exit Function
                End If
                If FuYesNoMsg("Note this will delete all data for the assessment including any review data.  Continue?") = 7 Then
                    Exit Function
                End If
                sqlstr = "DELETE FROM ASSESSMENT "
                ' The id is quoted as a string literal with any single quote doubled, so an id
                ' like O'B becomes 'O''B'.
                sqlstr = sqlstr & " WHERE fu_asmt_id='" & Replace(assessid, "'", "''") & "'"

                If TransactionExecute(QCDataConn, sqlstr) Then
                Else
                    FuMsg("Could not delete selected assessment." & pubrecseterror)
                    Delete_Assessment = False
                    Exit Function
                End If


                ' The review row in EXPORT is keyed by the same fu_asmt_id that Add_Update_Review
                ' writes.
                sqlstr = "DELETE FROM EXPORT "
                sqlstr = sqlstr & " WHERE fu_asmt_id='" & Replace(assessid, "'", "''") & "'"

                If TransactionExecute(QCDataConn, sqlstr) Then
                Else
                    FuMsg("Could not delete review for selected assessment." & pubrecseterror)
                    Delete_Assessment = False
                    Exit Function
                End If


                ' These cross references are the rows that Add_Assessment_Xref inserts.
                sqlstr = "DELETE FROM STAY_ASMT_XREF "
                sqlstr = sqlstr & " WHERE fu_asmt_id='" & Replace(assessid, "'", "''") & "'"

                If TransactionExecute(QCDataConn, sqlstr) Then
                Else
                    FuMsg("Could not delete cross reference for selected assessment." & pubrecseterror)
                    Delete_Assessment = False
                    Exit Function
                End If

                Delete_Assessment = True
            End If

        Catch objError As Exception
            FuMsg("Could not delete assessment." & pubrecseterror)
            Delete_Assessment = False
        End Try
    End Function
    ''' <summary>
    ''' Sets the users.isinuse marker for one user. Action "P" writes '@', "F" writes '!', and any
    ''' other value, including an empty one, writes Null.
    ''' </summary>
    Public Function freeze_clear_user(ByVal action As String, ByVal userid As String) As Boolean
        Dim sqlstr As String
        Try
            freeze_clear_user = False
            If action = "P" Then
                sqlstr = "UPDATE users set isinuse='@' where userid " & NullSearch(userid) & " "
            ElseIf action = "F" Then
                sqlstr = "UPDATE users set isinuse='!' where userid " & NullSearch(userid) & ""
            Else
                sqlstr = "UPDATE users set isinuse=Null where userid " & NullSearch(userid) & ""
            End If
            If TransactionExecute(QCDataConn, sqlstr) Then
                freeze_clear_user = True
            Else
                ' The same wording is used whichever action was asked for, including a clear.
                FuMsg("Could not freeze User " & userid & "." & pubrecseterror)
                freeze_clear_user = False
                Exit Function
            End If

        Catch objError As Exception
            FuMsg("Could not freeze User " & userid & "." & pubrecseterror)
            freeze_clear_user = False
        End Try
    End Function
    ''' <summary>
    ''' Action "F" marks the assessment with '!' and also stores the current pubuserid in its userid
    ''' column. Any other action sets isinuse to Null and leaves userid unchanged.
    ''' </summary>
    Public Function freeze_clear_assessment(ByVal action As String, ByVal id As String) As Boolean
        Dim sqlstr As String
        Try
            freeze_clear_assessment = False
            If action = "F" Then
                sqlstr = "UPDATE assessment set userid = " & nullcheck(pubuserid) & ", isinuse='!' where fu_asmt_id='" & Replace(id, "'", "''") & "'"
            Else
                sqlstr = "UPDATE assessment set isinuse=Null where fu_asmt_id='" & Replace(id, "'", "''") & "'"
            End If
            If TransactionExecute(QCDataConn, sqlstr) Then
                freeze_clear_assessment = True
            Else
                FuMsg("Could not freeze Assessment " & id & "." & pubrecseterror)
                freeze_clear_assessment = False
                Exit Function
            End If

        Catch objError As Exception
            FuMsg("Could not freeze Assessment " & id & "." & pubrecseterror)
            freeze_clear_assessment = False
        End Try
    End Function
    ''' <summary>
    ''' Adds or updates a user row. On insert, an existing id found by Get_User_Data refuses the
    ''' add. The returned value is True only after every statement on the chosen path has succeeded.
    ''' </summary>
    Public Function Save_User(ByVal insert As Boolean, ByRef userid As String, ByVal password As String, ByVal lastname As String, ByVal firstname As String, ByVal rights As String) As Boolean
        Dim sqlstr As String
        Try
            Save_User = False
            If insert Then
                If Get_User_Data(userid, "", "", "", "") Then
                    FuMsg("User ID =" & userid & " already exists and cannot be added.")
                    Exit Function
                End If
                ' The insert leaves PASSWORD out, and the next statement sets it.
                sqlstr = "INSERT INTO USERS (USERID, RIGHTS, FIRSTNAME, LASTNAME) "
                sqlstr = sqlstr & " VALUES(" & nullcheck(userid) & "," & nullcheck(rights) & "," & nullcheck(firstname) & "," & nullcheck(lastname) & ")"
                If TransactionExecute(QCDataConn, sqlstr) Then
                    Save_User = True
                Else
                    FuMsg("Could not save User " & userid & "." & pubrecseterror)
                    Save_User = False
                    Exit Function
                End If
                ' The password is set in a second statement. If that statement fails, the user row
                ' already exists without a password, and the function returns False.
                sqlstr = "UPDATE USERS SET users.PASSWORD=" & nullcheck(password) & " "
                sqlstr = sqlstr & " WHERE USERID " & NullSearch(userid) & ""

                If TransactionExecute(QCDataConn, sqlstr) Then
                    Save_User = True
                Else
                    FuMsg("Could not save User " & userid & "." & pubrecseterror)
                    Save_User = False
                    Exit Function
                End If
            Else
                ' An update rewrites rights, both names and the password together. There is no
                ' existence check here, so an unknown id updates no rows.
                sqlstr = "UPDATE USERS SET RIGHTS=" & nullcheck(rights) & ",FIRSTNAME=" & nullcheck(firstname) & ",LASTNAME=" & nullcheck(lastname) & ",users.PASSWORD=" & nullcheck(password) & " "
                sqlstr = sqlstr & " WHERE USERID " & NullSearch(userid) & ""

                If TransactionExecute(QCDataConn, sqlstr) Then
                    Save_User = True
                Else
                    FuMsg("Could not save User " & userid & "." & pubrecseterror)
                    Save_User = False
                    Exit Function
                End If
            End If


        Catch objError As Exception
            FuMsg("Could not save User " & userid & "." & pubrecseterror)
            Save_User = False
        End Try
    End Function

    ''' <summary>
    ''' Deletes a user after three guards and one confirmation. Each guard shows its reason and
    ''' returns False without deleting.
    ''' </summary>
    Public Function Delete_User(ByVal userid As String) As Boolean
        Dim sqlstr As String
        Try
            Delete_User = False
            ' The comparison ignores case and surrounding spaces, so " admin" matches "ADMIN".
            If userid.Trim.ToUpper = pubuserid.Trim.ToUpper Then
                FuMsg("User ID " & userid & " cannot be deleted. You are currently logged on as this user.")
                Exit Function
            End If
            ' A row for this id with isinuse '*' counts as a logged-on user.
            If RecordExists("select * from users where userid " & NullSearch(userid) & " and isinuse='*'") Then
                FuMsg("User ID " & userid & " cannot be deleted.  That user is currently logged on.")
                Exit Function
            End If
            ' Deletion is allowed only if some row matched by NullSearchNot on this id has rights
            ' 'A'. The target's own rights are not consulted.
            If Not RecordExists("select * from users where userid " & NullSearchNot(userid) & " and rights='A'") Then
                FuMsg("User ID " & userid & " cannot be deleted.  This user is the last user with Administration rights and there must always be at least one user with these rights.")
                Exit Function
            End If
            ' The confirmation comes after the guards, so a refused delete is reported without
            ' asking.
            If FuYesNoMsg("Are you sure you want to delete User ID " & userid & "?") = 7 Then
                Exit Function
            End If
            sqlstr = "DELETE FROM USERS "
            sqlstr = sqlstr & " WHERE USERID " & NullSearch(userid) & ""

            If TransactionExecute(QCDataConn, sqlstr) Then
                Delete_User = True
            Else
                FuMsg("Could not delete User " & userid & "." & pubrecseterror)
                Delete_User = False
                Exit Function
            End If

        Catch objError As Exception
            FuMsg("Could not delete User " & userid & "." & pubrecseterror)
            Delete_User = False
        End Try
    End Function

    ''' <summary>
    ''' Deletes one FILTERS row by its numeric newid, after a confirmation that shows the name.
    ''' </summary>
    Public Function Delete_Filter(ByVal name As String, ByVal filterid As String) As Boolean
        Dim sqlstr As String

        Try
            Delete_Filter = False
            If FuYesNoMsg("Are you sure you want to delete filter " & name & "?") = 7 Then
                Exit Function
            End If

            ' filterid goes into the SQL unquoted, so it must pass IsSqlLiteralValue. A value such
            ' as "12" passes, while "12 or 1=1" throws. The Catch then reports the failure and
            ' returns False.
            If Not IsSqlLiteralValue(filterid) Then
                Throw New ArgumentException("Invalid filter id " & filterid & ".")
            End If
            sqlstr = "DELETE FROM FILTERS "
            sqlstr = sqlstr & " WHERE newid = " & filterid & ""

            If TransactionExecute(QCDataConn, sqlstr) Then
                Delete_Filter = True
            Else
                FuMsg("Could not delete filter " & name & "." & pubrecseterror)
                Delete_Filter = False
                Exit Function
            End If


        Catch objError As Exception
            FuMsg("Could not delete filter " & name & "." & pubrecseterror)
            Delete_Filter = False

        End Try
    End Function

    ''' <summary>
    ''' Inserts one facility row. davefac_id is written twice: quoted as given into fu_facility_id,
    ''' and trimmed through nullcheck into facility_id.
    ''' </summary>
    Public Function Add_Facility(ByVal davefac_id As String, ByVal fac_name As String, ByVal state_id As String, ByVal rugtype As String) As Boolean
        Dim sqlstr As String
        Try

            ' state_id is quoted directly, with single quotes doubled. The name and rural_urban
            ' values are trimmed and passed through nullcheck.
            sqlstr = "INSERT INTO FACILITY(fu_facility_id,name,state_id, facility_id, rural_urban) VALUES ('" & Replace(davefac_id, "'", "''") & "'," & nullcheck(Trim(fac_name)) & "," & "'" & Replace(state_id, "'", "''") & "'," & nullcheck(Trim(davefac_id)) & "," & nullcheck(Trim(rugtype)) & ")"


            If TransactionExecute(QCDataConn, sqlstr) Then
                Add_Facility = True
            Else

                FuMsg("Could not insert facility " & davefac_id & "." & pubrecseterror)
                Add_Facility = False

            End If

        Catch objError As Exception
            FuMsg("Could not insert facility " & davefac_id & "." & pubrecseterror)
            Add_Facility = False
        End Try

    End Function
    ''' <summary>
    ''' Inserts a new filter, or updates the row whose name matches. On a successful insert, the new
    ''' id is returned through thefilterid. On an update, or on any failure, thefilterid is left
    ''' unchanged.
    ''' </summary>
    Public Function Add_Update_Filter(ByVal add_record As Boolean, ByVal name As String, ByVal description As String, ByVal filter_forms As String, ByVal filter_fieldnames As String, ByVal thetype As String, ByRef thefilterid As String) As Boolean
        Dim sqlstr As String


        Try
            ' Only "SWB" and "CYVATRA30" are kept as the filter type. Every other value, including
            ' "SWB30" or "CYVATRA30_1", is stored empty.
            If thetype <> "SWB" And thetype <> "CYVATRA30" Then
                thetype = ""
            End If

            If add_record Then
                sqlstr = "INSERT INTO FILTERS (name,description,filter_forms, filter_fieldnames, filter_rule1) VALUES (" & nullcheck(Trim(name)) & "," & nullcheck(Trim(description)) & "," & nullcheck(Trim(filter_forms)) & "," & nullcheck(Trim(filter_fieldnames)) & "," & nullcheck(Trim(thetype)) & ")"

            Else
                ' An update never changes the name, because the name is the row's lookup key.
                sqlstr = "UPDATE FILTERS SET  description=" & nullcheck(Trim(description)) & " ,filter_forms=" & nullcheck(Trim(filter_forms)) & " ,filter_fieldnames=" & nullcheck(Trim(filter_fieldnames)) & " ,filter_rule1=" & nullcheck(Trim(thetype)) & " where name " & NullSearch(name) & ""
            End If

            If TransactionExecute(QCDataConn, sqlstr) Then
                Add_Update_Filter = True
            Else
                If add_record Then

                    FuMsg("Could not insert filter " & name & "." & pubrecseterror)
                Else

                    FuMsg("Could not update filter " & name & "." & pubrecseterror)
                End If
                Add_Update_Filter = False
            End If
            ' Add_Update_Filter is read here as the value assigned just above, so the id lookup
            ' runs only after a successful insert.
            If add_record And Add_Update_Filter Then
                ' After a successful insert, max(newid) is taken as the new filter's id. This holds
                ' only if newid grows with each insert and nothing else inserts in between.
                thefilterid = Get_Single_value("select max(newid) as thevalue from filters ", QCDataConn) & ""
            End If

        Catch objError As Exception
            If add_record Then
                FuMsg("Could not insert filter " & name & "." & pubrecseterror)
            Else

                FuMsg("Could not update filter " & name & "." & pubrecseterror)
            End If
            Add_Update_Filter = False
        End Try
    End Function

    ''' <summary>
    ''' Overwrites the screenset name, screens and the two mds fields for one assessment, matched by
    ''' its quoted id.
    ''' </summary>
    Public Function Update_Assessment(ByVal assessment_id As String, ByVal screenset As String, ByVal screens As String, ByVal mdstandu As String, ByVal mdsfacop As String) As Boolean
        Dim sqlstr As String


        Try
            sqlstr = "UPDATE assessment SET screensetname = " & nullcheck(screenset) & ", screens=" & nullcheck(screens) & ",mdstandu=" & nullcheck(mdstandu) & ",mdsfacop=" & nullcheck(mdsfacop) & " WHERE fu_asmt_id='" & Replace(assessment_id, "'", "''") & "'"

            If TransactionExecute(QCDataConn, sqlstr) Then
                Update_Assessment = True
            Else

                FuMsg("Could not update assessment " & assessment_id & "." & pubrecseterror)
                Update_Assessment = False
            End If

        Catch objError As Exception
            FuMsg("Could not update assessment " & assessment_id & "." & pubrecseterror)
            Update_Assessment = False
        End Try
    End Function
    ''' <summary>
    ''' Inserts or updates the single EXPORT row for an assessment, holding the review XML and its
    ''' adjudication data. The adjudication date is always today's date. The stored time comes from
    ''' time_calc, not from the ADJUDICATION_TIME argument.
    ''' </summary>
    Public Function Add_Update_Review(ByVal add_record As Boolean, ByVal assessment_id As String, ByVal QID As String, ByVal status As String, ByVal xml As String, ByVal ADJUDICATION_TIME As String, ByVal ADJUDICATION_USERID As String, ByVal FILTERID As String, ByVal COMPLETE_ON_FILTER As Boolean, ByVal FILTER_ON_ALL_VARIABLES As Boolean, ByVal clock_start_date As Date, ByVal totcumtime As String) As Boolean
        Dim sqlstr As String
        Dim endadjtime As String = ""
        Try
            ' time_calc receives the clock start, the current time and the cumulative time string.
            ' Its result is stored as adjudication_time.
            endadjtime = time_calc(clock_start_date, Now, totcumtime)
            ' An empty FILTERID is allowed and is written as Null. Any other value goes into the
            ' SQL unquoted, so it must pass IsSqlLiteralValue.
            If FILTERID & "" <> "" AndAlso Not IsSqlLiteralValue(FILTERID) Then
                Throw New ArgumentException("Invalid filter id " & FILTERID & ".")
            End If

            If add_record Then
                sqlstr = "INSERT INTO EXPORT (fu_asmt_id,QID,ORIGREAB,REABREAB,STATUS,XML,ADJUDICATION_DATE,ADJUDICATION_TIME,ADJUDICATION_USERID,FILTERID,COMPLETE_ON_FILTER,FILTER_ON_ALL_VARIABLES) VALUES ("
                sqlstr = sqlstr & "'" & Replace(assessment_id, "'", "''") & "',"
                ' ORIGREAB and REABREAB are always inserted as the constant '0'.
                sqlstr = sqlstr & nullcheck(QID) & ",'0','0',"
                sqlstr = sqlstr & nullcheck(status) & ","
                sqlstr = sqlstr & nullcheck(xml) & ","
                ' The date is today's date in MM/dd/yyyy form, for example 03/07/2024, passed
                ' through nullcheck.
                sqlstr = sqlstr & nullcheck(Format(Now, "MM/dd/yyyy")) & ","
                sqlstr = sqlstr & nullcheck(endadjtime) & ","
                sqlstr = sqlstr & nullcheck(ADJUDICATION_USERID) & ","
                If FILTERID & "" = "" Then
                    sqlstr = sqlstr & "Null" & ","
                Else
                    sqlstr = sqlstr & FILTERID & ","
                End If
                ' Booleans are written as 1 or 0 with no quotes.
                If COMPLETE_ON_FILTER Then
                    sqlstr = sqlstr & "1" & ","
                Else
                    sqlstr = sqlstr & "0" & ","
                End If
                If FILTER_ON_ALL_VARIABLES Then
                    sqlstr = sqlstr & "1" & ")"
                Else
                    sqlstr = sqlstr & "0" & ")"
                End If


            Else
                ' The update is keyed by fu_asmt_id alone and leaves QID, ORIGREAB and REABREAB as
                ' they were.
                sqlstr = "UPDATE export SET STATUS = " & nullcheck(status)
                sqlstr = sqlstr & ",XML = " & nullcheck(xml)
                sqlstr = sqlstr & ", adjudication_date = " & nullcheck(Format(Now, "MM/dd/yyyy"))
                sqlstr = sqlstr & ", adjudication_time = " & nullcheck(endadjtime)
                sqlstr = sqlstr & ", adjudication_userid = " & nullcheck(ADJUDICATION_USERID)
                If FILTERID & "" = "" Then
                    sqlstr = sqlstr & ", filterid=" & "Null"
                Else
                    sqlstr = sqlstr & ", filterid=" & FILTERID
                End If
                If COMPLETE_ON_FILTER Then
                    sqlstr = sqlstr & ", complete_on_filter=" & "1"
                Else
                    sqlstr = sqlstr & ", complete_on_filter=" & "0"
                End If
                If FILTER_ON_ALL_VARIABLES Then
                    sqlstr = sqlstr & ", filter_on_all_variables=" & "1"
                Else
                    sqlstr = sqlstr & ", filter_on_all_variables=" & "0"
                End If
                sqlstr = sqlstr & " WHERE fu_asmt_id = '" & Replace(assessment_id, "'", "''") & "' "
            End If
            If TransactionExecute(QCDataConn, sqlstr) Then
                Add_Update_Review = True
            Else
                ' When the recorded error text contains "complex", the user is told to shorten the
                ' notes. Notes are the free text placed inside each Vnote block of the XML.
                If InStr(pubrecseterror, "complex") > 0 Then
                    If add_record Then
                        FuMsg("Could not insert review for assessment " & assessment_id & ". You have added too much data to the notes for all of the items. You must reduce the amount of data saved in the notes to save the data.")
                    Else

                        FuMsg("Could not update review for assessment " & assessment_id & ". You have added too much data to the notes for all of the items. You must reduce the amount of data saved in the notes to save the data.")
                    End If
                Else
                    If add_record Then
                        FuMsg("Could not insert review for assessment " & assessment_id & "." & pubrecseterror)
                    Else

                        FuMsg("Could not update review for assessment " & assessment_id & "." & pubrecseterror)
                    End If
                End If
                Add_Update_Review = False
            End If

        Catch objError As Exception
            If add_record Then
                FuMsg("Could not insert review for assessment " & assessment_id & "." & pubrecseterror)
            Else

                FuMsg("Could not update review for assessment " & assessment_id & "." & pubrecseterror)
            End If
            Add_Update_Review = False
        End Try
    End Function
    ''' <summary>
    ''' Inserts a PATIENT row. res_id fills both fu_patient_id and resident_id. Last name, date of
    ''' birth, gender and race come from the loc_aa arguments. First name, SSN, Medicare and
    ''' Medicaid numbers are cut from locdatastring at fixed 1-based positions that depend on
    ''' isversion30.
    ''' </summary>
    Public Function Add_Patient(ByVal res_id As String, ByVal loc_aa1c As String, ByVal loc_aa2 As String, ByVal loc_aa3 As String, ByVal loc_aa4 As String, ByVal state_id As String, ByVal locdatastring As String, ByVal isversion30 As Boolean) As Boolean
        Dim sqlstr As String
        Try
            If isversion30 Then
                ' For the version-3 layout: first name is 12 characters from position 280, SSN is
                ' 9 from 314, Medicare is 12 from 323 and Medicaid is 14 from 335. If the string
                ' is shorter than a start position, Mid returns an empty string.
                sqlstr = "INSERT INTO PATIENT(fu_patient_id,state_id,resident_id,last_name,first_name,dob,gender,race,ssn,medicare_num,medicaid_num) VALUES ('" & Replace(res_id, "'", "''") & "','" & Replace(state_id, "'", "''") & "','" & Replace(res_id, "'", "''") & "'," & nullcheck(Trim(loc_aa1c)) & "," & nullcheck(Trim(Mid(locdatastring, 280, 12))) & "," & nullcheck(Trim(loc_aa3)) & "," & nullcheck(Trim(loc_aa2)) & "," & nullcheck(Trim(loc_aa4)) & "," & nullcheck(Trim(Mid(locdatastring, 314, 9))) & "," & nullcheck(Trim(Mid(locdatastring, 323, 12))) & "," & nullcheck(Trim(Mid(locdatastring, 335, 14))) & ")"
            Else
                ' For the other layout: first name is 12 characters from position 154, SSN is 9
                ' from 198, Medicare is 12 from 207 and Medicaid is 14 from 246.
                sqlstr = "INSERT INTO PATIENT(fu_patient_id,state_id,resident_id,last_name,first_name,dob,gender,race,ssn,medicare_num,medicaid_num) VALUES ('" & Replace(res_id, "'", "''") & "','" & Replace(state_id, "'", "''") & "','" & Replace(res_id, "'", "''") & "'," & nullcheck(Trim(loc_aa1c)) & "," & nullcheck(Trim(Mid(locdatastring, 154, 12))) & "," & nullcheck(Trim(loc_aa3)) & "," & nullcheck(Trim(loc_aa2)) & "," & nullcheck(Trim(loc_aa4)) & "," & nullcheck(Trim(Mid(locdatastring, 198, 9))) & "," & nullcheck(Trim(Mid(locdatastring, 207, 12))) & "," & nullcheck(Trim(Mid(locdatastring, 246, 14))) & ")"
            End If

            If TransactionExecute(QCDataConn, sqlstr) Then
                Add_Patient = True
            Else

                FuMsg("Could not insert resident " & res_id & "." & pubrecseterror)
                Add_Patient = False
            End If

        Catch objError As Exception
            FuMsg("Could not insert resident " & res_id & "." & pubrecseterror)
            Add_Patient = False
        End Try

    End Function

    ''' <summary>
    ''' Inserts a STAY row. stay_id fills both fu_mr_id and mr_id, and the row points to the
    ''' facility and the patient by their ids.
    ''' </summary>
    Public Function Add_Stay(ByVal stay_id As String, ByVal davefac_id As String, ByVal res_id As String) As Boolean
        Dim sqlstr As String
        Try
            sqlstr = "INSERT INTO STAY(fu_mr_id,mr_id, fu_facility_id, fu_patient_id) VALUES('" & Replace(stay_id, "'", "''") & "','" & Replace(stay_id, "'", "''") & "','" & Replace(davefac_id, "'", "''") & "','" & Replace(res_id, "'", "''") & "')"
            If TransactionExecute(QCDataConn, sqlstr) Then
                Add_Stay = True
            Else

                FuMsg("Could not insert Stay " & stay_id & "." & pubrecseterror)
                Add_Stay = False
            End If
        Catch objError As Exception
            FuMsg("Could not insert Stay " & stay_id & "." & pubrecseterror)

            Add_Stay = False

        End Try

    End Function

    ''' <summary>
    ''' Inserts an ASSESSMENT row. asmt_id fills both fu_asmt_id and asmt_id, and workloadid is
    ''' always "0". The reason codes and the stored asmt_string are cut from locdatastring at
    ''' positions that depend on isversion30.
    ''' </summary>
    Public Function Add_Assessment(ByVal asmt_id As String, ByVal davefac_id As String, ByVal res_id As String, ByVal state_id As String, ByVal locdatastring As String, ByVal refdate As String, ByVal rugtype As String, ByVal isversion30 As Boolean) As Boolean
        Dim sqlstr As String
        Try
            If isversion30 Then
                ' For the version-3 layout: the primary reason is 2 characters from position 270,
                ' the secondary reason is 2 from 272, and asmt_string keeps the first 3688
                ' characters, trimmed.
                sqlstr = "INSERT INTO ASSESSMENT(fu_asmt_id,state_id, asmt_id,fu_facility_id,fu_patient_id,asmt_primary_reason,asmt_secondary_reason, asmt_reference_date,asmt_string, medicare_set_code, workloadid) VALUES ('" & Replace(asmt_id, "'", "''") & "'," & nullcheck(state_id) & ",'" & Replace(asmt_id, "'", "''") & "','" & Replace(davefac_id, "'", "''") & "','" & Replace(res_id, "'", "''") & "'," & nullcheck(Trim(Mid(locdatastring, 270, 2))) & "," & nullcheck(Trim(Mid(locdatastring, 272, 2))) & "," & nullcheck(Trim(refdate)) & "," & nullcheck(Trim(Mid(locdatastring, 1, 3688))) & "," & nullcheck(Trim(rugtype)) & "," & nullcheck(Trim("0")) & ")"
            Else
                ' For the other layout: the primary reason is 2 characters from position 260, the
                ' secondary reason is 1 character from 262, and asmt_string keeps the first 1812
                ' characters.
                sqlstr = "INSERT INTO ASSESSMENT(fu_asmt_id,state_id, asmt_id,fu_facility_id,fu_patient_id,asmt_primary_reason,asmt_secondary_reason, asmt_reference_date,asmt_string, medicare_set_code, workloadid) VALUES ('" & Replace(asmt_id, "'", "''") & "'," & nullcheck(state_id) & ",'" & Replace(asmt_id, "'", "''") & "','" & Replace(davefac_id, "'", "''") & "','" & Replace(res_id, "'", "''") & "'," & nullcheck(Trim(Mid(locdatastring, 260, 2))) & "," & nullcheck(Trim(Mid(locdatastring, 262, 1))) & "," & nullcheck(Trim(refdate)) & "," & nullcheck(Trim(Mid(locdatastring, 1, 1812))) & "," & nullcheck(Trim(rugtype)) & "," & nullcheck(Trim("0")) & ")"

            End If

            If TransactionExecute(QCDataConn, sqlstr) Then
                Add_Assessment = True
            Else

                FuMsg("Could not insert Assessment " & asmt_id & "." & pubrecseterror)
                Add_Assessment = False
            End If
        Catch objError As Exception
            FuMsg("Could not insert Assessment " & asmt_id & "." & pubrecseterror)
            Add_Assessment = False
        End Try
    End Function


    ''' <summary>
    ''' Links an assessment to a stay. Delete_Assessment removes these rows by fu_asmt_id.
    ''' </summary>
    Public Function Add_Assessment_Xref(ByVal asmt_id As String, ByVal stay_id As String) As Boolean
        Dim sqlstr As String
        Try
            sqlstr = "INSERT INTO STAY_ASMT_XREF(fu_asmt_id,fu_mr_id) VALUES('" & Replace(asmt_id, "'", "''") & "','" & Replace(stay_id, "'", "''") & "')"
            If TransactionExecute(QCDataConn, sqlstr) Then
                Add_Assessment_Xref = True
            Else

                FuMsg("Could not insert Assessment Xref " & asmt_id & "." & pubrecseterror)
                Add_Assessment_Xref = False
            End If
        Catch objError As Exception
            FuMsg("Could not insert Assessment Xref " & asmt_id & "." & pubrecseterror)
            Add_Assessment_Xref = False
        End Try

    End Function

    ''' <summary>
    ''' Turns a flat run of &lt;name&gt;value&lt;/name&gt; elements into one INSERT or UPDATE on
    ''' tablename. A tag of the same name in overwrite replaces the value from xml. On update,
    ''' locwhere is appended after WHERE as given and must be a complete condition.
    ''' </summary>
    Public Function update_insert_table_from_xml(ByVal tablename As String, ByVal xml As String, ByVal overwrite As String, ByVal insert As Boolean, ByVal locwhere As String) As Boolean
        Dim i As Long
        Dim y As Long
        Dim k As Long
        Dim x As String
        Dim locelmName() As String
        Dim locstrx As String
        Dim locelmvalue() As String
        Dim overwritevalue As String
        Dim cntr As Integer
        Dim cntr2 As Integer
        Dim theitem As String
        Dim thevalue As String
        Dim sqlstr As String
        Dim sqlstr1 As String
        Dim sqlstr2 As String
        Try

            sqlstr = ""
            sqlstr1 = ""
            sqlstr2 = ""
            Do
                ' Positions returned by FindString are used with Mid and tested against 0 for "not
                ' found", so each search starts one past the previous closing tag's position.
                i = FindString(y + 1, xml, "<")
                If i = 0 Then
                    Exit Do
                End If
                k = FindString(i, xml, ">")
                ' The whole text between < and > becomes the column name, so tags must have no
                ' attributes. Example: in <A>1</A><B>2</B>, i = 1 and k = 3 give x = "A". The
                ' closing tag is then found at 5, and the value is Mid(xml, 4, 1) = "1".
                x = Mid(xml, i + 1, k - i - 1)
                ' A TABLE tag ends the scan, so elements after it are ignored.
                If x = "TABLE" Then
                    Exit Do
                End If
                y = FindString(k, xml, "</" & x & ">")

                ' A non-empty overwrite value for the same tag wins. An empty one keeps the xml
                ' value.
                overwritevalue = GetXMLString(overwrite, x)

                If overwritevalue <> vbNullString Then
                    locstrx = overwritevalue
                Else
                    locstrx = Mid(xml, k + 1, y - k - 1)
                End If

                ' The two arrays grow together, so each name stays at the same index as its value.
                ReDim Preserve locelmName(cntr)
                ReDim Preserve locelmvalue(cntr)
                locelmName(cntr) = x
                locelmvalue(cntr) = locstrx
                cntr = cntr + 1
            Loop

            If insert Then
                sqlstr = "INSERT INTO " & tablename & " "
            Else
                sqlstr = "UPDATE " & tablename & " "
            End If

            ' At least one element is needed. With none, the arrays were never allocated, UBound
            ' raises, and the Catch reports failure.
            For cntr2 = 0 To UBound(locelmName)
                theitem = locelmName(cntr2)
                thevalue = locelmvalue(cntr2)
                ' Each tag name goes into the SQL as a column name, so it must pass IsColumnName.
                ' If it fails, the exception makes the Catch report failure, and no statement
                ' runs.
                If Not IsColumnName(theitem) Then
                    Throw New ArgumentException("Invalid column name " & theitem & ".")
                End If
                ' InStr compares case-sensitively here, so only these exact spellings skip
                ' quoting. A lower-case "filterid" would go through nullcheck and be stored as
                ' quoted text. Values for the listed columns go in unquoted, so they must pass
                ' IsSqlLiteralValue; an empty one, as export writes a Null, goes in as Null.
                If InStr(";workloadid;concurrent_assessment;FILTERID;COMPLETE_ON_FILTER;FILTER_ON_ALL_VARIABLES;", ";" & theitem & ";") = 0 Then
                    thevalue = nullcheck(thevalue)
                ElseIf Trim(thevalue) = "" Then
                    thevalue = "Null"
                ElseIf Not IsSqlLiteralValue(thevalue) Then
                    Throw New ArgumentException("Invalid value for column " & theitem & ".")
                End If
                ' Insert collects names and values as two parallel lists. Update collects
                ' name=value pairs.
                If insert Then
                    sqlstr1 = sqlstr1 & theitem & ","
                    sqlstr2 = sqlstr2 & thevalue & ","
                Else
                    sqlstr1 = sqlstr1 & theitem & "=" & thevalue & ","
                End If
            Next

            ' The trailing comma left by the loop is removed. For example, "a,b," becomes "a,b".
            sqlstr1 = Mid(sqlstr1, 1, Len(sqlstr1) - 1)
            If insert Then
                sqlstr2 = Mid(sqlstr2, 1, Len(sqlstr2) - 1)

                sqlstr = sqlstr & "(" & sqlstr1 & ")" & " VALUES(" & sqlstr2 & ") "
            Else
                sqlstr = sqlstr & " SET " & sqlstr1 & " WHERE " & locwhere
            End If

            If TransactionExecute(QCDataConn, sqlstr) Then

                update_insert_table_from_xml = True
            Else
                If insert Then
                    FuMsg("Could not insert record into table " & tablename & "." & pubrecseterror)
                Else
                    FuMsg("Could not update record into table " & tablename & "." & pubrecseterror)
                End If
                update_insert_table_from_xml = False
            End If


        Catch objError As Exception
            FuMsg(Err.Description)
            If insert Then
                FuMsg("Could not insert record into table " & tablename & "." & pubrecseterror)
            Else
                FuMsg("Could not update record into table " & tablename & "." & pubrecseterror)
            End If
            update_insert_table_from_xml = False
        End Try

    End Function

    ''' <summary>
    ''' Accepts only ASCII letters, digits and underscores, with a non-digit first character.
    ''' Example: "Case1_ID" passes, while "1abc", "a-b" and "" fail.
    ''' </summary>
    Private Function IsColumnName(ByVal theitem As String) As Boolean
        If theitem Is Nothing OrElse theitem = "" Then Return False
        For Each c As Char In theitem
            If Not ((c >= "A"c And c <= "Z"c) Or (c >= "a"c And c <= "z"c) Or (c >= "0"c And c <= "9"c) Or c = "_"c) Then Return False
        Next
        ' The character loop has already rejected everything else, so this only refuses a leading
        ' digit.
        Return Not (theitem(0) >= "0"c And theitem(0) <= "9"c)
    End Function

    ''' <summary>
    ''' Accepts a plain decimal number, or TRUE, FALSE or NULL in any letter case. A Nothing or
    ''' empty value fails.
    ''' </summary>
    Private Function IsSqlLiteralValue(ByVal thevalue As String) As Boolean
        Dim d As Decimal
        If thevalue Is Nothing Then Return False
        ' The styles allow only a leading sign and a decimal point, read in the invariant culture.
        ' So "-3.25" passes, while "1,5", "1e3" and " 5" with a leading space fail.
        If Decimal.TryParse(thevalue, Globalization.NumberStyles.AllowLeadingSign Or Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.InvariantCulture, d) Then Return True
        ' UCase makes the keyword test ignore case, so "null" and "True" are accepted.
        Select Case UCase(thevalue)
            Case "TRUE", "FALSE", "NULL"
                Return True
        End Select
        Return False
    End Function


End Module
