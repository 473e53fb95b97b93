' Fills, locks and totals a form-based calculator, and refreshes one row of a review ListView. The
' calculator has five groups of text boxes named by prefix (sp, oc, ph, re, psy) plus a digit.
' Digits 1–7 are entry rows, and 8 and 9 hold a count and a sum. Only the first three groups have
' parallel "g" boxes. Item codes come in pairs: pair k at indexes 2k and 2k+1 belongs to group k,
' and the pair's two codes govern boxes 8 and 9. The disable routine writes "N/A", and the summary
' and clear routines leave any box holding "N/A" untouched, so exclusions survive later
' recalculation and clearing.
Partial Module basloaddata
    ''' <summary>
    ''' Writes ten codes in group order, so the caller's array must reach index 9. SWB codes use the
    ''' "38B" prefix, and the other types use "P1B".
    ''' </summary>
    Public Sub Load_P1b_item_array(ByVal thetype As String, ByRef p1b_item_arr() As String)
        If thetype = "SWB" Then
            p1b_item_arr(0) = "38BAA"
            p1b_item_arr(1) = "38BAB"
        Else
            p1b_item_arr(0) = "P1BAA"
            p1b_item_arr(1) = "P1BAB"
        End If

        If thetype = "SWB" Then
            p1b_item_arr(2) = "38BBA"
            p1b_item_arr(3) = "38BBB"
        Else
            p1b_item_arr(2) = "P1BBA"
            p1b_item_arr(3) = "P1BBB"
        End If

        If thetype = "SWB" Then
            p1b_item_arr(4) = "38BCA"
            p1b_item_arr(5) = "38BCB"
        Else
            p1b_item_arr(4) = "P1BCA"
            p1b_item_arr(5) = "P1BCB"
        End If

        If thetype = "SWB" Then
            p1b_item_arr(6) = "38BDA"
            p1b_item_arr(7) = "38BDB"
        Else
            p1b_item_arr(6) = "P1BDA"
            p1b_item_arr(7) = "P1BDB"
        End If

        If thetype = "SWB" Then
            ' SWB has no fifth group, so its last pair is empty strings.
            p1b_item_arr(8) = ""
            p1b_item_arr(9) = ""
        Else
            p1b_item_arr(8) = "P1BEA"
            p1b_item_arr(9) = "P1BEB"
        End If

    End Sub
    ''' <summary>
    ''' Counts the entry rows 1–7 whose value is at least 15 and totals the rows. The count goes to
    ''' box 8 and the total to box 9 of the txtbox group. The group boxes are included only when
    ''' both dogroup and isgroupvar are True.
    ''' </summary>
    Public Sub Load_P1b_summary_values(ByVal theform As System.Windows.Forms.Form, ByVal txtbox As String, ByVal txtgroupbox As String, ByVal isgroupvar As Boolean, ByVal dogroup As Boolean)
        Dim i As Integer
        Dim counter As Integer
        Dim sum_count As Long
        Dim wsum As Double

        Dim gsum As Double
        Dim foundvalue As Boolean
        Dim tb1 As TextBox
        Dim gb1 As TextBox
        If dogroup And isgroupvar Then
            For i = 0 To 6
                tb1 = theform.Controls(txtbox & CType(i + 1, String))
                gb1 = theform.Controls(txtgroupbox & CType(i + 1, String))
                ' A row counts when its own and group values add up to at least 15, so 10 and 5
                ' count. Val of empty or non-numeric text is 0.
                If Val(tb1.Text) + Val(gb1.Text) >= 15 Then
                    counter = counter + 1
                End If
                If tb1.Text <> "" Or gb1.Text <> "" Then
                    foundvalue = True
                End If
                wsum = wsum + Val(tb1.Text)
                gsum = gsum + Val(gb1.Text)
            Next i
            ' Example with own total 30: a group total of 8 is at most 10, giving 38. A group
            ' total of 20 gives Int(30*4/3) = 40. With own total 0 and group total 20, the result
            ' is Int(20/4) = 5. Both totals at 0 give 0.
            If gsum <= wsum / 3 Then
                sum_count = gsum + wsum
            Else
                If wsum > 0 Then
                    sum_count = Int(wsum * (4 / 3))
                Else
                    sum_count = Int(gsum / 4)
                End If
            End If
        Else
            For i = 0 To 6
                tb1 = theform.Controls(txtbox & CType(i + 1, String))
                ' A row counts only when it holds text whose numeric value is at least 15.
                If tb1.Text <> "" And Val(tb1.Text) >= 15 Then
                    counter = counter + 1
                End If
                If tb1.Text <> "" Then foundvalue = True
                ' Adding the Double from Val into the Long rounds the running total to a whole
                ' number on every row.
                sum_count = sum_count + Val(tb1.Text)
            Next i
        End If

        ' The Enabled state of row 1 stands for the whole group when deciding whether boxes 8 and
        ' 9 are shown.
        tb1 = theform.Controls(txtbox & "1")
        gb1 = theform.Controls(txtbox & "8")
        If gb1.Text <> "N/A" Then
            ' A count of 0 is shown as "0" only if some row has text. Otherwise box 8 is blanked,
            ' as it is for a disabled group.
            If Not tb1.Enabled Or (counter = 0 And Not foundvalue) Then
                gb1.Text = ""
            Else
                gb1.Text = counter & ""
            End If
        End If

        gb1 = theform.Controls(txtbox & "9")
        If gb1.Text <> "N/A" Then
            If Not tb1.Enabled Or (sum_count = 0 And Not foundvalue) Then
                gb1.Text = ""
            Else
                ' Totals above 9999 are shown as "9999", so 12000 displays as 9999.
                If sum_count > 9999 Then gb1.Text = "9999" Else gb1.Text = sum_count & ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' A clearitem of -1 clears all five groups, and 0–4 clears just that group. Only rows 1–7 and
    ''' their group boxes are emptied, and boxes 8 and 9 keep their values.
    ''' </summary>
    Public Sub Clear_P1B_Calculator_cells(ByRef theform As System.Windows.Forms.Form, ByVal clearitem As Integer)
        Dim j As Integer
        Dim i As Integer
        Dim tb As TextBox
        Dim ctrlname As String = ""
        Dim ctrlname2 As String = ""
        Dim startitem As Integer
        Dim enditem As Integer
        If clearitem = -1 Then
            startitem = 0
            enditem = 4
        Else
            startitem = clearitem
            enditem = clearitem
        End If
        For j = startitem To enditem
            Select Case j
                Case 0
                    ctrlname = "txt_sp"
                    ctrlname2 = "txt_gsp"
                Case 1
                    ctrlname = "txt_oc"
                    ctrlname2 = "txt_goc"
                Case 2
                    ctrlname = "txt_ph"
                    ctrlname2 = "txt_gph"
                Case 3
                    ctrlname = "txt_re"
                Case 4
                    ctrlname = "txt_psy"
            End Select
            For i = 0 To 6
                tb = theform.Controls(ctrlname & CType(i + 1, String))
                If tb.Text <> "N/A" Then
                    tb.Text = ""
                End If
                ' Only groups 0–2 (sp, oc, ph) have group boxes.
                If j < 3 Then
                    tb = theform.Controls(ctrlname2 & CType(i + 1, String))
                    If tb.Text <> "N/A" Then
                        tb.Text = ""
                    End If
                End If
            Next i
        Next j
    End Sub
    ''' <summary>
    ''' Builds a state for each of the ten item codes and applies it to boxes 8 and 9 of each group.
    ''' State 0 leaves a code active, 1 marks it excluded with "N/A", and 2 blanks it. Returns True,
    ''' or shows a message and returns False on any exception, such as a code missing from mvars.
    ''' </summary>
    Public Function Load_Disable_P1B_Calculator_from_arrays(ByVal thetype As String, ByVal itemnumber As Integer, ByVal mvars As Collection, ByRef theform As System.Windows.Forms.Form, ByVal dogroup As Boolean, ByVal dosingleitem As Boolean) As Boolean
        Dim j As Integer
        Dim i As Integer
        Dim m(9) As Integer
        Dim tb As TextBox
        Dim btn As Button
        Dim lbl As Label
        Dim ctrlname As String = ""
        Dim ctrlname2 As String = ""
        Dim btnname As String = ""
        Dim lblname As String = ""
        Dim what_to_do1, what_to_do2 As Integer
        Dim sametext_item As String = ""
        Try
            ' In single-item mode every code starts at 2 except the pair for itemnumber 1–5. Any
            ' other itemnumber leaves all ten at 2.
            If dosingleitem Then
                For j = 0 To 9
                    m(j) = 2
                Next j
                If itemnumber = 1 Then
                    m(0) = 0 : m(1) = 0
                ElseIf itemnumber = 2 Then
                    m(2) = 0 : m(3) = 0
                ElseIf itemnumber = 3 Then
                    m(4) = 0 : m(5) = 0
                ElseIf itemnumber = 4 Then
                    m(6) = 0 : m(7) = 0
                ElseIf itemnumber = 5 Then
                    m(8) = 0 : m(9) = 0
                End If
            End If

            ' Runs after the single-item step, so an excluded code becomes 1 even when it was
            ' marked 2.
            If thetype = "SWB" Then
                If mvars.Item("38BAA").include_var_base = False Then m(0) = 1
                If mvars.Item("38BAB").include_var_base = False Then m(1) = 1
                If mvars.Item("38BBA").include_var_base = False Then m(2) = 1
                If mvars.Item("38BBB").include_var_base = False Then m(3) = 1
                If mvars.Item("38BCA").include_var_base = False Then m(4) = 1
                If mvars.Item("38BCB").include_var_base = False Then m(5) = 1
                If mvars.Item("38BDA").include_var_base = False Then m(6) = 1
                If mvars.Item("38BDB").include_var_base = False Then m(7) = 1
                ' SWB has no fifth group, so its pair is always excluded.
                m(8) = 1
                m(9) = 1
            Else
                If mvars.Item("P1BAA").include_var_base = False Then m(0) = 1
                If mvars.Item("P1BAB").include_var_base = False Then m(1) = 1
                If mvars.Item("P1BBA").include_var_base = False Then m(2) = 1
                If mvars.Item("P1BBB").include_var_base = False Then m(3) = 1
                If mvars.Item("P1BCA").include_var_base = False Then m(4) = 1
                If mvars.Item("P1BCB").include_var_base = False Then m(5) = 1
                If mvars.Item("P1BDA").include_var_base = False Then m(6) = 1
                If mvars.Item("P1BDB").include_var_base = False Then m(7) = 1
                If mvars.Item("P1BEA").include_var_base = False Then m(8) = 1
                If mvars.Item("P1BEB").include_var_base = False Then m(9) = 1
            End If

            ' j walks the pairs. m(j) drives box 8 and m(j+1) drives box 9 of group j/2.
            For j = 0 To 9 Step 2
                Select Case j
                    Case 0
                        ctrlname = "txt_sp"
                        ctrlname2 = "txt_gsp"
                        btnname = "btn_sp"
                        lblname = "lbl_sp4"
                    Case 2
                        ctrlname = "txt_oc"
                        ctrlname2 = "txt_goc"
                        btnname = "btn_oc"
                        lblname = "lbl_oc4"
                    Case 4
                        ctrlname = "txt_ph"
                        ctrlname2 = "txt_gph"
                        btnname = "btn_ph"
                        lblname = "lbl_ph4"
                    Case 6
                        ctrlname = "txt_re"
                        btnname = "btn_re"
                    Case 8
                        ctrlname = "txt_psy"
                        btnname = "btn_psy"
                End Select

                ' Example: itemnumber 2 with "P1BCA" excluded gives m(4)=1 and m(5)=2 for the ph
                ' group. Box 8 shows "N/A", box 9 is blank, and both are disabled.
                what_to_do1 = m(j) : what_to_do2 = m(j + 1)
                If what_to_do1 = 1 Then
                    tb = theform.Controls(ctrlname & "8")
                    tb.Text = "N/A"
                    tb.Enabled = False
                End If
                If what_to_do2 = 1 Then
                    tb = theform.Controls(ctrlname & "9")
                    tb.Text = "N/A"
                    tb.Enabled = False
                End If
                If what_to_do1 = 2 Then
                    tb = theform.Controls(ctrlname & "8")
                    tb.Text = ""
                    tb.Enabled = False
                End If
                If what_to_do2 = 2 Then
                    tb = theform.Controls(ctrlname & "9")
                    tb.Text = ""
                    tb.Enabled = False
                End If
                ' The button and rows 1–7 are locked only when neither code of the pair is active.
                ' In that case the row text follows the first code's state.
                If what_to_do1 <> 0 And what_to_do2 <> 0 Then
                    btn = theform.Controls(btnname)
                    btn.Enabled = False
                    For i = 0 To 6
                        tb = theform.Controls(ctrlname & CType(i + 1, String))
                        If what_to_do1 = 1 Then tb.Text = "N/A"
                        If what_to_do1 = 2 Then tb.Text = ""
                        tb.Enabled = False
                        ' The matching group box copies the text just written, either "N/A" or
                        ' blank.
                        sametext_item = tb.Text
                        If j < 6 Then
                            tb = theform.Controls(ctrlname2 & CType(i + 1, String))
                            tb.Text = sametext_item
                            tb.Enabled = False
                        End If
                    Next i
                End If

                ' Without grouping, the group label and group boxes are hidden, keeping any "N/A".
                ' For j of 6 and 8 the Select Case sets no lblname or ctrlname2, so the names from
                ' the j=4 pass are reused.
                If Not dogroup Then
                    lbl = theform.Controls(lblname)
                    lbl.Visible = False
                    For i = 0 To 6
                        tb = theform.Controls(ctrlname2 & CType(i + 1, String))
                        If tb.Text <> "N/A" Then
                            tb.Text = ""
                        End If
                        tb.Visible = False
                    Next i
                End If
            Next j
            Return True
        Catch ex As Exception
            basSpeak.FuMsg("Could not disable items: " & Err.Description)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Copies stored values into rows 1–7, indexed as (row, group). The detail array needs 7 rows
    ''' and 5 columns, and the group array needs at least 3 columns. Existing "N/A" text is
    ''' overwritten here.
    ''' </summary>
    Public Sub Load_P1B_Calculator_from_arrays(ByRef theform As System.Windows.Forms.Form, ByVal p1b_detail_arr(,) As String, ByVal p1b_group_detail_arr(,) As String)
        Dim i As Integer
        Dim j As Integer
        Dim tb As TextBox
        Dim ctrlname As String = ""
        Dim ctrlname2 As String = ""
        For j = 0 To 4
            Select Case j
                Case 0
                    ctrlname = "txt_sp"
                    ctrlname2 = "txt_gsp"
                Case 1
                    ctrlname = "txt_oc"
                    ctrlname2 = "txt_goc"
                Case 2
                    ctrlname = "txt_ph"
                    ctrlname2 = "txt_gph"
                Case 3
                    ctrlname = "txt_re"
                Case 4
                    ctrlname = "txt_psy"
            End Select
            For i = 0 To 6
                tb = theform.Controls(ctrlname & CType(i + 1, String))
                tb.Text = p1b_detail_arr(i, j)
                If j < 3 Then
                    tb = theform.Controls(ctrlname2 & CType(i + 1, String))
                    tb.Text = p1b_group_detail_arr(i, j)
                End If
            Next i
        Next j
    End Sub
    ''' <summary>
    ''' Formats the stored adjudicated value according to the edit type and thetype, then writes
    ''' value, match text, reason and notes flag into columns 3–6 of ListView row index. On any
    ''' exception it shows a message and returns False.
    ''' </summary>
    Public Function Update_Review_List(ByVal index As Integer, ByVal newid As Integer, ByVal locedittype As Integer, ByRef mvars As Collection, ByRef listview1 As System.Windows.Forms.ListView, ByVal reason_collection As Collection, ByVal thetype As String) As Boolean
        Dim tempdata_val As String = ""
        Dim display_val As String = ""
        Dim match_val As String = ""
        Dim item_reason As String = ""
        Dim item_notes As String = ""
        Dim display_reason As String = ""

        Try
            If locedittype = 2 Then
                ' Edit type 2 maps "1", "0", "-" and "@" to display words. Any other value shows
                ' blank.
                tempdata_val = mvars(newid).ajudval
                If tempdata_val = "1" Then
                    tempdata_val = "Yes"
                ElseIf tempdata_val = "0" Then
                    tempdata_val = "No"
                ElseIf tempdata_val = "-" Then
                    tempdata_val = "- UTD"
                ElseIf tempdata_val = "@" Then
                    tempdata_val = "BLANK"
                Else
                    tempdata_val = ""
                End If
            Else
                tempdata_val = mvars(newid).ajudval
                ' For this family of types, only certain special values go through the item
                ' lookup, and plain entries are shown raw.
                If thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" _
                        Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" _
                        Or thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" _
                        Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                    'answer lookup differently. Not enumber first
                    If tempdata_val & "" = "" Or tempdata_val = "@" Then
                    ElseIf locedittype = 1 Then 'enumber
                        ' Get_Item_Lookup hands back the raw value when the item has no lookup
                        ' entry for it.
                        tempdata_val = Get_Item_Lookup(mvars, newid, tempdata_val)
                    ElseIf locedittype = 7 Then  'elocator 5
                        If tempdata_val = "-" Or tempdata_val = "^" Or tempdata_val = "99" Then
                            tempdata_val = Get_Item_Lookup(mvars, newid, tempdata_val)
                        End If
                    ElseIf locedittype = 10 Then  'clocator 5
                        If tempdata_val = "-" Or tempdata_val = "^" Or tempdata_val = "--------" Then
                            tempdata_val = Get_Item_Lookup(mvars, newid, tempdata_val)
                        Else
                            If Len(Trim(tempdata_val)) = 4 Then
                                '9999
                            ElseIf Len(Trim(tempdata_val)) = 6 Then
                                ' A six-character value is read as four digits then two, so
                                ' "123456" becomes "56/1234".
                                tempdata_val = Mid(tempdata_val, 5, 2) & "/" & Mid(tempdata_val, 1, 4)
                            ElseIf Len(Trim(tempdata_val)) = 8 Then
                                ' An eight-character value is reordered, so "12345678" becomes
                                ' "56/78/1234".
                                tempdata_val = Mid(tempdata_val, 5, 2) & "/" & Mid(tempdata_val, 7, 2) & "/" & Mid(tempdata_val, 1, 4)
                            End If
                        End If
                    ElseIf locedittype = 18 Then  'elocator 6
                        If tempdata_val = "-" Or tempdata_val = "^" Or tempdata_val = "+" Then
                            tempdata_val = Get_Item_Lookup(mvars, newid, tempdata_val)
                        End If
                    ElseIf locedittype = 6 Then  'efrequency
                        tempdata_val = Get_Item_Lookup(mvars, newid, tempdata_val)
                        ' Any caret left in the looked-up text is removed.
                        tempdata_val = Replace(tempdata_val, "^", "")
                    End If
                Else
                    ' For all other types, non-empty values of edit types 1 and 7 always go
                    ' through the lookup.
                    If tempdata_val & "" <> "" And (locedittype = 1 Or locedittype = 7) Then 'enumber
                        tempdata_val = Get_Item_Lookup(mvars, newid, tempdata_val)
                    ElseIf locedittype = 10 Then 'cLocator
                        ' Comparing a String with Nothing treats Nothing as empty, so empty values
                        ' skip formatting. Only eight-character values are reordered.
                        If tempdata_val <> Nothing And Len(tempdata_val) = 8 Then
                            tempdata_val = Mid(tempdata_val, 5, 2) & "/" & Mid(tempdata_val, 7, 2) & "/" & Mid(tempdata_val, 1, 4)
                            ' If the reordered text is not a valid month-first date, the raw
                            ' stored value is restored.
                            If Not IsMonthFirstDate(tempdata_val) Then
                                tempdata_val = mvars(newid).ajudval
                            End If
                        End If
                    End If
                End If

            End If

            'set any special strings
            If mvars(newid).disabled = True Then
                ' A disabled item shows "DISABLED" whatever its value. A value still left as "@"
                ' after formatting shows "BLANK".
                tempdata_val = "DISABLED"
            ElseIf tempdata_val = "@" Then
                tempdata_val = "BLANK"
            End If

            match_val = basreview.Build_Match_Text(newid, mvars, True, True)
            item_reason = mvars(newid).reason

            If item_reason <> Nothing Then
                ' The stored reason code is replaced by its lookup text, or kept as is when the
                ' collection has no such key.
                item_reason = Get_Reason_Lookup(reason_collection, item_reason)
            End If

            ' Concatenating Nothing yields the notes text itself, so any non-empty notes show
            ' "Yes".
            If mvars(newid).notes & Nothing <> Nothing Then
                item_notes = "Yes"
            Else
                item_notes = ""
            End If

            ' The ListView row must have at least seven subitems. Otherwise the exception is
            ' caught and False is returned.
            listview1.Items(index).SubItems(3).Text = tempdata_val
            listview1.Items(index).SubItems(4).Text = match_val
            listview1.Items(index).SubItems(5).Text = item_reason
            listview1.Items(index).SubItems(6).Text = item_notes
            Return True
        Catch ex As Exception
            Update_Review_List = False
            basSpeak.FuMsg("Could not update review list: " & Err.Description)
        End Try
    End Function
    ''' <summary>
    ''' Returns the reason entry's value1. Any failure, such as an unknown key, returns the reason
    ''' code unchanged.
    ''' </summary>
    Public Function Get_Reason_Value(ByVal reason_collection As Collection, ByVal reason As String) As String

        Try
            Return reason_collection.Item(reason).value1
        Catch ex As Exception
            Return reason
        End Try
    End Function
    ''' <summary>
    ''' Same fallback as Get_Reason_Value, but returns golookup. Update_Review_List uses it for the
    ''' reason column.
    ''' </summary>
    Public Function Get_Reason_Lookup(ByVal reason_collection As Collection, ByVal reason As String) As String

        Try
            Return reason_collection.Item(reason).golookup
        Catch ex As Exception
            Return reason
        End Try
    End Function
    ''' <summary>
    ''' An Integer index into a Collection is positional and 1-based. The item's lookup is then
    ''' keyed by the value itself, and any failure returns the value unchanged.
    ''' </summary>
    Public Function Get_Item_Lookup(ByVal mvars As Collection, ByVal index As Integer, ByVal item_value As String) As String

        Try

            Return mvars.Item(index).lookup(item_value).golookup

        Catch ex As Exception
            Return item_value
        End Try
    End Function

End Module
