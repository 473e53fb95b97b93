' Opens bundled PDF manuals and forms from the application directory, choosing the file name from
' a section code or a record type. Three helpers answer small lookups: whether a diagnosis code is
' in a fixed excluded set, which item number a location code maps to, and which date field holds a
' record's reference date. Build_Review_String_from_collection walks a collection of field
' objects, preferring each adjudicated value over the original. It joins the formatted values into
' one string, turning marker fields into control characters.
Partial Module basreview

    Public Sub ViewRAIManual(ByVal section As String)
        ' Any runtime error below, including a failure to start the viewer, lands at errtrap and
        ' shows the same reader message.
        On Error GoTo errtrap

        Dim thefile As String
        ' "INTRO" maps to a fixed file name; any other section value, even an empty one, is
        ' inserted into the section name pattern and then checked for existence.
        If section = "INTRO" Then
            thefile = QualifyPath(My.Application.Info.DirectoryPath) & "CYVATRA 3 0 Chapter 3  Introduction.pdf"
        Else
            thefile = QualifyPath(My.Application.Info.DirectoryPath) & "CYVATRA 3.0 Chapter 3 Section " & section & ".PDF"
        End If
        If Not My.Computer.FileSystem.FileExists(thefile) Then
            MsgBox("Cannot find file " & thefile & ". Re-install the software.")
            Exit Sub
        End If
        ' UseShellExecute lets the shell open the path with the program associated with PDF files;
        ' Close and Dispose release only this process handle and leave the viewer running.
        Dim p As New Process
        With p.StartInfo
            .UseShellExecute = True
            .FileName = thefile
        End With
        p.Start()
        p.Close()
        p.Dispose()
        Exit Sub
errtrap:
        MsgBox("Adobe Acrobat Reader must be installed to view this file.")
    End Sub

    Public Sub ViewRAIForm(ByVal filename As String, ByVal thetype As String)
        On Error GoTo errtrap
        ' Base types need no suffix; each numbered variant _1 to _9 appends its own suffix, and
        ' any unlisted type keeps filename unchanged.
        If thetype = "CYVATRA30" Or thetype = "SWB30" Then

        ElseIf thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Then
            filename &= "_v1.00.6"
        ElseIf thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Then
            filename &= "_v1.10.4"
        ElseIf thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Then
            filename &= "_v1.11.2"
        ElseIf thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Then
            filename &= "_v1.12.0"
        ElseIf thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Then
            filename &= "_v1.13.0"
        ElseIf thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Then
            filename &= "_v1.14.1"
        ElseIf thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Then
            filename &= "_v1.15.0"
        ElseIf thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Then
            filename &= "_v1.16.1"
        ElseIf thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
            ' For the _9 variant the suffix also depends on pubversion: the two listed values
            ' select _v1.17.2, and any other value selects _v1.17.1.
            If pubversion = "9.13.00" Or pubversion = "9.13.01" Then
                filename &= "_v1.17.2"
            Else
                filename &= "_v1.17.1"
            End If

        End If
        ' Example: filename "form" with type "SWB30_1" opens "form_v1.00.6.pdf" from the
        ' application directory.
        Dim thefile As String = QualifyPath(My.Application.Info.DirectoryPath) & filename & ".pdf"
        If Not My.Computer.FileSystem.FileExists(thefile) Then
            MsgBox("Cannot find file " & thefile & ". Re-install the software.")
            Exit Sub
        End If
        Dim p As New Process
        With p.StartInfo
            .UseShellExecute = True
            .FileName = thefile
        End With
        p.Start()
        p.Close()
        p.Dispose()
        Exit Sub
