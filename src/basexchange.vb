''' <summary>
''' Imports and writes a tag-based exchange file of facility, patient, stay, assessment,
''' cross-reference and review records. import_exchange_file reads the file line by line and
''' collects the lines between a "&lt;TABLE=...&gt;" line and its "&lt;/TABLE&gt;" line into one
''' block. Each block goes to import_exchange_format together with state shared by reference across
''' calls: the ignore-warnings choice, the add and update counters, the facility, patient, stay and
''' assessment ids of the latest blocks, a list of patients already seen, and the first imported
''' patient. Because STAY, ASSESSMENT, STAY_ASMT_XREF and EXPORT blocks use ids left by earlier
''' blocks, the order of blocks in the file decides which records get linked. write_exchange_file
''' saves text built by Write_Exchange_Tables, and the header and trailer helpers append the wrapper
''' that the import checks for.
''' </summary>
Module basexchange
    ''' <summary>
    ''' Handles one table block. It returns True when the block is dealt with (saved, skipped, or
    ''' declined by the user) and False when a lookup returns "ERROR", a save fails or an exception
    ''' is raised, which makes the caller stop the whole import.
    ''' </summary>
    Public Function import_exchange_format( _
        ByVal xmlset As String, ByVal table_name As String, ByRef ignorewarnings As Boolean, ByRef totalcntadd As Integer, ByRef totalcntupdate As Integer, _
       ByRef fu_facility_id As String, ByRef fu_patient_id As String, ByRef fu_mr_id As String, ByRef fu_asmt_id As String, _
       ByRef assessment_description As String, ByRef patient_list As String, ByRef first_import_hic As String, _
       ByRef first_import_lastname As String, ByRef reviewcntadd As Integer, ByRef reviewcntupdate As Integer) As Boolean
        'import structured files
        Dim block_handled As Boolean
        Dim record_state As String = ""
        Dim record_name As String = ""
        Dim record_id As String = ""
        Dim frmwarning As frmwarning
        ' Set when an existing record matched, so the save below updates the row named by
        ' where_clause instead of inserting a new one.
        Dim found_state As Boolean
        Dim where_clause As String = ""

        Dim xml_name As String = ""
        Dim xml_dob As String = ""
        Dim xml_gender As String = ""
        Dim xml_medicare_num As String = ""
        ' Stays False for CLAIM, for table names not listed below and for skipped assessments, so
        ' such blocks count as handled without anything being written.
        Dim saveprocess As Boolean

        Dim mstr_reason As String
        Dim sstr_reason As String
        Dim asmt_string As String
        Dim assessment_type As String
        Dim asmt_id As String
        ' Starts empty for every block and is passed to the assessment lookups; whatever it holds
        ' when a warning is built is shown as the reference date.
        Dim xml_reference_date As String = ""

        ' Extra XML elements that are added to the block on save, so the stored row carries the
        ' ids resolved here rather than ids from the file.
        Dim xmladdstring As String = ""

        Try

            'check if already exists if adding
            saveprocess = False
            ' Every block starts as unhandled; only the paths that reach the end of the Try or set
            ' this explicitly report success.
            block_handled = False
            found_state = False
            If table_name = "FACILITY" Then
                saveprocess = True
                record_state = basXML.GetXMLString(xmlset, "STATE_id")
                record_name = basXML.GetXMLString(xmlset, "NAME")
                ' The facility is matched by name and state. "ERROR" aborts the block, and an
                ' empty result means no match, so a new id is issued.
                record_id = Get_Facility_ID(record_name, record_state)
                If record_id = "ERROR" Then
                    Exit Try
                End If
                If record_id = "" Then
                    record_id = Get_next_FIID("F")
                    ' Written back by reference so that later STAY and ASSESSMENT blocks in the
                    ' same file attach to this facility.
                    fu_facility_id = record_id
                Else
                    fu_facility_id = record_id
                    ' The where clause names the existing row, and found_state routes the save to
                    ' an update.
                    where_clause = " fu_facility_ID='" & record_id & "'"
                    found_state = True
                    If ignorewarnings = False Then
                    End If
                End If
                xmladdstring = "<fu_facility_id>" & record_id & "</fu_facility_id>"

            ElseIf table_name = "PATIENT" Then
                saveprocess = True
                xml_name = basXML.GetXMLString(xmlset, "LAST_NAME")
                xml_gender = basXML.GetXMLString(xmlset, "GENDER")
                xml_dob = basXML.GetXMLString(xmlset, "DOB")
                xml_medicare_num = basXML.GetXMLString(xmlset, "MEDICARE_NUM")
                ' The caller clears both values before the file is read, so only the first patient
                ' block of this file fills them in.
                If first_import_lastname = "" And first_import_hic = "" Then
                    first_import_lastname = xml_name
                    first_import_hic = xml_medicare_num
                End If

                ' A patient matches on last name, gender, date of birth and Medicare number
                ' together.
                record_id = Get_Patient_ID(xml_name, xml_gender, xml_dob, xml_medicare_num)
                If record_id = "ERROR" Then
                    Exit Try
                ElseIf record_id = "" Then
                    record_id = Get_next_FIID("P")
                    fu_patient_id = record_id
                Else
                    ' The id is set before the duplicate check below, so later STAY blocks still
                    ' attach to this patient even when its data is skipped.
                    fu_patient_id = record_id
                    ' patient_list holds ids ending in ";". For example, with "7;9;" and record_id
                    ' "9", InStr finds "9;", and the block ends as handled with nothing saved, so
                    ' a patient's data is written once per file.
                    If InStr(patient_list, record_id & ";") > 0 Then
                        ' already processes this one
                        block_handled = True
                        Exit Try
                    End If
                    where_clause = " fu_patient_ID='" & record_id & "'"
                    found_state = True

                    If ignorewarnings = False Then
                    End If
                End If

                xmladdstring = "<fu_patient_id>" & record_id & "</fu_patient_id>"

                ' Both new and matched patients are appended, so any repeat of this patient later
                ' in the file is skipped.
                patient_list = patient_list & record_id & ";"
            ElseIf table_name = "STAY" Then
                saveprocess = True
                ' The stay is looked up by the facility and patient ids left by the latest
                ' FACILITY and PATIENT blocks.
                record_id = Get_Stay_ID(fu_facility_id, fu_patient_id)
                If record_id = "ERROR" Then Exit Try
                If record_id = "" Then
                    record_id = Get_next_FIID("S")
                    fu_mr_id = record_id
                Else
                    fu_mr_id = record_id
                    where_clause = " fu_mr_id='" & record_id & "'"
                    found_state = True
                End If
                ' The stay row gets the same id in both fu_mr_id and mr_id, plus its parent
                ' facility and patient ids.
                xmladdstring = "<fu_mr_id>" & record_id & "</fu_mr_id><mr_id>" & record_id & _
                "</mr_id><fu_patient_id>" & fu_patient_id & "</fu_patient_id><fu_facility_id>" & fu_facility_id & "</fu_facility_id>"

            ElseIf table_name = "CLAIM" Then
                'not allowed

            ElseIf table_name = "ASSESSMENT" Then
                mstr_reason = basXML.GetXMLString(xmlset, "ASMT_PRIMARY_REASON")
                sstr_reason = basXML.GetXMLString(xmlset, "ASMT_SECONDARY_REASON")
                asmt_string = basXML.GetXMLString(xmlset, "ASMT_STRING")

                ' GetAssessmentType picks one of three branches: CYVATRA, the CYVATRA30/SWB30
                ' family with suffixes _1 to _9, or SWB. A non-empty type matching none of them
                ' leaves saveprocess False and fu_asmt_id unchanged.
                assessment_type = GetAssessmentType(asmt_string)

                ' An unrecognised assessment string leaves saveprocess False, so nothing is
                ' written and nothing is counted, but the import continues. Its id is cleared, so
                ' the cross-reference and review blocks that follow it are skipped too.
                If assessment_type = "" Then
                    fu_asmt_id = ""
                    GoTo skip_assessment
                ElseIf assessment_type = "CYVATRA" Then
                    saveprocess = True
                    ' Each assessment family has its own lookup, taking the raw string, both
                    ' reasons and the current patient id.
                    asmt_id = Get_Assessment_ID_CYVATRA(asmt_string, mstr_reason, sstr_reason, fu_patient_id, xml_reference_date)
                    If asmt_id = "ERROR" Then Exit Try
                    If asmt_id = "" Then
                        asmt_id = Get_next_FIID("A")
                        fu_asmt_id = asmt_id
                    Else
                        fu_asmt_id = asmt_id
                        where_clause = " fu_asmt_ID='" & asmt_id & "'"
                        found_state = True
                        ' With warnings on, the user is asked first whether to update and then
                        ' asked again to confirm. Answering No ends the block as handled with
                        ' nothing saved and no count, so the import goes on.
                        If ignorewarnings = False Then
                            frmwarning = New frmwarning
                            ' The name and birth date are cut from fixed positions of the
                            ' assessment string: 18 characters from 167 (trimmed) and 8 from 189.
                            ' The text is kept by reference for the EXPORT block's warning.
                            assessment_description = "CYVATRA Assessment with Last Name=" & Trim(Mid(asmt_string, 167, 18)) & ", Birth Date=" & Mid(asmt_string, 189, 8) & ", Primary Reason For Assessment=" & mstr_reason & ", Special Reason for Assessment Code=" & sstr_reason & ", Reference Date=" & xml_reference_date
                            If frmwarning.Load_Form(assessment_description & " already exists.  Update this assessment with Exchange Data?", "Warning") = vbNo Then
                                block_handled = True
                                ' The form's pubignorewarnings value is copied back after every
                                ' dialog. Since ignorewarnings is passed by reference, it decides
                                ' whether later blocks in the file prompt at all.
                                ignorewarnings = frmwarning.pubignorewarnings
                                frmwarning = Nothing
                                Exit Try
                            End If
                            ignorewarnings = frmwarning.pubignorewarnings
                            frmwarning = Nothing
                            ' The confirming dialog is shown only if the first dialog left
                            ' warnings on.
                            If ignorewarnings = False Then
                                frmwarning = New frmwarning
                                If frmwarning.Load_Form("Are you sure you want to update the assessment data?", "Warning") = vbNo Then
                                    block_handled = True
                                    ignorewarnings = frmwarning.pubignorewarnings
                                    frmwarning = Nothing
                                    Exit Try
                                End If
                                ignorewarnings = frmwarning.pubignorewarnings
                                frmwarning = Nothing
                            End If
                        End If
                    End If
                    ' The same id fragment is used by all three assessment branches.
                    xmladdstring = "<fu_asmt_id>" & asmt_id & "</fu_asmt_id><fu_facility_id>" & fu_facility_id & "</fu_facility_id><fu_patient_id>" & _
                    fu_patient_id & "</fu_patient_id><asmt_id>" & asmt_id & "</asmt_id>"

                ElseIf assessment_type = "CYVATRA30" _
                Or assessment_type = "SWB30" _
                Or assessment_type = "CYVATRA30_1" _
                Or assessment_type = "SWB30_1" _
                Or assessment_type = "CYVATRA30_2" _
                Or assessment_type = "SWB30_2" _
                Or assessment_type = "CYVATRA30_3" _
                Or assessment_type = "SWB30_3" _
                Or assessment_type = "CYVATRA30_4" _
                Or assessment_type = "SWB30_4" _
                Or assessment_type = "CYVATRA30_5" _
                Or assessment_type = "SWB30_5" _
                Or assessment_type = "CYVATRA30_6" _
                Or assessment_type = "SWB30_6" _
                Or assessment_type = "CYVATRA30_7" _
                Or assessment_type = "SWB30_7" _
                Or assessment_type = "CYVATRA30_8" _
                Or assessment_type = "SWB30_8" _
                Or assessment_type = "CYVATRA30_9" _
                Or assessment_type = "SWB30_9" Then

                    saveprocess = True
                    ' This family uses its own lookup, and its description below reads the name
                    ' and birth date at positions 293 and 351 instead of 167 and 189.
                    asmt_id = Get_Assessment_ID_CYVATRA30(asmt_string, mstr_reason, sstr_reason, fu_patient_id, xml_reference_date)
                    If asmt_id = "ERROR" Then Exit Try
                    If asmt_id = "" Then
                        asmt_id = Get_next_FIID("A")
                        fu_asmt_id = asmt_id
                    Else
                        fu_asmt_id = asmt_id
                        where_clause = " fu_asmt_ID='" & asmt_id & "'"
                        found_state = True
                        If ignorewarnings = False Then
                            frmwarning = New frmwarning
                            assessment_description = "CYVATRA Assessment with Last Name=" & Trim(Mid(asmt_string, 293, 18)) & ", Birth Date=" & Mid(asmt_string, 351, 8) & ", Type of assessment: OBRA=" & mstr_reason & ", Type of assessment: PPS=" & sstr_reason & ", Assessment reference date=" & xml_reference_date
                            If frmwarning.Load_Form(assessment_description & " already exists.  Update this assessment with Exchange Data?", "Warning") = vbNo Then
                                block_handled = True
                                ignorewarnings = frmwarning.pubignorewarnings
                                frmwarning = Nothing
                                Exit Try
                            End If
                            ignorewarnings = frmwarning.pubignorewarnings
                            frmwarning = Nothing
                            If ignorewarnings = False Then
                                frmwarning = New frmwarning
                                If frmwarning.Load_Form("Are you sure you want to update the assessment data?", "Warning") = vbNo Then
                                    block_handled = True
                                    ignorewarnings = frmwarning.pubignorewarnings
                                    frmwarning = Nothing
                                    Exit Try
                                End If
                                ignorewarnings = frmwarning.pubignorewarnings
                                frmwarning = Nothing
                            End If
                        End If
                    End If
                    xmladdstring = "<fu_asmt_id>" & asmt_id & "</fu_asmt_id><fu_facility_id>" & fu_facility_id & "</fu_facility_id><fu_patient_id>" & _
                    fu_patient_id & "</fu_patient_id><asmt_id>" & asmt_id & "</asmt_id>"

                ElseIf assessment_type = "SWB" Then
                    saveprocess = True
                    ' SWB uses its own lookup but the same name and birth date positions as
                    ' CYVATRA.
                    asmt_id = Get_Assessment_ID_SWB(asmt_string, mstr_reason, sstr_reason, fu_patient_id, xml_reference_date)
                    If asmt_id = "ERROR" Then Exit Try
                    If asmt_id = "" Then
                        asmt_id = Get_next_FIID("A")
                        fu_asmt_id = asmt_id
                    Else
                        fu_asmt_id = asmt_id
                        where_clause = " fu_asmt_ID='" & asmt_id & "'"
                        found_state = True
                        If ignorewarnings = False Then
                            frmwarning = New frmwarning
                            assessment_description = "SWB Assessment with Last Name=" & Trim(Mid(asmt_string, 167, 18)) & ", Birth Date=" & Mid(asmt_string, 189, 8) & ", Primary Reasons For Assessment=" & mstr_reason & ", PPS Scheduled Assessments=" & sstr_reason & ", Reference Date=" & xml_reference_date
                            If frmwarning.Load_Form(assessment_description & " already exists.  Update this assessment with Exchange Data?", "Warning") = vbNo Then
                                block_handled = True
                                ignorewarnings = frmwarning.pubignorewarnings
                                frmwarning = Nothing
                                Exit Try
                            End If
                            ignorewarnings = frmwarning.pubignorewarnings
                            frmwarning = Nothing
                            If ignorewarnings = False Then
                                frmwarning = New frmwarning
                                If frmwarning.Load_Form("Are you sure you want to update the assessment data?", "Warning") = vbNo Then
                                    block_handled = True
                                    ignorewarnings = frmwarning.pubignorewarnings
                                    frmwarning = Nothing
                                    Exit Try
                                End If
                                ignorewarnings = frmwarning.pubignorewarnings
                                frmwarning = Nothing
                            End If
                        End If
                    End If
                    xmladdstring = "<fu_asmt_id>" & asmt_id & "</fu_asmt_id><fu_facility_id>" & fu_facility_id & "</fu_facility_id><fu_patient_id>" & _
                    fu_patient_id & "</fu_patient_id><asmt_id>" & asmt_id & "</asmt_id>"

                End If
            ElseIf table_name = "STAY_ASMT_XREF" Then
                'Reference Table
                If fu_asmt_id = "" Then GoTo skip_assessment
                ' Reached only when an assessment id is set; with none, the GoTo above leaves
                ' saveprocess False and the block is handled without writing.
                saveprocess = True
                ' The link is identified by the current assessment and stay ids.
                record_id = Get_Xref_ID(fu_asmt_id, fu_mr_id)
                If record_id = "ERROR" Then Exit Try
                If record_id = "" Then
                    ' A new link is added here and an existing one is left alone. Both paths leave
                    ' through Exit Try, so this table never reaches the generic save below. A failed
                    ' add leaves the block unhandled, which stops the import.
                    If Add_Assessment_Xref(fu_asmt_id, fu_mr_id) = False Then Exit Try
                    block_handled = True
                    Exit Try
                Else
                    block_handled = True
                    Exit Try
                End If
            ElseIf table_name = "EXPORT" Then
                ' A review needs an assessment from an earlier block; with none, the block is
                ' handled without writing.
                If fu_asmt_id = "" Then GoTo skip_assessment
                saveprocess = True
                ' Get_Export_ID takes a ready-made where fragment rather than separate ids.
                record_id = Get_Export_ID(" fu_asmt_id='" & fu_asmt_id & "' ")
                If record_id = "ERROR" Then Exit Try
                If record_id = "" Then
                    ' With no existing review, the jump passes over the warnings with found_state
                    ' still False, so the review is inserted.
                    GoTo skip_review
                End If
                where_clause = " fu_asmt_ID='" & fu_asmt_id & "'"
                found_state = True
                If ignorewarnings = False Then
                    frmwarning = New frmwarning
                    ' The description comes from the latest assessment block that matched an
                    ' existing record.
                    If frmwarning.Load_Form("Review for " & assessment_description & " already exists.  Update this review with Exchange Data?", "Warning") = vbNo Then
                        block_handled = True
                        ignorewarnings = frmwarning.pubignorewarnings
                        frmwarning = Nothing
                        Exit Try
                    End If
                    ignorewarnings = frmwarning.pubignorewarnings
                    frmwarning = Nothing
                    If ignorewarnings = False Then
                        frmwarning = New frmwarning
                        If frmwarning.Load_Form("Are you sure you want to update the Review data?", "Warning") = vbNo Then
                            block_handled = True
                            ignorewarnings = frmwarning.pubignorewarnings
                            frmwarning = Nothing
                            Exit Try
                        End If
                        ignorewarnings = frmwarning.pubignorewarnings
                        frmwarning = Nothing
                    End If
                End If
skip_review:

                ' QID joins the two ids with a hyphen: patient id 5 and assessment id 9 give
                ' "5-9".
                xmladdstring = "<fu_asmt_id>" & fu_asmt_id & "</fu_asmt_id><QID>" & fu_patient_id & "-" & fu_asmt_id & "</QID>"

            End If
skip_assessment:
            ' found_state picks update (False) with the where clause, or insert (True). Only
            ' ASSESSMENT and EXPORT saves are counted. FACILITY, PATIENT and STAY rows are saved
            ' but do not appear in the totals.
            If saveprocess = True Then
                If found_state Then
                    If update_insert_table_from_xml(table_name, xmlset, xmladdstring, False, where_clause) = False Then
                        Exit Try
                    End If
                    If table_name = "ASSESSMENT" Then
                        totalcntupdate = totalcntupdate + 1
                    ElseIf table_name = "EXPORT" Then
                        reviewcntupdate = reviewcntupdate + 1
                    End If

                Else
                    If update_insert_table_from_xml(table_name, xmlset, xmladdstring, True, where_clause) = False Then
                        Exit Try
                    End If
                    If table_name = "ASSESSMENT" Then
                        totalcntadd = totalcntadd + 1
                    ElseIf table_name = "EXPORT" Then
                        reviewcntadd = reviewcntadd + 1
                    End If

                End If
            End If

            ' Exit Try jumps past this line and keeps whatever block_handled was set to, so an
            ' early exit without setting it reports failure.
            block_handled = True

        Catch ex As Exception
            ' Any exception marks the block unhandled, which stops the import in the caller.
            block_handled = False
        End Try
        Return block_handled
    End Function
    ''' <summary>
    ''' Returns True when the whole file was read, even if nothing was imported, and False when the
    ''' format check fails, a block fails or an exception occurs.
    ''' </summary>
    Public Function import_exchange_file(ByVal filename As String, ByRef first_import_hic As String, ByRef first_import_lastname As String) As Boolean
        Dim import_state As Boolean
        ' The reader is opened before the Try, so an error opening the file reaches the caller
        ' instead of the message below.
        Dim sr As New IO.StreamReader(filename)
        Dim work As String
        Dim locstring As String = ""
        Dim block_handled As Boolean
        Dim totalcntnew As Integer
        Dim totalcntmodify As Integer
        Dim fu_facility_id As String = ""
        Dim fu_patient_id As String = ""
        Dim fu_mr_id As String = ""
        Dim fu_asmt_id As String = ""
        Dim processtable As Boolean
        ' Starts False, so the first existing record prompts; choices made in the dialogs then
        ' persist for the rest of the file.
        Dim ignorewarnings As Boolean
        Dim tablename As String = ""
        Dim xmlset As String = ""
        Dim assessment_description As String = ""
        Dim previous_first_hic As String = ""
        Dim previous_first_name As String = ""
        Dim patient_list As String = ""
        Dim cntlocal As Integer
        Dim exportdate As String = ""
        Dim cntreviewadd As Integer
        Dim cntreviewmodify As Integer


        ' The first-patient values are cleared so this file's first patient is recorded. The old
        ' values are restored whenever the import fails or imports no assessments.
        previous_first_hic = first_import_hic
        previous_first_name = first_import_lastname
        first_import_hic = ""
        first_import_lastname = ""

        Try
            Do
                ' ReadLine returns Nothing at end of file, and the loop test comes after the body,
                ' so the body also runs once for that Nothing.
                work = sr.ReadLine
                cntlocal = cntlocal + 1
                If cntlocal = 1 Then
                    ' first line; check if states QC exchange file
                    If UCase(Trim(work)) <> "<QCEXCHANGE>" Then
                        FuMsg("File does not appear to be a valid format (QC exchange format).  Cannot import.")
                        first_import_hic = previous_first_hic
                        first_import_lastname = previous_first_name
                        sr.Close()
                        Return import_state
                    End If
                End If
                ' "</TABLE>" does not contain "<TABLE" because of the slash, so closing lines fall
                ' through to the next test.
                If InStr(Trim(work), "<TABLE") > 0 Then
                    processtable = True
                    ' The table name is the text between the first "=" and the first ">", so
                    ' "<TABLE=PATIENT>" gives "PATIENT".
                    tablename = Mid(work, InStr(work, "=") + 1, InStr(work, ">") - InStr(work, "=") - 1)
                ElseIf InStr(Trim(work), "</TABLE>") > 0 Then
                    locstring = "Importing record for Table=" & tablename
                    SpeakOut(locstring)
                    block_handled = import_exchange_format(xmlset, tablename, ignorewarnings, totalcntnew, totalcntmodify, _
                    fu_facility_id, fu_patient_id, fu_mr_id, fu_asmt_id, assessment_description, patient_list, first_import_hic, first_import_lastname, cntreviewadd, cntreviewmodify)
                    processtable = False
                    ' Resetting to Nothing is enough, because & treats Nothing as an empty string
                    ' when the next block is built.
                    xmlset = Nothing
                    If block_handled = False Then
                        FuMsg("Exchange Import stopped.")
                        first_import_hic = previous_first_hic
                        first_import_lastname = previous_first_name
                        sr.Close()
                        Return import_state
                    End If

                ElseIf processtable = True Then
                    ' Block lines are kept whole and joined with CRLF, so the block text passed on
                    ' still contains the row's XML elements.
                    xmlset = xmlset & work & vbCrLf
                Else
                    ' Lines outside any block are header lines; the export date is the only thing
                    ' read from them.
                    If InStr(work, "<Export_Date>") > 0 Then exportdate = basXML.GetXMLString(work, "<Export_Date>")
                End If
            Loop While work IsNot Nothing

            ' Only the assessment counters decide this, so a file that adds only patients or
            ' reviews reports no data imported and restores the first-patient values.
            If (totalcntnew + totalcntmodify) = 0 Then
                FuMsg("Exchange complete.  No data imported")
                first_import_hic = previous_first_hic
                first_import_lastname = previous_first_name
            Else
                FuMsg("Exchange complete. " & vbCrLf & vbCrLf & "Number of total assessments imported =" & (totalcntnew + totalcntmodify) & vbCrLf & totalcntnew & " Added " & vbCrLf & totalcntmodify & " Updated" & vbCrLf & vbCrLf & "Number of total reviews imported =" & (cntreviewadd + cntreviewmodify) & vbCrLf & cntreviewadd & " Added " & vbCrLf & cntreviewmodify & " Updated")
            End If
            sr.Close()
            import_state = True

        Catch ex As Exception
            ' A read or processing error closes the reader and returns False without restoring the
            ' first-patient values.
            FuMsg("Exchange File " & filename & " could not be read:" & Err.Description)
            sr.Close()
            Return False
        End Try
        Return import_state
    End Function
    Public Sub write_exchange_file(ByVal ExchangeFile As String, ByVal FromExport As Boolean, ByVal assessment_id() As String)
        Dim outstring As String = ""
        Dim locCnt As Integer

        'exchange_file structure
        'Include Title, Header information
        'Loop - Table identified by <table>

        outstring = Write_Exchange_Tables(assessment_id, locCnt)
        ' On "ERROR" no file is written and this routine shows no message of its own.
        If outstring = "ERROR" Then
            Exit Sub
        End If
        'write the file
        save_text_file(ExchangeFile, outstring)
        ' The message wording follows the count: none, one assessment, or a plural.
        If locCnt = 0 Then
            FuMsg("Assessment File " & ExchangeFile & " created." & vbCrLf & vbCrLf & "No assessments were added to file.")
        ElseIf locCnt = 1 Then
            FuMsg("Assessment File " & ExchangeFile & " created." & vbCrLf & vbCrLf & locCnt & " assessment was added to file.")
        Else
            FuMsg("Assessment File " & ExchangeFile & " created." & vbCrLf & vbCrLf & locCnt & " assessments were added to file.")
        End If
    End Sub
    ''' <summary>
    ''' Appends to the caller's string. Its opening tag is the one the import checks for, and the
    ''' date (MM/dd/yyyy) and time (HH:mm:ss) come from Now, each element tab-indented on its own
    ''' line.
    ''' </summary>
    Public Sub Write_export_header(ByRef locstring As String)
        locstring = locstring & "<QCExchange>" & vbCrLf
        locstring = locstring & vbTab & "<Export_Type>CYVATRA</Export_Type>" & vbCrLf
        locstring = locstring & vbTab & "<Export_Date>" & Format(Now, "MM/dd/yyyy") & "</Export_Date>" & vbCrLf
        locstring = locstring & vbTab & "<Export_Time>" & Format(Now, "HH:mm:ss") & "</Export_Time>" & vbCrLf
        locstring = locstring & vbTab & "<Export_User>" & pubuserid & "</Export_User>" & vbCrLf
    End Sub
    ''' <summary>
    ''' Closes the wrapper with no newline after it.
    ''' </summary>
    Public Sub Write_export_trailer(ByRef locstring As String)
        locstring = locstring & "</QCExchange>"
    End Sub

End Module
