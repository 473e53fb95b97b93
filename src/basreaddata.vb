''' <summary>
''' Reads records from the application's databases through OpenRecordset and hands their values back
''' as return values, ByRef outputs or text fragments. The functions build SQL strings, quoting text
''' values either by doubling single quotes or through NullSearch, nullcheck or FilterIdLiteral,
''' then read the rows of the returned DataSet's "BASE" table and dispose it. A Nothing DataSet
''' counts as a failed read and is mostly reported through FuMsg with pubrecseterror. Many string
''' lookups then answer "ERROR", while "" means the query ran but matched nothing. The shared state
''' is module-level globals: the connections QCDataConn, ICD9Conn and ICD10Conn, pubuserid read by
''' Get_Review_Data, and pubrights written by Check_User_Password. Write_Exchange_Tables is the one
''' multi-level routine, walking facility, patient, stay, assessment, link and export rows into one
''' nested text block.
''' </summary>
Module basreaddata

    ''' <summary>
    ''' Builds the review header fragment for one assessment from a single query that joins
    ''' assessment, patient and facility on their ids. The result is only assigned inside the
    ''' success branch, so a failed read or an id with no matching row returns "".
    ''' </summary>
    Function Get_Review_Header_xml(ByVal fu_asmt_id As String) As String
        Dim theresults As String = ""
        Dim xdatadb As DataSet = Nothing
        Dim mysql As String = Nothing
        Get_Review_Header_xml = ""
        ' Every element line starts with these two tabs and ends with CR LF. For example, a
        ' state_id of "XX" becomes two tabs, then "<State_Id>XX</State_Id>", then CR LF.
        Dim tab2 As String = Chr(9) + Chr(9)

        'GET ASSESSMENT DATA TO START REVIEW XML
        mysql = "select fu_asmt_id,A.asmt_primary_reason, A.userid, A.fu_facility_id, A.fu_patient_id, workloadid, P.last_name, F.name, F.state_id,asmt_reference_date, a.hqpr, resident_id,resident_instance,facility_id,facility_instance,asmt_id,asmt_instance,medicare_set_code From assessment A, patient P, facility F where A.fu_patient_id=P.fu_patient_id and A.fu_facility_id=F.fu_facility_id AND fu_asmt_id='" & Replace(fu_asmt_id, "'", "''") & "' ORDER BY A.userid, f.state_id, F.name, P.last_name, asmt_reference_date "
        ' The id is embedded with its single quotes doubled, so an id such as A'B is sent as
        ' 'A''B' and stays one literal.
        xdatadb = OpenRecordset(mysql, QCDataConn)
        If xdatadb Is Nothing Then
            FuMsg("Cannot read review header data:" & pubrecseterror)
        Else
            With xdatadb
                ' Only row 0 is read. The ORDER BY only decides which row that is if the
                ' fu_asmt_id filter matches more than one joined row.
                If .Tables("BASE").Rows.Count > 0 Then
                    With .Tables("BASE")

                        ' Column values are appended exactly as the row holds them, and a NULL
                        ' column becomes an empty element because VB's & treats DBNull as an empty
                        ' string.
                        theresults = theresults & tab2 & "<State_Id>" & .Rows(0)("state_id") & "</State_Id>" & vbCrLf

                        theresults = theresults & tab2 & "<Asmt_Id>" & .Rows(0)("asmt_id") & "</Asmt_Id>" & vbCrLf

                        theresults = theresults & tab2 & "<Asmt_Instance>" & .Rows(0)("asmt_instance") & "</Asmt_Instance>" & vbCrLf


                        theresults = theresults & tab2 & "<Facility_Id>" & .Rows(0)("facility_id") & "</Facility_Id>" & vbCrLf

                        theresults = theresults & tab2 & "<Facility_Instance>" & .Rows(0)("Facility_Instance") & "</Facility_Instance>" & vbCrLf

                        theresults = theresults & tab2 & "<Resident_Id>" & .Rows(0)("resident_id") & "</Resident_Id>" & vbCrLf
                        theresults = theresults & tab2 & "<Resident_Instance>" & .Rows(0)("Resident_Instance") & "</Resident_Instance>" & vbCrLf


                        theresults = theresults & tab2 & "<Medicare_Set_Code>" & .Rows(0)("medicare_set_code") & "</Medicare_Set_Code>" & vbCrLf

                        theresults = theresults & tab2 & "<Workload_User_Id>" & .Rows(0)("userid") & "</Workload_User_Id>" & vbCrLf

                        ' The three Focus elements are always written empty, so a found assessment
                        ' always yields the same twelve elements in this order.
                        theresults = theresults & tab2 & "<Focus_Set>" & "</Focus_Set>" + vbCrLf
                        theresults = theresults & tab2 & "<Focus_Review_Set_Name>" & "</Focus_Review_Set_Name>" & vbCrLf
                        theresults = theresults & tab2 & "<Focus_Review_Set_Version>" & "</Focus_Review_Set_Version>" & vbCrLf

                    End With
                End If


            End With
            ' The DataSet is disposed only in the success branch, because the failure branch has
            ' nothing to dispose.
            xdatadb.Dispose()
            Get_Review_Header_xml = theresults
        End If
    End Function

    ''' <summary>
    ''' Returns True only when ICD9DIAG holds at least one row matching the code. A failed read and
    ''' a missing code both return False, and only the failed read shows a message.
    ''' </summary>
    Function Get_Valid_ICD9_Code(ByVal icd9code As String) As Boolean
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Get_Valid_ICD9_Code = False
        ' Dots are stripped before the lookup, so "250.00" is searched as "25000". Trim then
        ' removes outer spaces before NullSearch builds the comparison.
        icd9code = Replace(icd9code, ".", "")

        'stored icd9codes are only UPPER case.
        mysql = "SELECT * FROM ICD9DIAG where code " & NullSearch(Trim(icd9code)) & ""

        ' ICD9Conn is used here rather than QCDataConn, so the diagnosis table lives behind its
        ' own connection.
        xdata = OpenRecordset(mysql, ICD9Conn)
        If xdata Is Nothing Then
            FuMsg("Cannot read icd9 data:" & pubrecseterror)
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then
                    Get_Valid_ICD9_Code = True
                End If
            End With
            xdata.Dispose()
        End If

    End Function
    ''' <summary>
    ''' Same check as Get_Valid_ICD9_Code, but it runs against ICD10DIAG over ICD10Conn. Dots are
    ''' again removed and outer spaces trimmed, so "E11.9" is searched as "E119".
    ''' </summary>
    Function Get_Valid_ICD10_Code(ByVal icd10code As String) As Boolean
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Get_Valid_ICD10_Code = False
        icd10code = Replace(icd10code, ".", "")

        'stored icd10 codes are only UPPER case.
        mysql = "SELECT * FROM ICD10DIAG where code " & NullSearch(Trim(icd10code)) & ""

        xdata = OpenRecordset(mysql, ICD10Conn)
        If xdata Is Nothing Then
            FuMsg("Cannot read icd10 data:" & pubrecseterror)
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then
                    Get_Valid_ICD10_Code = True
                End If
            End With
            xdata.Dispose()
        End If

    End Function

    ''' <summary>
    ''' Gives one of four kinds of result: "ERROR" when the read fails, "" when no row matches, "OK"
    ''' when help and field_title were filled, or the HTMLHelpID value itself when gethelpid is True
    ''' on a non-3.0 type. The ByRef outputs are written only when a row is found.
    ''' </summary>
    Function Get_Help_Data(ByVal thetype As String, ByVal gethelpid As Boolean, ByVal dicttable As String, ByVal dictconn As String, ByVal itemname As String, ByRef help As String, ByRef field_title As String) As String
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Get_Help_Data = "ERROR"

        ' These twenty type codes are CYVATRA30 and SWB30, each bare and with the suffixes _1 to
        ' _9. Get_Screenset_Logic tests the same set. For them gethelpid is ignored and only the
        ' item's existence in dicttable is checked.
        If thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
            ' dicttable is spliced into the statement unquoted, so it must already be a valid
            ' table name for dictconn.
            mysql = "SELECT * FROM " & dicttable & " WHERE itm_id='" & Replace(itemname, "'", "''") & "' "
            xdata = OpenRecordset(mysql, dictconn)
            If xdata Is Nothing Then
                FuMsg("Cannot read help data:" & pubrecseterror)
            Else
                With xdata
                    If .Tables("BASE").Rows.Count > 0 Then

                        ' For the 3.0 types the help text is this fixed sentence rather than any
                        ' column, so only the title comes from the dictionary.
                        help = "See CMS for CYVATRA30 specifications to get detail help on individual items."

                        ' Appending "" turns a DBNull column into an empty string. The same idiom
                        ' is used throughout this module to read nullable columns.
                        field_title = .Tables("BASE").Rows(0)("itm_shrt_label") & ""

                        Get_Help_Data = "OK"
                    Else
                        Get_Help_Data = ""
                    End If
                End With
                xdata.Dispose()
            End If
        Else
            ' When gethelpid is set, the lookup goes to HTMLHELP by fieldname and ignores
            ' dicttable. Otherwise dicttable is joined to MASTER on FIELDNAME.
            If gethelpid = True Then
                'Dynamically handle CYVATRA 1.03 and CYVATRA 2.0 dictionaries.
                mysql = "SELECT * from HTMLHELP WHERE HTMLHELP.fieldname = '" & Replace(itemname, "'", "''") & "'"
            Else

                ' The join can return several rows, and ORDER BY export_order decides that the
                ' lowest export_order row supplies help and fieldtitle.
                mysql = "SELECT * FROM " & dicttable & " INNER JOIN MASTER ON " & dicttable & ".FIELDNAME = MASTER.FIELDNAME WHERE master.fieldname='" & Replace(itemname, "'", "''") & "' ORDER BY export_order;"
            End If
            xdata = OpenRecordset(mysql, dictconn)
            If xdata Is Nothing Then
                FuMsg("Cannot read help data:" & pubrecseterror)
            Else
                With xdata
                    If gethelpid = True Then
                        If .Tables("BASE").Rows.Count > 0 Then

                            ' In this branch the function's result is the HTMLHelpID value itself,
                            ' so a caller cannot tell an empty HTMLHelpID from a missing field:
                            ' both give "".
                            Get_Help_Data = xdata.Tables("BASE").Rows(0).Item("HTMLHelpID") & ""

                        Else
                            Get_Help_Data = ""
                        End If
                    Else
                        If .Tables("BASE").Rows.Count > 0 Then

                            help = .Tables("BASE").Rows(0)("help") & ""

                            field_title = .Tables("BASE").Rows(0)("fieldtitle") & ""

                            Get_Help_Data = "OK"
                        Else
                            Get_Help_Data = ""
                        End If
                    End If
                End With
                xdata.Dispose()
            End If
        End If
    End Function


    ''' <summary>
    ''' Loads one CMI set row into acmi and returns True if the setcode exists. The caller must pass
    ''' an array with an upper bound of at least 58. A failed read returns False without a message,
    ''' while an unknown setcode shows a message and returns False.
    ''' </summary>
    Function Get_CMI_Data(ByVal locMedicareCMISet As String, ByVal dictconn As String, ByRef acmi() As Double, ByRef sCMISetCode As String, ByRef sCMISetName As String) As Boolean
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mylocCMISet As String = ""
        Dim mylocCMISetName As String = ""
        Get_CMI_Data = False
        'SC070205-Allow user to choose any CMI and that CMI will be used in the XML rule.

        mysql = "select * from CMI WHERE setcode = '" & Replace(locMedicareCMISet, "'", "''") & "'"
        xdata = OpenRecordset(mysql, dictconn)
        If xdata Is Nothing Then
            Get_CMI_Data = False
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then
                    With .Tables("BASE")

                        'zero based array for use in XML rules.
                        acmi(0) = 0

                        Dim mycnt As Integer = 1
                        Do While mycnt <= 58
                            ' Column ordinals are zero-based, so slot mycnt takes column mycnt+3.
                            ' Slot 1 reads ordinal 4 (the fifth column) and slot 58 reads ordinal
                            ' 61, which means the first four columns of CMI are never copied. A
                            ' NULL in that range makes the implicit Double conversion throw, and
                            ' nothing in this function catches it.
                            acmi(mycnt) = .Rows(0)(mycnt + 3)
                            mycnt += 1
                        Loop
                        ' The set code and name come from the same row, so they always describe
                        ' the values just copied into acmi.
                        sCMISetCode = .Rows(0)("setcode") & ""
                        sCMISetName = .Rows(0)("setname") & ""

                    End With
                Else
                    ' Exit Function here leaves the function before the True assignment below, so
                    ' an unknown set always yields False.
                    FuMsg("Invalid Medicare CMI Set specified")
                    Get_CMI_Data = False
                    Exit Function
                End If

                Get_CMI_Data = True
            End With
            xdata.Dispose()
        End If

    End Function
    ''' <summary>
    ''' Same loader as Get_CMI_Data but for the CMI30 table, with 72 slots instead of 58. acmi
    ''' therefore needs an upper bound of at least 72.
    ''' </summary>
    Function Get_CMI_Data30(ByVal locMedicareCMISet As String, ByVal dictconn As String, ByRef acmi() As Double, ByRef sCMISetCode As String, ByRef sCMISetName As String) As Boolean
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mylocCMISet As String = ""
        Dim mylocCMISetName As String = ""
        Get_CMI_Data30 = False
        'SC070205-Allow user to choose any CMI and that CMI will be used in the XML rule.

        mysql = "select * from CMI30 WHERE setcode = '" & Replace(locMedicareCMISet, "'", "''") & "'"
        xdata = OpenRecordset(mysql, dictconn)
        If xdata Is Nothing Then
            Get_CMI_Data30 = False
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then
                    With .Tables("BASE")

                        'zero based array for use in XML rules.
                        acmi(0) = 0

                        Dim mycnt As Integer = 1
                        ' Slot 1 reads column ordinal 4 and slot 72 reads ordinal 75, so the row
                        ' must have at least 76 columns or the index throws.
                        Do While mycnt <= 72
                            acmi(mycnt) = .Rows(0)(mycnt + 3)
                            mycnt += 1
                        Loop
                        sCMISetCode = .Rows(0)("setcode") & ""
                        sCMISetName = .Rows(0)("setname") & ""

                    End With
                Else
                    FuMsg("Invalid Medicare CMI Set specified")
                    Get_CMI_Data30 = False
                    Exit Function
                End If

                Get_CMI_Data30 = True
            End With
            xdata.Dispose()
        End If

    End Function


    ''' <summary>
    ''' Chooses one screenset name from thetype, reads the matching rows from screensets over
    ''' locconn and returns their rule_logic through screenset_logic. The function returns False
    ''' only when the read fails.
    ''' </summary>
    Function Get_Screenset_Logic(ByVal locconn As String, ByVal dictionary_name As String, ByRef screenset_logic As String, ByVal thetype As String) As Boolean
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mycnt As Integer
        Dim mysssql As String = ""
        Dim rule_logic As String = ""
        Get_Screenset_Logic = False

        ' The _9 types are tested first and load screenset 'CYVATRA30_00'. The other 3.0 types load
        ' 'CYVATRA300', and every other type loads 'MDSSS000'.
        If thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
            mysql = "select * from screensets where screensetname='CYVATRA30_00'"
        Else
            If thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Then
                mysql = "select * from screensets where screensetname='CYVATRA300'"
            Else
                mysql = "select * from screensets where screensetname='MDSSS000'"
            End If
        End If

        xdata = OpenRecordset(mysql, locconn)
        If xdata Is Nothing Then
            ' A failed read returns False without any message, unlike most lookups here.
            Get_Screenset_Logic = False
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then
                    ' Each row overwrites rule_logic, so only the last row's rule_logic survives.
                    For mycnt = 0 To .Tables("BASE").Rows.Count - 1
                        With xdata.Tables("BASE")
                            rule_logic = .Rows(mycnt)("rule_logic") & ""
                        End With
                    Next mycnt
                    ' The loop above keeps only the value from the last row it visits, so with
                    ' duplicate screensetname rows the result depends on the order the database
                    ' returns them.
                    screenset_logic = rule_logic

                    Get_Screenset_Logic = True
                Else
                    ' No matching screenset still counts as success, and screenset_logic is left
                    ' exactly as the caller passed it.
                    Get_Screenset_Logic = True
                End If

            End With
            xdata.Dispose()
        End If

    End Function


    ''' <summary>
    ''' Returns the length of the longest listing line "n location form_desc " over the selected
    ''' dictionary items, where n is the 1-based row number. It returns 0 when the read fails or
    ''' selects nothing. thetype decides which column names and sort key are used.
    ''' </summary>
    Function Get_Item_Lengths(ByVal thetype As String, ByVal filter_fieldnames As String, ByVal locconn As String, ByVal dictionary_name As String, ByVal theopt As String) As Integer
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mycnt As Integer
        Dim myline As String = ""
        Get_Item_Lengths = 0
        Dim mylen As Integer = 0

        Dim mywhere As String = ""

        If thetype = "CYVATRA" Then
            If filter_fieldnames <> "" Then
                ' filter_fieldnames is expected to be an eight-character prefix followed by a list
                ' ending in ";". For example, "ABCDEFGH4;7;12;" becomes "4;7;12;", then "4,7,12,",
                ' then "4,7,12".
                mywhere = Mid(filter_fieldnames, 9, 9999) & ""
                mywhere = Replace(mywhere, ";", ",")
                mywhere = Mid(mywhere, 1, mywhere.Length - 1)
                ' theopt sits between the column and IN, so "" yields "export_order in (4,7,12)"
                ' and "not" yields "export_order not in (4,7,12)". The list is inserted unquoted,
                ' so it must hold numbers.
                mywhere = " WHERE export_order " & theopt & " in (" & mywhere & ") "
            End If
            mysql = "select location,export_order,form_desc from " & dictionary_name & mywhere & " order by export_order "
        ElseIf thetype = "CYVATRA30" Then
            If filter_fieldnames <> "" Then
                mywhere = Mid(filter_fieldnames, 9, 9999) & ""
                mywhere = Replace(mywhere, ";", ",")
                mywhere = Mid(mywhere, 1, mywhere.Length - 1)
                mywhere = " WHERE itm_mstr_key " & theopt & " in (" & mywhere & ") "
            End If
            ' The aliases rename the 3.0 columns to location, export_order and form_desc, so the
            ' row loop below reads all three variants through the same names. Here the order
            ' follows itm_srt_id, not the key being filtered.
            mysql = "select itm_id as location,itm_mstr_key as export_order,itm_shrt_label as form_desc from " & dictionary_name & mywhere & " order by itm_srt_id "
        Else
            If filter_fieldnames <> "" Then
                mywhere = Mid(filter_fieldnames, 9, 9999) & ""
                mywhere = Replace(mywhere, ";", ",")
                mywhere = Mid(mywhere, 1, mywhere.Length - 1)
                mywhere = " WHERE export_order_new " & theopt & " in (" & mywhere & ") "
            End If
            ' Types other than the two named ones filter and sort on export_order_new, which is
            ' aliased back to export_order.
            mysql = "select location,export_order_new as export_order,form_desc from " & dictionary_name & mywhere & " order by export_order_new "
        End If


        xdata = OpenRecordset(mysql, locconn)
        If xdata Is Nothing Then
            FuMsg("Cannot read dictionary item data:" & pubrecseterror)
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then
                    For mycnt = 0 To .Tables("BASE").Rows.Count - 1
                        With xdata.Tables("BASE")
                            ' Example: row 0 with location "A1" and form_desc "Name" gives "1 A1
                            ' Name ", which is 10 characters. The row number itself widens the
                            ' line once the count reaches 10 or 100.
                            myline = CStr(mycnt + 1) & " " & .Rows(mycnt)("location") & " " & .Rows(mycnt)("form_desc") & " "
                            If mylen < myline.Length Then
                                mylen = myline.Length
                            End If
                        End With
                    Next mycnt
                    ' Set only when rows exist, so an empty selection keeps the initial 0.
                    Get_Item_Lengths = mylen
                End If
            End With
            xdata.Dispose()
        End If


    End Function

    ''' <summary>
    ''' Joins the first column of every row returned by locsql, always read over QCDataConn, with
    ''' delimiter after each value. It returns "" when there are no rows and "ERROR" when the read
    ''' fails or throws.
    ''' </summary>
    Function Get_Single_values(ByVal locsql As String, ByVal delimiter As String, ByVal striplastdelimiter As Boolean) As String
        Try
            Dim rstemp As DataSet
            Dim mystring As String = ""
            Dim i As Integer
            Get_Single_values = ""


            ' locsql runs exactly as given, so the caller owns its quoting.
            rstemp = OpenRecordset(locsql, QCDataConn)
            If rstemp Is Nothing Then
                FuMsg("" & "Cannot read data from database:" & pubrecseterror)
                Get_Single_values = "ERROR"
                Exit Function
            Else
                If rstemp.Tables("BASE").Rows.Count > 0 Then
                    For i = 0 To rstemp.Tables("BASE").Rows.Count - 1
                        mystring = mystring & rstemp.Tables("BASE").Rows(i).Item(0) & "" & delimiter
                    Next i
                    If striplastdelimiter Then
                        ' Exactly one character is removed, which suits a one-character delimiter.
                        ' Rows "A" and "B" with "," give "A,B," and then "A,B", but with ", " the
                        ' result is "A, B,".
                        mystring = mystring.Substring(0, mystring.Length - 1)
                    End If

                    Get_Single_values = mystring
                End If
            End If
            rstemp.Dispose()
        Catch ex As Exception
            ' Any exception, including a failure inside OpenRecordset or an invalid Substring,
            ' ends up here and turns into "ERROR".
            FuMsg("Could not read data: " & Err.Description)
            Get_Single_values = "ERROR"
        End Try
    End Function

    ''' <summary>
    ''' Returns the first column of the first row of locsql over the given connection. It returns ""
    ''' for no rows, "ERROR" for a failed read or an exception, and a NULL value also becomes "".
    ''' </summary>
    Function Get_Single_value(ByVal locsql As String, ByVal locconn As String) As String
        Try
            Dim rstemp As DataSet
            Get_Single_value = ""
            rstemp = OpenRecordset(locsql, locconn)
            If rstemp Is Nothing Then
                FuMsg("" & "Cannot read data from database:" & pubrecseterror)
                Get_Single_value = "ERROR"
                Exit Function
            Else
                With rstemp
                    If .Tables("BASE").Rows.Count > 0 Then
                        Get_Single_value = .Tables("BASE").Rows(0).Item(0) & ""
                    End If
                End With
            End If
            rstemp.Dispose()
        Catch ex As Exception
            FuMsg("Could not read data: " & Err.Description)
            Get_Single_value = "ERROR"
        End Try
    End Function

    ''' <summary>
    ''' Returns True when locsql over QCDataConn yields at least one row. A failed read shows a
    ''' message and returns False, and an exception is swallowed without a message, also returning
    ''' False.
    ''' </summary>
    Function RecordExists(ByVal locsql As String) As Boolean
        Try
            Dim rstemp As DataSet
            RecordExists = False

            rstemp = OpenRecordset(locsql, QCDataConn)
            If rstemp Is Nothing Then
                FuMsg("" & "Cannot read data from database:" & pubrecseterror)

                Exit Function
            Else
                With rstemp
                    If .Tables("BASE").Rows.Count > 0 Then

                        RecordExists = True

                    End If
                End With
            End If
            rstemp.Dispose()
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Fills password, names and rights from the USERS row for userid and returns True. When no row
    ''' matches or the read fails it returns False and leaves the ByRef outputs as the caller passed
    ''' them.
    ''' </summary>
    Function Get_User_Data(ByVal userid As String, ByRef password As String, ByRef lastname As String, ByRef firstname As String, ByRef rights As String) As Boolean
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Get_User_Data = False

        ' NullSearch supplies the comparison after "userid", so the SQL operator and literal both
        ' come from it.
        mysql = "SELECT * FROM USERS where userid " & NullSearch(userid) & ""

        xdata = OpenRecordset(mysql, QCDataConn)
        If xdata Is Nothing Then
            FuMsg("Cannot read user data:" & pubrecseterror)
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then

                    password = xdata.Tables("BASE").Rows(0).Item("password") & ""

                    lastname = xdata.Tables("BASE").Rows(0).Item("lastname") & ""


                    firstname = xdata.Tables("BASE").Rows(0).Item("firstname") & ""

                    rights = xdata.Tables("BASE").Rows(0).Item("rights") & ""

                    ' Only the first matching row is used if userid is not unique in USERS.
                    Get_User_Data = True
                Else
                    Get_User_Data = False
                End If
            End With
            xdata.Dispose()
        End If
    End Function

    ''' <summary>
    ''' Copies one ASSESSMENT row's fields into the ByRef outputs and returns True. It returns False
    ''' on a failed read, on no match and on any exception, which shows a message first. aa8a and
    ''' aa8b receive the primary and secondary reason codes.
    ''' </summary>
    Function Get_Assessment_Data(ByVal assessment_id As String, ByRef screens As String, ByRef screenset As String, _
    ByRef aa8a As String, ByRef aa8b As String, ByRef mdstandu As String, ByRef mdsfacop As String, _
    ByRef assessment_string As String, ByRef rural_urban_flag As String, ByRef qid As String) As Boolean
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Try

            Get_Assessment_Data = False

            mysql = "SELECT * FROM ASSESSMENT where fu_asmt_id='" & Replace(assessment_id, "'", "''") & "'"
            xdata = OpenRecordset(mysql, QCDataConn)
            If xdata Is Nothing Then
                FuMsg("Cannot read assessment data:" & pubrecseterror)

                Exit Function
            Else
                With xdata
                    If .Tables("BASE").Rows.Count > 0 Then

                        ' qid joins patient id and assessment id with a hyphen, for example
                        ' "F999990001-F999990005". It has no "" appended, so a NULL id column
                        ' contributes nothing to the string.
                        qid = .Tables("BASE").Rows(0).Item("fu_patient_id") & "-" & .Tables("BASE").Rows(0).Item("fu_asmt_id")

                        screens = .Tables("BASE").Rows(0).Item("screens") & ""

                        screenset = .Tables("BASE").Rows(0).Item("screensetname") & ""

                        aa8a = .Tables("BASE").Rows(0).Item("asmt_primary_reason") & ""

                        aa8b = .Tables("BASE").Rows(0).Item("asmt_secondary_reason") & ""

                        mdstandu = .Tables("BASE").Rows(0).Item("mdstandu") & ""

                        mdsfacop = .Tables("BASE").Rows(0).Item("mdsfacop") & ""

                        assessment_string = .Tables("BASE").Rows(0).Item("asmt_string") & ""

                        ' rural_urban_flag is filled from medicare_set_code, not from a column of
                        ' its own name.
                        rural_urban_flag = .Tables("BASE").Rows(0).Item("medicare_set_code") & ""

                        Get_Assessment_Data = True
                    Else
                        Get_Assessment_Data = False
                    End If
                End With
                xdata.Dispose()
            End If

        Catch ex As Exception
            ' The Try covers the whole body, so a column missing from ASSESSMENT lands here and
            ' the function reports False.
            FuMsg("Could not get assessment data: " & Err.Description)

        End Try
    End Function

    ''' <summary>
    ''' Reads the EXPORT row for the assessment. It returns True both when a row exists and when
    ''' defaults for a new record are set, and add_record tells the caller which case applied. False
    ''' comes only from a failed read or an exception.
    ''' </summary>
    Function Get_Review_Data(ByVal assessment_id As String, ByRef xml As String, ByRef ADJUDICATION_TIME As String, ByRef ADJUDICATION_USERID As String, ByRef filterid As String, ByRef COMPLETE_ON_FILTER As Boolean, ByRef FILTER_ON_ALL_VARIABLES As String, ByRef add_record As Boolean) As Boolean
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Try

            Get_Review_Data = False

            mysql = "SELECT * FROM EXPORT where fu_asmt_id='" & Replace(assessment_id, "'", "''") & "'"
            xdata = OpenRecordset(mysql, QCDataConn)
            If xdata Is Nothing Then
                FuMsg("Cannot read review data:" & pubrecseterror)

                Exit Function
            Else
                With xdata
                    If .Tables("BASE").Rows.Count > 0 Then
                        ' add_record is set before the field reads, so if a read below throws, the
                        ' caller still sees False for it even though the function returns False.
                        add_record = False
                        xml = xdata.Tables("BASE").Rows(0).Item("xml") & ""

                        ADJUDICATION_TIME = .Tables("BASE").Rows(0).Item("ADJUDICATION_TIME") & ""

                        ADJUDICATION_USERID = .Tables("BASE").Rows(0).Item("ADJUDICATION_USERID") & ""

                        filterid = .Tables("BASE").Rows(0).Item("filterid") & ""

                        ' CBool and CStr get no "" guard, so a NULL in either column throws, and
                        ' the Catch turns that into a False result with a message.
                        COMPLETE_ON_FILTER = CBool(xdata.Tables("BASE").Rows(0).Item("COMPLETE_ON_FILTER"))
                        FILTER_ON_ALL_VARIABLES = CStr(xdata.Tables("BASE").Rows(0).Item("FILTER_ON_ALL_VARIABLES"))

                        Get_Review_Data = True
                    Else
                        ' No existing row means the caller must insert rather than update, so the
                        ' outputs are filled with starting values here.
                        add_record = True
                        xml = ""
                        ADJUDICATION_TIME = "00:00:00"

                        ' A new review is credited to the signed-in user held in the global
                        ' pubuserid.
                        ADJUDICATION_USERID = pubuserid

                        ' filterid keeps the caller's value; appending "" only turns Nothing into
                        ' "".
                        filterid = filterid & ""

                        COMPLETE_ON_FILTER = False

                        ' CStr(False) gives the text "False", which matches the string form that
                        ' CStr gives for a stored Boolean in the existing-row branch.
                        FILTER_ON_ALL_VARIABLES = CStr(False)

                        Get_Review_Data = True
                    End If
                End With
                xdata.Dispose()
            End If

        Catch ex As Exception
            FuMsg("Could not get review data: " & Err.Description)

        End Try
    End Function


    ''' <summary>
    ''' Looks up one FILTERS row over locconn and fills description, filter_fieldnames and
    ''' filter_forms, returning True if it was found. It returns False on no match or a failed read,
    ''' and the outputs then keep their incoming values.
    ''' </summary>
    Function Get_Filter_Data(ByVal filterid As String, ByVal filtername As String, ByRef description As String, ByRef filter_fieldnames As String, ByRef filter_forms As String, ByVal locconn As String) As Boolean
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Get_Filter_Data = False
        ' A non-empty filtername takes priority, and filterid is only used when filtername is "".
        If filtername <> "" Then
            mysql = "SELECT * FROM FILTERS where name " & NullSearch(filtername) & ""
        Else
            mysql = "SELECT * FROM FILTERS where newid=" & FilterIdLiteral(filterid) & ""
        End If
        xdata = OpenRecordset(mysql, locconn)
        If xdata Is Nothing Then
            FuMsg("Cannot read filter data:" & pubrecseterror)
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then

                    description = xdata.Tables("BASE").Rows(0).Item("description") & ""

                    filter_fieldnames = xdata.Tables("BASE").Rows(0).Item("filter_fieldnames") & ""

                    filter_forms = xdata.Tables("BASE").Rows(0).Item("filter_forms") & ""
                    Get_Filter_Data = True
                Else
                    Get_Filter_Data = False
                End If
            End With
            xdata.Dispose()
        End If
    End Function


    ''' <summary>
    ''' Looks up a filter first in QCDataConn, limited to filters that are not system-excluded and
    ''' not locked against user change. If that finds nothing, it repeats the lookup without those
    ''' limits over locconn. iscustom is set to True only by a first-stage hit.
    ''' </summary>
    Function Get_Filter_Data_Review(ByVal filterid As String, ByVal filtername As String, ByRef description As String, ByRef filter_fieldnames As String, ByRef filter_forms As String, ByVal locconn As String, ByRef iscustom As Boolean) As Boolean
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Get_Filter_Data_Review = False

        'Old filters may hold NULL instead of '' as the SYSTEM_EXCLUDE value.
        'Appending '' turns NULL into '' so those filters are selected as well.

        If filtername <> "" Then
            ' do_not_let_user_change=0 keeps locked filters out of this first stage, so they can
            ' only be reached through the fallback.
            mysql = "SELECT * FROM FILTERS where SYSTEM_EXCLUDE & ''='' and do_not_let_user_change=0 and name " & NullSearch(filtername) & ""
        Else

            mysql = "SELECT * FROM FILTERS where SYSTEM_EXCLUDE & ''='' and do_not_let_user_change=0 and newid=" & FilterIdLiteral(filterid) & ""
        End If
        xdata = OpenRecordset(mysql, QCDataConn)
        If xdata Is Nothing Then
            FuMsg("Cannot read filter data:" & pubrecseterror)
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then

                    description = xdata.Tables("BASE").Rows(0).Item("description") & ""

                    filter_fieldnames = xdata.Tables("BASE").Rows(0).Item("filter_fieldnames") & ""

                    filter_forms = xdata.Tables("BASE").Rows(0).Item("filter_forms") & ""

                    ' iscustom is never set to False here, so a fallback hit leaves whatever value
                    ' the caller passed in.
                    iscustom = True
                    Get_Filter_Data_Review = True
                Else
                    Get_Filter_Data_Review = False
                End If
            End With
            xdata.Dispose()
            ' The fallback sits inside the success branch of the first read, so it runs only when
            ' the first query worked but matched nothing. A failed first read ends the function
            ' with False.
            If Get_Filter_Data_Review = False Then
                If filtername <> "" Then
                    mysql = "SELECT * FROM FILTERS where name " & NullSearch(filtername) & ""
                Else
                    mysql = "SELECT * FROM FILTERS where newid=" & FilterIdLiteral(filterid) & ""
                End If
                ' The fallback uses locconn, whereas the first stage always used QCDataConn, so
                ' the two stages may read different databases.
                xdata = OpenRecordset(mysql, locconn)
                If xdata Is Nothing Then
                    FuMsg("Cannot read filter data:" & pubrecseterror)
                Else
                    With xdata
                        If .Tables("BASE").Rows.Count > 0 Then

                            description = xdata.Tables("BASE").Rows(0).Item("description") & ""

                            filter_fieldnames = xdata.Tables("BASE").Rows(0).Item("filter_fieldnames") & ""

                            filter_forms = xdata.Tables("BASE").Rows(0).Item("filter_forms") & ""
                            Get_Filter_Data_Review = True
                        Else
                            Get_Filter_Data_Review = False
                        End If
                    End With
                    xdata.Dispose()
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Turns a filter id into a SQL literal for the newid comparison. Text that parses as a Long is
    ''' written unquoted in invariant form. Anything else becomes a quoted string with its single
    ''' quotes doubled.
    ''' </summary>
    Private Function FilterIdLiteral(ByVal filterid As String) As String
        Dim idvalue As Long
        ' TryParse with default styles accepts a sign and surrounding spaces, so " 42 " becomes 42
        ' and "-7" becomes -7. The invariant culture keeps the digits free of group separators.
        If Long.TryParse(filterid, idvalue) Then
            Return idvalue.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        ' Non-numeric input stays a string literal, so "abc" becomes 'abc' and O'Neil becomes
        ' 'O''Neil'. A Nothing id becomes an empty literal because & turns it into "".
        Return "'" & Replace(filterid & "", "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Returns 0 when the user exists and the password matches, and also sets pubrights. It returns
    ''' 1 when the read fails or the user is unknown, and 2 on a password mismatch. Each non-zero
    ''' case shows a message.
    ''' </summary>
    Function Check_User_Password(ByVal user_id As String, ByVal password As String) As Integer
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Check_User_Password = 0
        mysql = "SELECT * FROM users where userid " & NullSearch(user_id) & " ORDER BY userid"
        xdata = OpenRecordset(mysql, QCDataConn)
        If xdata Is Nothing Then
            FuMsg("Cannot read user data:" & pubrecseterror)
            Check_User_Password = 1
            Exit Function
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then
                    mystring = xdata.Tables("BASE").Rows(0).Item("password") & ""
                    mystring = mystring.Trim
                    ' Both sides are trimmed and lower-cased before comparing, so a stored "Secret
                    ' " matches an entered "secret".
                    If mystring.Trim.ToLower = password.Trim.ToLower Then
                        ' pubrights is the only global this module writes, and it changes only on
                        ' a successful match.
                        pubrights = xdata.Tables("BASE").Rows(0).Item("rights") & ""
                    Else
                        FuMsg("Invalid Password")
                        Check_User_Password = 2
                        xdata.Dispose()
                        Exit Function
                    End If
                Else
                    FuMsg("Invalid User ID")
                    Check_User_Password = 1
                    xdata.Dispose()
                    Exit Function
                End If
            End With
            xdata.Dispose()
        End If
    End Function



    ''' <summary>
    ''' Returns the fu_facility_id for the facility with this name and state. It returns "" when
    ''' none matches, "ERROR" when the read fails, and the first row's id when several match.
    ''' </summary>
    Function Get_Facility_ID(ByVal fac_name As String, ByVal state_id As String) As String
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Get_Facility_ID = "ERROR"

        mysql = "SELECT * FROM FACILITY where name " & NullSearch(fac_name) & " and state_id " & NullSearch(state_id) & ""
        xdata = OpenRecordset(mysql, QCDataConn)
        If xdata Is Nothing Then
            FuMsg("Cannot read facility data:" & pubrecseterror)
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then
                    Get_Facility_ID = xdata.Tables("BASE").Rows(0).Item("fu_facility_id") & ""
                Else
                    Get_Facility_ID = ""
                End If
            End With
            xdata.Dispose()
        End If
    End Function

    ''' <summary>
    ''' Finds a patient by last name, gender, date of birth and medicare number together. It returns
    ''' the first matching fu_patient_id, "" for no match or "ERROR" for a failed read.
    ''' </summary>
    Function Get_Patient_ID(ByVal loc_aa1c As String, ByVal loc_aa2 As String, ByVal loc_aa3 As String, ByVal mcare_num As String) As String
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Get_Patient_ID = "ERROR"
        mysql = "SELECT * FROM PATIENT where "

        ' The first three values are trimmed before NullSearch and the medicare number is not, so
        ' spaces inside it take part in the match.
        mysql = mysql & " last_name  " & NullSearch(Trim(loc_aa1c)) & " AND gender  " & NullSearch(Trim(loc_aa2)) & " AND dob  " & NullSearch(Trim(loc_aa3)) & " AND medicare_num " & NullSearch(mcare_num) & " "

        xdata = OpenRecordset(mysql, QCDataConn)
        If xdata Is Nothing Then
            FuMsg("Cannot read patient data:" & pubrecseterror)
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then

                    Get_Patient_ID = xdata.Tables("BASE").Rows(0).Item("fu_patient_id") & ""

                Else
                    Get_Patient_ID = ""
                End If
            End With
            xdata.Dispose()
        End If
    End Function

    ''' <summary>
    ''' Checks STAY_ASMT_XREF for a link between the assessment and the stay. It returns "" for no
    ''' link, "ERROR" for a failed read, or the linked row's fu_asmt_id.
    ''' </summary>
    Function Get_Xref_ID(ByVal asmt_id As String, ByVal stay_id As String) As String
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Get_Xref_ID = "ERROR"
        mysql = "SELECT * FROM STAY_ASMT_XREF where "

        mysql = mysql & " fu_asmt_id  " & NullSearch(Trim(asmt_id)) & " AND fu_mr_id  " & NullSearch(Trim(stay_id)) & " "

        xdata = OpenRecordset(mysql, QCDataConn)
        If xdata Is Nothing Then
            FuMsg("Cannot read STAY_ASMT_XREF data:" & pubrecseterror)
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then

                    ' The value returned is the row's assessment id rather than a link key, so
                    ' callers can treat any non-empty, non-"ERROR" result as "link exists".
                    Get_Xref_ID = xdata.Tables("BASE").Rows(0).Item("fu_asmt_id") & ""

                Else
                    Get_Xref_ID = ""
                End If
            End With
            xdata.Dispose()
        End If
    End Function

    ''' <summary>
    ''' Returns the fu_asmt_id of the first EXPORT row meeting locwhere. It returns "" when none
    ''' does and "ERROR" when the read fails.
    ''' </summary>
    Function Get_Export_ID(ByVal locwhere As String) As String
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Get_Export_ID = "ERROR"
        mysql = "SELECT * FROM EXPORT where "
        ' locwhere is appended verbatim after "where", so the caller must pass a complete
        ' condition with its own quoting.
        mysql = mysql + locwhere

        xdata = OpenRecordset(mysql, QCDataConn)
        If xdata Is Nothing Then
            FuMsg("Cannot read EXPORT data:" & pubrecseterror)
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then

                    Get_Export_ID = xdata.Tables("BASE").Rows(0).Item("fu_asmt_id") & ""

                Else
                    Get_Export_ID = ""
                End If
            End With
            xdata.Dispose()
        End If
    End Function

    ''' <summary>
    ''' Returns the fu_mr_id of the first STAY row for this facility and patient pair. It returns ""
    ''' when there is none and "ERROR" when the read fails.
    ''' </summary>
    Function Get_Stay_ID(ByVal davefac_id As String, ByVal res_id As String) As String
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Get_Stay_ID = "ERROR"
        mysql = "SELECT * FROM STAY where "
        mysql = mysql & " fu_facility_id " & NullSearch(davefac_id) & " and fu_patient_id " & NullSearch(res_id) & ""

        xdata = OpenRecordset(mysql, QCDataConn)
        If xdata Is Nothing Then
            FuMsg("Cannot read stay data:" & pubrecseterror)
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then

                    Get_Stay_ID = xdata.Tables("BASE").Rows(0).Item("fu_mr_id") & ""

                Else
                    Get_Stay_ID = ""
                End If
            End With
            xdata.Dispose()
        End If
    End Function

    ''' <summary>
    ''' Makes the next local id for a facility ("F"), patient ("P"), assessment ("A") or stay ("S").
    ''' It takes the highest existing id that starts with F9 and adds one to its numeric part. It
    ''' returns "ERROR" when the read fails.
    ''' </summary>
    Function Get_next_FIID(ByVal record_type As String) As String
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Get_next_FIID = "ERROR"

        If record_type = "F" Then
            ' The same LIKE pair is used for all four record types, so only ids starting with F9
            ' take part in the MAX.
            mysql = "select max(fu_facility_id) as theid from facility where fu_facility_id LIKE 'F9%' and fu_facility_id NOT LIKE 'FL%'"

        ElseIf record_type = "P" Then
            mysql = "select max(fu_patient_id) as theid from patient where fu_patient_id LIKE 'F9%' and fu_patient_id NOT LIKE 'FL%' "

        ElseIf record_type = "A" Then
            mysql = "select max(fu_asmt_id) as theid from assessment where fu_asmt_id LIKE 'F9%' AND fu_asmt_id NOT LIKE 'FL%'"

        ElseIf record_type = "S" Then
            mysql = "select max(fu_mr_id) as theid from stay where fu_mr_id LIKE 'F9%' and fu_mr_id NOT LIKE 'FL%'"

        End If
        xdata = OpenRecordset(mysql, QCDataConn)
        If xdata Is Nothing Then
            FuMsg("Cannot read data:" & pubrecseterror)
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then
                    mystring = xdata.Tables("BASE").Rows(0).Item("theid") & ""
                    ' MAX over no qualifying rows gives one NULL row, which "" turns into an empty
                    ' string, and numbering then starts at F999990000.
                    If mystring & "" = "" Then
                        Get_next_FIID = "F999990000"
                    Else
                        ' Only characters 2 to 10 are read. For example, "F999990123" gives
                        ' "999990123", Val gives 999990123, adding one gives 999990124, and Str
                        ' with Trim yields "F999990124". Str puts a leading space before positive
                        ' numbers, which is why Trim is needed.
                        Get_next_FIID = "F" & Trim(Str(Val(Mid(mystring, 2, 9)) + 1))
                    End If
                Else
                    Get_next_FIID = "F999990000"
                End If
            End With
            xdata.Dispose()
        End If
    End Function

    ''' <summary>
    ''' Finds an existing assessment for this resident by reason codes and the reference date taken
    ''' from the fixed-width record. It then tries an exact match on the whole record string. It
    ''' returns the latest match's id, "" for none or an unusable date, and "ERROR" for a failed
    ''' read; refdate receives the formatted date.
    ''' </summary>
    Function Get_Assessment_ID_CYVATRA(ByVal locdatastring As String, ByVal locAA8a As String, ByVal locaa8b As String, ByVal locResID As String, ByRef refdate As String) As String
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Dim mywhere As String = ""
        Get_Assessment_ID_CYVATRA = ""
        ' A one-character reason is padded, so "5" becomes "05" and can match the two-digit codes
        ' tested below.
        If Len(locAA8a) = 1 Then
            locAA8a = "0" & locAA8a
        End If

        ' The reason code decides where the reference date sits. Codes 00 to 05 and 10 read
        ' characters 361 to 368, codes 06 to 08 read 895 to 902, and 09 reads 370 to 377.
        If locAA8a = "00" Or locAA8a = "01" Or locAA8a = "02" Or locAA8a = "03" Or locAA8a = "04" Or locAA8a = "05" Or locAA8a = "10" Then
            Dim locrefdate As String = Trim(Mid(locdatastring, 361, 8))
            ' After Trim the date must be exactly eight characters. Otherwise the function returns
            ' "" at once, without querying and with refdate unchanged.
            If Len(locrefdate) <> 8 Then
                Exit Function
            End If
            locrefdate = date_format(locrefdate)

            mywhere = " fu_patient_id = '" & Replace(locResID, "'", "''") & "' AND asmt_primary_reason = " & nullcheck(Trim(locAA8a)) & " AND asmt_secondary_reason = " & nullcheck(Trim(locaa8b)) & " AND asmt_reference_date = " & nullcheck(Trim(locrefdate)) & ""

            refdate = locrefdate

        ElseIf locAA8a = "06" Or locAA8a = "07" Or locAA8a = "08" Then
            ' The same conditions as the first branch are used; only the record position of the
            ' date differs.
            Dim locrefdate As String = Trim(Mid(locdatastring, 895, 8))
            If Len(locrefdate) <> 8 Then
                Exit Function
            End If
            locrefdate = date_format(locrefdate)
            mywhere = " fu_patient_id = '" & Replace(locResID, "'", "''") & "' AND asmt_primary_reason = " & nullcheck(Trim(locAA8a)) & " AND asmt_secondary_reason = " & nullcheck(Trim(locaa8b)) & " AND asmt_reference_date = " & nullcheck(Trim(locrefdate)) & ""
            refdate = locrefdate

        ElseIf locAA8a = "09" Then
            Dim locrefdate As String = Trim(Mid(locdatastring, 370, 8))
            If Len(locrefdate) <> 8 Then
                Exit Function
            End If
            locrefdate = date_format(locrefdate)
            mywhere = " fu_patient_id = '" & Replace(locResID, "'", "''") & "' AND asmt_primary_reason = " & nullcheck(Trim(locAA8a)) & " AND asmt_secondary_reason = " & nullcheck(Trim(locaa8b)) & " AND asmt_reference_date = " & nullcheck(Trim(locrefdate)) & ""
            refdate = locrefdate

        End If
        ' The sort key rebuilds a sortable date from the stored text. A value laid out as
        ' "03/15/2004" gives "2004" & "03" & "15", that is "20040315", so DESC puts the latest
        ' reference date first.
        mysql = "SELECT * from assessment WHERE " & mywhere & " order by mid$(asmt_reference_date,7,4) & mid$(asmt_reference_date,1,2) & mid$(asmt_reference_date,4,2) desc"
        xdata = OpenRecordset(mysql, QCDataConn)
        If xdata Is Nothing Then
            FuMsg("Cannot read assessment data:" & pubrecseterror)
            Get_Assessment_ID_CYVATRA = "ERROR"
            Exit Function
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then
                    Get_Assessment_ID_CYVATRA = .Tables("BASE").Rows(0).Item("fu_asmt_id") & ""
                End If
            End With
            xdata.Dispose()

            'if lookupassessment id not found, then see if full datastring match found
            mysql = "SELECT * from assessment WHERE " & " asmt_string " & NullSearch(locdatastring) & " order by mid$(asmt_reference_date,7,4) & mid$(asmt_reference_date,1,2) & mid$(asmt_reference_date,4,2) desc"
            ' This second lookup runs whatever the first one found. A row matching the full record
            ' string replaces the first result, and with no such row the first result stays.
            xdata = OpenRecordset(mysql, QCDataConn)
            If xdata Is Nothing Then
                FuMsg("Cannot read assessment data:" & pubrecseterror)
                Get_Assessment_ID_CYVATRA = "ERROR"
                Exit Function
            Else
                With xdata
                    If .Tables("BASE").Rows.Count > 0 Then
                        Get_Assessment_ID_CYVATRA = .Tables("BASE").Rows(0).Item("fu_asmt_id") & ""
                    End If
                End With
                xdata.Dispose()
            End If
        End If
    End Function

    ''' <summary>
    ''' Locates an existing 3.0 assessment much like Get_Assessment_ID_CYVATRA. The date position
    ''' depends on the three characters at record position 11, and the match also requires those
    ''' characters to agree with the stored record. Results and the "" and "ERROR" cases follow the
    ''' same rules.
    ''' </summary>
    Function Get_Assessment_ID_CYVATRA30(ByVal locdatastring As String, ByVal locAA8a As String, ByVal locaa8b As String, ByVal locResID As String, ByRef refdate As String) As String
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mystring As String = ""
        Dim mywhere As String = ""
        ' locRAI is the trimmed text at characters 11 to 13. A value of "NT " trims to "NT" and is
        ' then two characters long.
        Dim locRAI As String = Trim(Mid(locdatastring, 11, 3))
        Dim locrefdate As String
        Get_Assessment_ID_CYVATRA30 = ""
        If Len(locAA8a) = 1 Then
            locAA8a = "0" & locAA8a
        End If

        ' Records whose code is neither "NT" nor "ST" take the date from characters 486 to 493.
        If locRAI <> "NT" And locRAI <> "ST" Then
            locrefdate = Trim(Mid(locdatastring, 486, 8))
            If Len(locrefdate) <> 8 Then
                Exit Function
            End If
            locrefdate = date_format(locrefdate)
            mywhere = " fu_patient_id = '" & Replace(locResID, "'", "''") & "' AND asmt_primary_reason = " & nullcheck(Trim(locAA8a)) & " AND asmt_secondary_reason = " & nullcheck(Trim(locaa8b)) & " AND asmt_reference_date = " & nullcheck(Trim(locrefdate)) & ""
            ' The stored record is compared over three characters when the code is three long, and
            ' over two otherwise, so "NT" checks only mid(asmt_string,11,2).
            If Len(locRAI) = 3 Then
                mywhere = mywhere & " AND mid(asmt_string,11,3) = " & nullcheck(Trim(locRAI)) & " " & ""
            Else
                mywhere = mywhere & " AND mid(asmt_string,11,2) = " & nullcheck(Trim(locRAI)) & " " & ""
            End If
            refdate = locrefdate
        Else
            ' "NT" and "ST" records take the date from characters 468 to 475 first.
            locrefdate = Trim(Mid(locdatastring, 468, 8))
            If Len(locrefdate) <> 8 Then
                ' If that slot does not hold eight characters, the date is taken from characters
                ' 457 to 464. If that slot fails as well, the function returns "".
                locrefdate = Trim(Mid(locdatastring, 457, 8))
                If Len(locrefdate) <> 8 Then
                    Exit Function
                End If
            End If
            locrefdate = date_format(locrefdate)
            mywhere = " fu_patient_id = '" & Replace(locResID, "'", "''") & "' AND asmt_primary_reason = " & nullcheck(Trim(locAA8a)) & " AND asmt_secondary_reason = " & nullcheck(Trim(locaa8b)) & " AND asmt_reference_date = " & nullcheck(Trim(locrefdate)) & ""
            If Len(locRAI) = 3 Then
                mywhere = mywhere & " AND mid(asmt_string,11,3) = " & nullcheck(Trim(locRAI)) & " " & ""
            Else
                mywhere = mywhere & " AND mid(asmt_string,11,2) = " & nullcheck(Trim(locRAI)) & " " & ""
            End If
            refdate = locrefdate

        End If
        mysql = "SELECT * from assessment WHERE " & mywhere & " order by mid$(asmt_reference_date,7,4) & mid$(asmt_reference_date,1,2) & mid$(asmt_reference_date,4,2) desc"
        xdata = OpenRecordset(mysql, QCDataConn)
        If xdata Is Nothing Then
            FuMsg("Cannot read assessment data:" & pubrecseterror)
            Get_Assessment_ID_CYVATRA30 = "ERROR"
            Exit Function
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then
                    Get_Assessment_ID_CYVATRA30 = .Tables("BASE").Rows(0)("fu_asmt_id") & ""
                End If
            End With
            xdata.Dispose()

            'if lookupassessment id not found, then see if full datastring match found
            mysql = "SELECT * from assessment WHERE " & " asmt_string " & NullSearch(locdatastring) & " order by mid$(asmt_reference_date,7,4) & mid$(asmt_reference_date,1,2) & mid$(asmt_reference_date,4,2) desc"
            ' As in Get_Assessment_ID_CYVATRA, a hit on the full record string overrides the
            ' result of the keyed lookup above.
            xdata = OpenRecordset(mysql, QCDataConn)
            If xdata Is Nothing Then
                FuMsg("Cannot read assessment data:" & pubrecseterror)
                Get_Assessment_ID_CYVATRA30 = "ERROR"
                Exit Function
            Else
                With xdata
                    If .Tables("BASE").Rows.Count > 0 Then
                        Get_Assessment_ID_CYVATRA30 = .Tables("BASE").Rows(0)("fu_asmt_id") & ""
                    End If
                End With
                xdata.Dispose()
            End If
        End If
    End Function

    ''' <summary>
    ''' Finds an existing assessment for an SWB record, following the same two-lookup pattern as
    ''' Get_Assessment_ID_CYVATRA but with its own set of reason codes.
    ''' </summary>
    Function Get_Assessment_ID_SWB(ByVal locdatastring As String, ByVal locAA8a As String, ByVal locaa8b As String, ByVal locResID As String, ByRef refdate As String) As String
        Dim mysql As String
        Dim xdata As DataSet = Nothing
        Dim mywhere As String = ""
        Dim mystring As String = ""
        Get_Assessment_ID_SWB = ""
        If Len(locAA8a) = 1 Then
            locAA8a = "0" & locAA8a
        End If

        ' Codes 00 and 11 read the date from characters 361 to 368.
        If locAA8a = "00" Or locAA8a = "11" Then
            Dim locrefdate As String = Trim(Mid(locdatastring, 361, 8))
            If Len(locrefdate) <> 8 Then
                Exit Function
            End If
            locrefdate = date_format(locrefdate)
            mywhere = " fu_patient_id = '" & Replace(locResID, "'", "''") & "' AND asmt_primary_reason = " & nullcheck(Trim(locAA8a)) & " AND asmt_secondary_reason = " & nullcheck(Trim(locaa8b)) & " AND asmt_reference_date = " & nullcheck(Trim(locrefdate)) & ""

            refdate = locrefdate

        ElseIf locAA8a = "06" Or locAA8a = "07" Then
            ' Codes 06 and 07 read the date from characters 895 to 902.
            Dim locrefdate As String = Trim(Mid(locdatastring, 895, 8))
            If Len(locrefdate) <> 8 Then
                Exit Function
            End If
            locrefdate = date_format(locrefdate)
            mywhere = " fu_patient_id = '" & Replace(locResID, "'", "''") & "' AND asmt_primary_reason = " & nullcheck(Trim(locAA8a)) & " AND asmt_secondary_reason = " & nullcheck(Trim(locaa8b)) & " AND asmt_reference_date = " & nullcheck(Trim(locrefdate)) & ""

            refdate = locrefdate

        ElseIf locAA8a = "09" Then
            ' Code 09 reads the date from characters 370 to 377, the same position as in
            ' Get_Assessment_ID_CYVATRA.
            Dim locrefdate As String = Trim(Mid(locdatastring, 370, 8))
            If Len(locrefdate) <> 8 Then
                Exit Function
            End If
            locrefdate = date_format(locrefdate)
            mywhere = " fu_patient_id = '" & Replace(locResID, "'", "''") & "' AND asmt_primary_reason = " & nullcheck(Trim(locAA8a)) & " AND asmt_secondary_reason = " & nullcheck(Trim(locaa8b)) & " AND asmt_reference_date = " & nullcheck(Trim(locrefdate)) & ""

            refdate = locrefdate

        End If
        mysql = "SELECT * from assessment WHERE " & mywhere & " order by mid$(asmt_reference_date,7,4) & mid$(asmt_reference_date,1,2) & mid$(asmt_reference_date,4,2) desc"
        xdata = OpenRecordset(mysql, QCDataConn)
        If xdata Is Nothing Then
            FuMsg("Cannot read assessment data:" & pubrecseterror)
            Get_Assessment_ID_SWB = "ERROR"
            Exit Function
        Else
            With xdata
                If .Tables("BASE").Rows.Count > 0 Then
                    Get_Assessment_ID_SWB = .Tables("BASE").Rows(0).Item("fu_asmt_id") & ""
                End If
            End With
            xdata.Dispose()

            'if lookupassessment id not found, then see if full datastring match found
            mysql = "SELECT * from assessment WHERE " & " asmt_string " & NullSearch(locdatastring) & " order by mid$(asmt_reference_date,7,4) & mid$(asmt_reference_date,1,2) & mid$(asmt_reference_date,4,2) desc"
            xdata = OpenRecordset(mysql, QCDataConn)
            If xdata Is Nothing Then
                FuMsg("Cannot read assessment data:" & pubrecseterror)
                Get_Assessment_ID_SWB = "ERROR"
                Exit Function
            Else
                With xdata
                    If .Tables("BASE").Rows.Count > 0 Then
                        Get_Assessment_ID_SWB = .Tables("BASE").Rows(0).Item("fu_asmt_id") & ""
                    End If
                End With
                xdata.Dispose()
            End If
        End If
    End Function

    'Low level routine to build the exchange format text
    Function Write_Exchange_Tables(ByVal assessment_id() As String, ByRef assessment_count As Integer) As String
        Dim xdatafacility As DataSet = Nothing
        Dim xdatapatient As DataSet = Nothing
        Dim xdatastay As DataSet = Nothing
        Dim xdataassessment As DataSet = Nothing
        Dim mysql As String = Nothing
        Dim theresults As String = ""
        Dim asmtlist As String = ""
        ' The row and column counters are reused across the nested levels. cnt1 and cnt2 serve the
        ' stay loop first and then the assessment loop, which runs only after the stay loop has
        ' finished.
        Dim x, y, z, t, cnt1, cnt2 As Integer
        Dim facid As String = ""
        Dim resid As String = ""
        Dim asmtid As String = ""
        ' assessment_count is reset before anything else, so a failure part-way leaves it holding
        ' the number of assessments written until then.
        assessment_count = 0
        Write_Exchange_Tables = "ERROR"

        Try
            Dim cnt3, cnt4 As Integer

            'build 'asmtlist' string
            For x = 0 To UBound(assessment_id)
                ' The ids become a quoted, comma-separated list such as 'A1','A2', and the
                ' trailing comma is cut off next. An empty array leaves the list empty, so that
                ' cut throws, which the Catch reports.
                asmtlist = asmtlist & "'" & Replace(assessment_id(x), "'", "''") & "',"
            Next x
            'zap off trailing
            asmtlist = asmtlist.Substring(0, asmtlist.Length - 1)

            ' Only facilities that own at least one listed assessment are exported, in
            ' fu_facility_id order.
            mysql = "SELECT * FROM FACILITY where fu_facility_id  IN (select fu_facility_id from assessment where fu_asmt_id in(" & asmtlist & ")) order by fu_facility_id"
            xdatafacility = OpenRecordset(mysql, QCDataConn)
            If xdatafacility Is Nothing Then
                FuMsg("Cannot read facility data:" & pubrecseterror)
                Exit Function
            Else
                With xdatafacility
                    ' Write_export_header receives theresults once, before the first facility.
                    ' Write_export_trailer is called after the last facility, and neither runs
                    ' when no facility matches.
                    If .Tables("BASE").Rows.Count > 0 Then
                        'write out header information
                        Write_export_header(theresults)
                        For x = 0 To .Tables("BASE").Rows.Count - 1
                            With .Tables("BASE")

                                ' facid scopes every query below to the current facility.
                                facid = .Rows(x)("fu_facility_id")

                                theresults = theresults & Chr(9) & "<TABLE Name=FACILITY>" & vbCrLf
                                For y = 0 To .Columns.Count - 1
                                    ' Each column is written as one line, two tabs then
                                    ' <ColumnName>value</ColumnName>. The same layout is used for
                                    ' every table in this routine, so the output follows the
                                    ' DataSet's column order.
                                    theresults = theresults & StrDup(2, Chr(9)) & "<" & .Columns(y).ColumnName & ">" & .Rows(x)(y) & "</" & .Columns(y).ColumnName & ">" & vbCrLf
                                Next y
                                theresults = theresults & Chr(9) & "</TABLE>" & vbCrLf
                            End With


                            'patients associated with assessments in the facility.
                            mysql = "SELECT * FROM PATIENT where fu_patient_id IN (select fu_patient_id from assessment where fu_facility_id='" & Replace(facid, "'", "''") & "' and fu_asmt_id in(" & asmtlist & ")) order by fu_patient_id"
                            ' Only patients who have a listed assessment at this facility are
                            ' included, which keeps patients from other facilities out of this
                            ' block.
                            xdatapatient = OpenRecordset(mysql, QCDataConn)
                            If xdatapatient Is Nothing Then
                                FuMsg("Cannot read patient data:" & pubrecseterror)
                                Exit Function
                            Else
                                With xdatapatient
                                    If .Tables("BASE").Rows.Count > 0 Then
                                        For z = 0 To .Tables("BASE").Rows.Count - 1
                                            With .Tables("BASE")

                                                resid = .Rows(z)("fu_patient_id")

                                                theresults = theresults & Chr(9) & "<TABLE Name=PATIENT>" & vbCrLf
                                                For t = 0 To .Columns.Count - 1
                                                    theresults = theresults & StrDup(2, Chr(9)) & "<" & .Columns(t).ColumnName & ">" & .Rows(z)(t) & "</" & .Columns(t).ColumnName & ">" & vbCrLf
                                                Next t
                                                theresults = theresults & Chr(9) & "</TABLE>" & vbCrLf
                                            End With

                                            'stays associated with patients and facilities
                                            mysql = "SELECT * FROM STAY where fu_patient_id ='" & Replace(resid, "'", "''") & "' and fu_facility_id='" & Replace(facid, "'", "''") & "' order by fu_mr_id"
                                            ' All stays for this patient at this facility are
                                            ' written, not only those tied to listed assessments.
                                            xdatastay = OpenRecordset(mysql, QCDataConn)
                                            If xdatastay Is Nothing Then
                                                FuMsg("Cannot read stay data:" & pubrecseterror)
                                                Exit Function
                                            Else
                                                With xdatastay
                                                    If .Tables("BASE").Rows.Count > 0 Then
                                                        For cnt1 = 0 To .Tables("BASE").Rows.Count - 1
                                                            With .Tables("BASE")
                                                                theresults = theresults & Chr(9) & "<TABLE Name=STAY>" & vbCrLf
                                                                For cnt2 = 0 To .Columns.Count - 1
                                                                    theresults = theresults & StrDup(2, Chr(9)) & "<" & .Columns(cnt2).ColumnName & ">" & .Rows(cnt1)(cnt2) & "</" & .Columns(cnt2).ColumnName & ">" & vbCrLf
                                                                Next cnt2
                                                                theresults = theresults & Chr(9) & "</TABLE>" & vbCrLf
                                                            End With
                                                        Next cnt1
                                                    End If
                                                End With
                                                ' The stay DataSet is disposed before xdatastay is
                                                ' reused for the assessment query, so each DataSet
                                                ' is released before its variable is overwritten.
                                                xdatastay.Dispose()
                                                'find all QC assessments found with this fac, pat and asmt.
                                                mysql = "SELECT * FROM ASSESSMENT where fu_patient_id ='" & Replace(resid, "'", "''") & "' and fu_facility_id='" & Replace(facid, "'", "''") & "' and fu_asmt_id in(" & asmtlist & ") order by fu_facility_id,asmt_reference_date, asmt_primary_reason,asmt_secondary_reason"
                                                ' This query brings back only the listed assessments
                                                ' for this patient and facility, ordered by
                                                ' reference date and then by reason codes.
                                                xdatastay = OpenRecordset(mysql, QCDataConn)
                                                If xdatastay Is Nothing Then
                                                    FuMsg("Cannot read assessment data:" & pubrecseterror)
                                                    Exit Function
                                                Else
                                                    With xdatastay
                                                        If .Tables("BASE").Rows.Count > 0 Then
                                                            For cnt1 = 0 To .Tables("BASE").Rows.Count - 1
                                                                With .Tables("BASE")
                                                                    asmtid = .Rows(cnt1)("fu_asmt_id")
                                                                    ' The count grows once for each assessment row
                                                                    ' written, so it equals the number of ASSESSMENT
                                                                    ' blocks in the output.
                                                                    assessment_count = assessment_count + 1
                                                                    theresults = theresults & Chr(9) & "<TABLE Name=ASSESSMENT>" & vbCrLf
                                                                    For cnt2 = 0 To .Columns.Count - 1
                                                                        theresults = theresults & StrDup(2, Chr(9)) & "<" & .Columns(cnt2).ColumnName & ">" & .Rows(cnt1)(cnt2) & "</" & .Columns(cnt2).ColumnName & ">" & vbCrLf
                                                                    Next cnt2
                                                                    theresults = theresults & Chr(9) & "</TABLE>" & vbCrLf
                                                                End With

                                                                'linkage stuff!
                                                                mysql = "SELECT * FROM STAY_ASMT_XREF where fu_asmt_id='" & Replace(asmtid, "'", "''") & "'"
                                                                ' Each assessment block is followed directly by its
                                                                ' STAY_ASMT_XREF rows and then its EXPORT rows, both
                                                                ' read through xdataassessment, which is disposed
                                                                ' between the two queries.
                                                                xdataassessment = OpenRecordset(mysql, QCDataConn)
                                                                If xdataassessment Is Nothing Then
                                                                    FuMsg("Cannot read STAY_ASMT_XREF data:" & pubrecseterror)
                                                                    Exit Function
                                                                Else
                                                                    With xdataassessment
                                                                        If .Tables("BASE").Rows.Count > 0 Then
                                                                            For cnt3 = 0 To .Tables("BASE").Rows.Count - 1
                                                                                With .Tables("BASE")
                                                                                    theresults = theresults & Chr(9) & "<TABLE Name=STAY_ASMT_XREF>" & vbCrLf
                                                                                    For cnt4 = 0 To .Columns.Count - 1
                                                                                        theresults = theresults & StrDup(2, Chr(9)) & "<" & .Columns(cnt4).ColumnName & ">" & .Rows(cnt3)(cnt4) & "</" & .Columns(cnt4).ColumnName & ">" & vbCrLf
                                                                                    Next cnt4
                                                                                    theresults = theresults & Chr(9) & "</TABLE>" & vbCrLf
                                                                                End With
                                                                            Next cnt3
                                                                        End If
                                                                    End With
                                                                    xdataassessment.Dispose()
                                                                End If
                                                                'export!
                                                                mysql = "SELECT * FROM EXPORT where fu_asmt_id='" & Replace(asmtid, "'", "''") & "'"
                                                                ' An assessment with no EXPORT row simply gets no
                                                                ' EXPORT block.
                                                                xdataassessment = OpenRecordset(mysql, QCDataConn)
                                                                If xdataassessment Is Nothing Then
                                                                    FuMsg("Cannot read EXPORT data:" & pubrecseterror)
                                                                    Exit Function
                                                                Else
                                                                    With xdataassessment
                                                                        If .Tables("BASE").Rows.Count > 0 Then
                                                                            For cnt3 = 0 To .Tables("BASE").Rows.Count - 1
                                                                                With .Tables("BASE")
                                                                                    theresults = theresults & Chr(9) & "<TABLE Name=EXPORT>" & vbCrLf
                                                                                    For cnt4 = 0 To .Columns.Count - 1
                                                                                        theresults = theresults & StrDup(2, Chr(9)) & "<" & .Columns(cnt4).ColumnName & ">" & .Rows(cnt3)(cnt4) & "</" & .Columns(cnt4).ColumnName & ">" & vbCrLf

                                                                                    Next cnt4
                                                                                    theresults = theresults & Chr(9) & "</TABLE>" & vbCrLf
                                                                                End With
                                                                            Next cnt3
                                                                        End If
                                                                    End With
                                                                    xdataassessment.Dispose()
                                                                End If
                                                            Next cnt1
                                                        End If
                                                    End With
                                                    xdatastay.Dispose()
                                                End If
                                                'end main assessment table loop
                                            End If
                                            'end main stay table loop
                                        Next z
                                    End If
                                End With

                            End If
                            xdatapatient.Dispose()
                            'end main patient table loop
                        Next x
                        'end facility loop
                        Write_export_trailer(theresults)
                    End If
                End With

            End If
            ' When no facility matched, theresults is still "" at this point, so the message below
            ' is shown and the result stays "ERROR".
            xdatafacility.Dispose()
            ' Only a non-empty result replaces "ERROR". Any failed read above exits early through
            ' Exit Function and therefore also returns "ERROR".
            If theresults = "" Then
                FuMsg("Exchange file not created.  No data to exchange.")
            Else
                Write_Exchange_Tables = theresults
            End If
        Catch ex As Exception
            ' Any exception during the walk, including an empty id array, gives a message and
            ' returns "ERROR", and the partly built text is discarded.
            FuMsg("Exchange file not created." & Err.Description)
            Exit Function

        End Try

    End Function


End Module