errtrap:
        MsgBox("Adobe Acrobat Reader must be installed to view this file.")
    End Sub
    Public Function InvalidICD9(ByVal icd9code As String) As Boolean

        ' Starts as True so each early Exit Function reports the code as invalid; only a code
        ' passing all three checks reaches False.
        InvalidICD9 = True
        icd9code = Trim(icd9code)
        ' Position 1 means a prefix match, so any code beginning with V08 or 042, such as "042.1",
        ' is flagged.
        If InStr(icd9code, "V08") = 1 Then Exit Function
        If InStr(icd9code, "042") = 1 Then Exit Function
        ' Wrapping the list and the code in semicolons forces an exact entry match: "079.53" is
        ' flagged but "079.5" is not, and an empty code becomes ";;", which is absent, so it
        ' returns False.
        If InStr(";795.71;V08;042;079.51;079.52;079.53;079.54;079.55;079.56;079.57;079.58;079.59;", ";" & icd9code & ";") > 0 Then Exit Function
        InvalidICD9 = False
    End Function
    Public Function Get_P1b_item_number(ByVal location As String) As Integer
        ' The fourth character A to E picks item 1 to 5 for both the P1B and 38B prefixes, but
        ' item 5 exists only for P1B; any unlisted location returns the Integer default 0.
        If location = "P1BAA" Or location = "P1BAB" Or location = "38BAA" Or location = "38BAB" Then
            Get_P1b_item_number = 1
        ElseIf location = "P1BBA" Or location = "P1BBB" Or location = "38BBA" Or location = "38BBB" Then
            Get_P1b_item_number = 2
        ElseIf location = "P1BCA" Or location = "P1BCB" Or location = "38BCA" Or location = "38BCB" Then
            Get_P1b_item_number = 3
        ElseIf location = "P1BDA" Or location = "P1BDB" Or location = "38BDA" Or location = "38BDB" Then
            Get_P1b_item_number = 4
        ElseIf location = "P1BEA" Or location = "P1BEB" Then
            Get_P1b_item_number = 5
        End If
    End Function
    Public Function Get_ARD_Review(ByVal thetype As String, ByVal mvars As Collection) As String
        ' A record whose reason code matches no branch returns this empty string.
        Get_ARD_Review = ""
        Dim j As String
        ' For SWB the code in 11a chooses the date field: 00 or 11 use 10a, 06 or 07 use 15, and
        ' 09 uses 16.
        If thetype = "SWB" Then
            j = CStr(mvars.Item("11a").origval)
            If j = "00" Or j = "11" Then
                ' Appending "" turns a Nothing adjudicated value into an empty string, so the
                ' original value is used whenever no adjudication exists.
                If mvars.Item("10a").ajudval & "" <> "" Then
                    Get_ARD_Review = CStr(mvars.Item("10a").ajudval)
                Else
                    Get_ARD_Review = CStr(mvars.Item("10a").origval)
                End If
                ' Only an 8-character value goes to date_format; a value of any other length, such
                ' as 6 characters, is returned unchanged.
                If Len(Get_ARD_Review) <> 8 Then Exit Function
                Get_ARD_Review = date_format(Get_ARD_Review)
            ElseIf j = "06" Or j = "07" Then
                If mvars.Item("15").ajudval & "" <> "" Then
                    Get_ARD_Review = CStr(mvars.Item("15").ajudval)
                Else
                    Get_ARD_Review = mvars.Item("15").origval
                End If
                If Len(Get_ARD_Review) <> 8 Then Exit Function
                Get_ARD_Review = date_format(Get_ARD_Review)
            ElseIf j = "09" Then
                If mvars.Item("16").ajudval & "" <> "" Then
                    Get_ARD_Review = CStr(mvars.Item("16").ajudval)
                Else
                    Get_ARD_Review = mvars.Item("16").origval
                End If
                If Len(Get_ARD_Review) <> 8 Then Exit Function
                Get_ARD_Review = date_format(Get_ARD_Review)
            End If
        ElseIf thetype = "SWB30" Or thetype = "CYVATRA30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
            If mvars.Item("A2300").ajudval & "" <> "" Then
                Get_ARD_Review = CStr(mvars.Item("A2300").ajudval)
            Else
                Get_ARD_Review = mvars.Item("A2300").origval
            End If
            If Len(Get_ARD_Review) <> 8 Then Exit Function
            Get_ARD_Review = date_format(Get_ARD_Review)
        Else
            ' Every other type branches on AA8a: 00 to 05 and 10 use A3a, 06 to 08 use R4, and 09
            ' uses A4a.
            j = CStr(mvars.Item("AA8a").origval)
            If j = "00" Or j = "01" Or j = "02" Or j = "03" Or j = "04" Or j = "05" Or j = "10" Then
                If mvars.Item("A3a").ajudval & "" <> "" Then
                    Get_ARD_Review = CStr(mvars.Item("A3a").ajudval)
                Else
                    Get_ARD_Review = mvars.Item("A3a").origval
                End If
                If Len(Get_ARD_Review) <> 8 Then Exit Function
                Get_ARD_Review = date_format(Get_ARD_Review)
            ElseIf j = "06" Or j = "07" Or j = "08" Then
                If mvars.Item("R4").ajudval & "" <> "" Then
                    Get_ARD_Review = CStr(mvars.Item("R4").ajudval)
                Else
                    Get_ARD_Review = mvars.Item("R4").origval
                End If
                If Len(Get_ARD_Review) <> 8 Then Exit Function
                Get_ARD_Review = date_format(Get_ARD_Review)
            ElseIf j = "09" Then
                If mvars.Item("A4a").ajudval & "" <> "" Then
                    Get_ARD_Review = CStr(mvars.Item("A4a").ajudval)
                Else
                    Get_ARD_Review = mvars.Item("A4a").origval
                End If
                If Len(Get_ARD_Review) <> 8 Then Exit Function
                Get_ARD_Review = date_format(Get_ARD_Review)
            End If
        End If
    End Function
    Public Function Build_Review_String_from_collection(ByVal thetype As String, ByVal mvars As Collection, ByVal mvars_export_collection As Collection) As String

        Dim tstring As String, pos As Integer, tfield As String, treas As String
        Dim location_key As String
        Build_Review_String_from_collection = ""
        ' Any error in the loop, such as a key missing from mvars or an export collection with
        ' fewer than mvars.Count items, resets the result to empty and shows a message.
        On Error GoTo bad
        For pos = 1 To mvars.Count
            ' For SWB and the 3.0 types the export collection sets the output order; other types
            ' use mvars in its own order. Either way the location then keys into mvars.
            If thetype = "SWB" Or thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                location_key = CStr(mvars_export_collection.Item(pos).location)
            Else
                location_key = CStr(mvars.Item(pos).location)
            End If
            ' Fields whose newid is 0 add nothing to the string.
            If mvars.Item(location_key).newid = 0 Then GoTo notraise
            tfield = mvars.Item(location_key).ajudval & Nothing
            treas = mvars.Item(location_key).reason & Nothing
            ' Comparing a String to Nothing with = is also true for an empty string, so a blank
            ' adjudicated value falls back to origval.
            If tfield = Nothing Then
                tstring = Build_Review_String_value(mvars.Item(location_key).origval, mvars.Item(location_key).edittype, mvars.Item(location_key).length, thetype)
            Else
                tstring = Build_Review_String_value(tfield, mvars.Item(location_key).edittype, mvars.Item(location_key).length, thetype)
            End If

            ' Marker fields discard their formatted value: DATA_END becomes "%", CRG_RTN a
            ' carriage return, and DATA_END_INDICATOR, CR and LF a line feed.
            If Trim(mvars.Item(location_key).fieldname) = "DATA_END" Or Trim(mvars.Item(location_key).fieldname) = "DATA_END_INDICATOR" Or Trim(mvars.Item(location_key).fieldname) = "CRG_RTN" Or Trim(mvars.Item(location_key).fieldname) = "CR" Or Trim(mvars.Item(location_key).fieldname) = "CRG_RTN" Or Trim(mvars.Item(location_key).fieldname) = "LF" Then
                If Trim(mvars.Item(location_key).fieldname) = "DATA_END" Then
                    tstring = "%"
                ElseIf Trim(mvars.Item(location_key).fieldname) = "CRG_RTN" Then
                    tstring = Chr(13)
                Else
                    tstring = Chr(10)
                End If
            End If
            Build_Review_String_from_collection = Build_Review_String_from_collection & tstring

notraise:
        Next
        Exit Function
bad:
        Build_Review_String_from_collection = ""
        FuMsg("Could not build review string: " & Err.Description)
    End Function


End Module
