Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module basreview
	
	''' <summary>
	''' Sizes the item list columns by two factors: screen width relative to 800 pixels, and how
	''' much wider "Match" renders at pubFontSize than at 8 points. The list view needs at least
	''' seven columns.
	''' </summary>
	Public Sub ResizeItemListView(ByRef listview1 As System.Windows.Forms.ListView)
		
		Dim tmplbl As System.Windows.Forms.Label
		Dim tmpwdth As Integer
		Dim origwdth As Integer
		Dim tmpRatio As Double
		Dim colscale As Double
		Dim curwidth As Integer
		
		tmplbl = New System.Windows.Forms.Label
		tmplbl.Font = New System.Drawing.Font(tmplbl.Font.Name, 8, FontStyle.Regular)
		AutoSizeControl(tmplbl, 0, "Match")
		origwdth = tmplbl.Width
		tmplbl.Font = New System.Drawing.Font(tmplbl.Font.Name, pubFontSize, FontStyle.Regular)
		AutoSizeControl(tmplbl, 0, "Match")
		tmpwdth = tmplbl.Width
		tmpRatio = Screen.PrimaryScreen.Bounds.Width / 800
		' On a 1280-pixel screen the screen ratio is 1.6. If "Match" is 30 pixels at 8 points and
		' 36 at pubFontSize, the factor is 1.2 × 1.6 = 1.92, so column 1 gets CInt(1.92 × 210) =
		' 403.
		colscale = tmpwdth / origwdth * tmpRatio
		' Columns 0 and 4 fit their header text and are then scaled by the screen ratio only, not
		' by font size.
		listview1.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.HeaderSize)
		listview1.Columns(0).Width = listview1.Columns(0).Width * tmpRatio
		curwidth = CInt(colscale * 210)
		listview1.Columns(1).Width = curwidth
		curwidth = CInt(colscale * 170)
		listview1.Columns(2).Width = curwidth
		curwidth = CInt(colscale * 150)
		listview1.Columns(3).Width = curwidth
		listview1.AutoResizeColumn(4, ColumnHeaderAutoResizeStyle.HeaderSize)
		listview1.Columns(4).Width = listview1.Columns(4).Width * tmpRatio
		curwidth = CInt(colscale * 100)
		listview1.Columns(5).Width = curwidth
		' Column 6 copies the final width of column 4, so this must stay after column 4 is scaled.
		listview1.Columns(6).Width = listview1.Columns(4).Width

	End Sub
	
	''' <summary>
	''' Returns "" for id 0, and "Yes" when the item has neither an adjudicated value nor a reason.
	''' Otherwise returns "Yes" or "No" for original against adjudicated. newid is a 1-based
	''' position in mvars.
	''' </summary>
	Public Function Build_Match_Text(ByVal newid As Integer, ByRef mvars As Collection, ByVal complete_on_filter As Boolean, ByVal review_mark_complete As Boolean) As String
		
		'   -- this module will determine the whether the original variable
		'      has been matched on data entry.
		'   -- when variables are compared on data entry, indicate whether
		'      marked equals original or abstracted versus original
		
		' determine whether the record needs to be compared
		
		Dim mobase As Boolean
		Dim moaud As Boolean
		Dim origval As String
		Dim ajval As String
		Dim moan As Boolean
		Dim matchcnt As Boolean
		
		If newid = 0 Then
			Build_Match_Text = ""
			Exit Function
		End If
		
		'UPGRADE_WARNING: Couldn't resolve default property of object mvars().include_var_base. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If complete_on_filter Then
			mobase = True
		ElseIf mvars.Item(newid).include_var_base = True Then 
			mobase = True
		End If
		
		'UPGRADE_WARNING: Couldn't resolve default property of object mvars().ajudval. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object mvars().reason. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If mvars.Item(newid).ajudval <> Nothing Or mvars.Item(newid).reason <> Nothing Then
			moaud = True
		End If
		
		If Not moaud Then
			Build_Match_Text = "Yes"
			Exit Function
		End If
		
		'UPGRADE_WARNING: Couldn't resolve default property of object mvars().origval. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		origval = UCase(Trim(mvars.Item(newid).origval))
		'UPGRADE_WARNING: Couldn't resolve default property of object mvars().ajudval. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ajval = UCase(Trim(mvars.Item(newid).ajudval))
		
		' "@" is treated as blank on both sides, so "@" against an empty value matches.
		If origval = "@" Then
			origval = vbNullString
		End If
		If ajval = "@" Then
			ajval = vbNullString
		End If
		
		'   -- equate tests for lack of data
		If origval = ajval Then
			matchcnt = True
		Else
			'UPGRADE_WARNING: Couldn't resolve default property of object mvars().edittype. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If mvars.Item(newid).edittype = 7 Then
				
				'      -- evaluate to 'no' for differences in numeric precision...
				If IsNumeric(origval) And IsNumeric(ajval) Then
					' For edit type 7, numbers that differ only in form, such as "5" and "5.00",
					' count as a match.
					If Val(origval) = Val(ajval) Then
						matchcnt = True
					End If
				End If
			End If
		End If
		
		If matchcnt Then
			Build_Match_Text = "Yes"
		Else
			Build_Match_Text = "No"
		End If
	End Function
	''' <summary>
	''' Decides whether an item is shown under the current filters. Field and form lists are
	''' ";"-separated and must start and end with ";" (for example ";12;40;"), because each entry is
	''' searched as ";key;". A mismatch filter overrides the field and form filters.
	''' </summary>
	Public Function Get_valid_variable(ByVal thetype As String, ByRef mvars As Collection, ByVal newid As Integer, ByVal filter_fieldnames As String, ByVal incfn As Boolean, ByVal filter_forms As String, ByVal incfr As Boolean, ByVal filter_mismatch As String, ByVal incmm As Boolean, ByVal filter_all_variables As Boolean, ByVal export_order As Integer) As Boolean
		
		' Errors are skipped. If the item cannot be read, moincvar keeps its default of False.
		On Error Resume Next
		Dim matchadj As String
		Dim matchq As String
		Dim matchq_action As String
		Dim matchadj_action As String
		Dim typ_selection As String
		Dim form_selection As String
		Dim field_selection As String
		Dim adj_selection As String
		Dim moincvar As Boolean
		Dim returnval As Boolean
		
		typ_selection = vbNullString
		form_selection = vbNullString
		field_selection = vbNullString
		adj_selection = vbNullString
		'UPGRADE_WARNING: Couldn't resolve default property of object mvars().include_var_base. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		moincvar = mvars.Item(newid).include_var_base
		
		' "ALLVARS" shows every item before any other filter is applied, including the mismatch
		' filter.
		If filter_fieldnames = "ALLVARS" Then
			Get_valid_variable = True
			Exit Function
		End If
		
		Dim applydiff As Boolean
		applydiff = False
		
		'   -- first, test for the type
		If filter_fieldnames <> vbNullString Then
			' For these types the field list holds itm_mstr_key values; for all other types it
			' holds item ids. Codes: "I" listed in an include list, "E" listed in an exclude list,
			' "D" missing from an include list.
			If thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
				'UPGRADE_WARNING: Couldn't resolve default property of object mvars().itm_mstr_key. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If InStr(filter_fieldnames, ";" & mvars.Item(newid).itm_mstr_key & ";") > 0 Then
					If incfn Then
						typ_selection = "I"
					Else
						typ_selection = "E"
					End If
				Else
					If incfn Then
						typ_selection = "D"
					End If
				End If
			Else
				If InStr(filter_fieldnames, ";" & newid & ";") > 0 Then
					If incfn Then
						typ_selection = "I"
					Else
						typ_selection = "E"
					End If
				Else
					If incfn Then
						typ_selection = "D"
					End If
				End If
			End If
		End If
		
		'   -- test form
		If filter_forms <> vbNullString Then
			'UPGRADE_WARNING: Couldn't resolve default property of object mvars().screen. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If InStr(filter_forms, ";" & mvars.Item(newid).screen & ";") > 0 Then
				If incfr Then
					form_selection = "I"
				Else
					form_selection = "E"
				End If
			Else
				If incfr Then
					form_selection = "D"
				End If
			End If
		End If
		
		' Any non-empty mismatch filter returns here. Only items whose original and adjudicated
		' values differ pass, and the field and form results are ignored.
		If filter_mismatch <> vbNullString Then
			matchadj = Build_Match_Text(newid, mvars, True, True)
			If UCase(matchadj) = "NO" Then
				Get_valid_variable = True
			Else
				Get_valid_variable = False
			End If
			Exit Function
		End If
		
		'   -- put it all together
		If typ_selection = "I" Or typ_selection = "D" Or form_selection = "I" Or form_selection = "D" Then
			If typ_selection = "I" Or form_selection = "I" Then
				If filter_all_variables Then
					returnval = True
				Else
					returnval = moincvar
				End If
			Else
				returnval = False
			End If
		Else
			returnval = moincvar
		End If
		
		If returnval = True Then
			If adj_selection = "I" Then
				returnval = True
			ElseIf adj_selection <> vbNullString Then 
				returnval = False
			End If
		End If
		
		' An exclude hit overrides every result above.
		If typ_selection = "E" Or form_selection = "E" Then
			returnval = False
		End If
		
		Get_valid_variable = returnval
		
		
	End Function
	
	''' <summary>
	''' Compares the original, reabstracted and adjudicated values of one item and returns the
	''' results through the ByRef strings: "1" or "0" match flags, a denominator of "1" or "0", and
	''' for edit type 7 a code of "1" (numerically equal) or "2" (within 5%). Returns True unless an
	''' error occurs.
	''' </summary>
	Public Function Build_match(ByVal edittype As Integer, ByVal locorigval As String, ByVal locreabval As String, ByRef locmatch As String, ByRef locdenom As String, ByRef locmatchcod As String, ByVal adjudval As String, ByRef matchadjudorig As String, ByRef matchcodadjudorig As String, ByRef matchadjudreab As String, ByRef matchcodadjudreab As String, ByVal reason As String, ByVal single_adjudicate As Boolean, ByVal review_mark_complete As Boolean) As Boolean
		'   -- this module will determine the statistical result for
		'      comparing variables on imports and reabstraction.
		
		On Error GoTo err_fld_verify

		' initialize values
		
		Dim locmatchyn As Boolean
		Dim adjudvalyn As Boolean
		Dim reabmatchyn As Boolean
		
		' Every output is reset below, so callers can reuse the same variables for many items
		' without earlier results carrying over.
		Build_match = True
		' set default values
		locmatchcod = Nothing
		locmatch = "0"
		matchcodadjudorig = Nothing
		matchadjudorig = "0"
		matchcodadjudreab = Nothing
		matchadjudreab = "0"
		locdenom = "1" 'method used to compute percent priv
		
		'   -- set reXX variables first:
		If UCase(Trim(locreabval & "")) = UCase(Trim(locorigval & "")) And Len(Trim(locreabval)) = Len(Trim(locorigval)) Then
			locmatchyn = True
		End If
		
		' When original and reabstraction agree and neither an adjudicated value nor a reason has
		' been entered, the item also counts as agreeing with adjudication on both sides.
		If Not single_adjudicate And locmatchyn = True Then
			If Trim(adjudval) = vbNullString And Trim(reason & "") = vbNullString Then
				adjudvalyn = True
				reabmatchyn = True
			ElseIf Trim(locreabval & "") = vbNullString And UCase(Trim(adjudval)) = UCase(Trim(locorigval)) Then 
				reabmatchyn = True
			End If
		End If
		
		
		'   -- test for data present within audit
		'         review_mark_complete is legacy adjudication
		If UCase(Trim(adjudval & "")) = UCase(Trim(locorigval & "")) And Len(Trim(adjudval)) = Len(Trim(locorigval)) Then
			' The adjudicated value agrees with the original when they are equal, when it is "@"
			' against a blank original, or, in single adjudication marked complete, when neither
			' an adjudicated value nor a reason was entered.
			adjudvalyn = True
		ElseIf UCase(Trim(adjudval & "")) = "@" And UCase(Trim(locorigval & "")) = vbNullString Then 
			' under adjudication
			adjudvalyn = True
		ElseIf single_adjudicate And review_mark_complete Then 
			' -- special case where "complete" is equated as "accept original"
			'   -- even if blank vs blank
			If Trim(adjudval & "") = vbNullString And Trim(reason & "") = vbNullString Then
				adjudvalyn = True
			End If
		End If
		
		If UCase(Trim(locreabval & "")) = UCase(Trim(adjudval & "")) And Len(Trim(locreabval)) = Len(Trim(adjudval)) Then
			reabmatchyn = True
		ElseIf UCase(Trim(adjudval & "")) = "@" And UCase(Trim(locreabval & "")) = vbNullString And UCase(Trim(locorigval & "")) = vbNullString Then 
			
			'      --under adjudication & ACCEPT ORIGINAL but updated with new data
			reabmatchyn = True
		End If
		
		' Single adjudication compares adjudication with the original only, so the reabstraction
		' flags are cleared here. This must stay after the tests above, which would otherwise set
		' them again.
		If single_adjudicate Then
			locmatchyn = False
			reabmatchyn = False
		End If
		
		
		'   -- next, set matchXX variables to exclude cases for privacy
		'   -- matchXX variables by type...
		Select Case edittype
			Case 1
				If locmatchyn Then
					locmatch = "1"
				End If
				If adjudvalyn Then
					matchadjudorig = "1"
				End If
				If reabmatchyn Then
					matchadjudreab = "1"
				End If
				
			Case 2
				If locmatchyn Then
					locmatch = "1"
				End If
				If adjudvalyn Then
					matchadjudorig = "1"
				End If
				If reabmatchyn Then
					matchadjudreab = "1"
				End If
				
			Case 4
				'      -- these variables excluded from prelim privacy percentages
				locdenom = "0"
				locmatch = "0"
				matchadjudorig = "0"
				matchadjudreab = "0"
				
			Case 7
				If locmatchyn Then
					locmatch = "1"
				End If
				
				'      -- additional code on allowance for differences in precision
				If locmatch = "1" Then 
				ElseIf locorigval & "" = vbNullString Then 
				ElseIf locreabval & "" = vbNullString Then 
				ElseIf IsNumeric(locorigval) = False Then 
				ElseIf IsNumeric(locreabval) = False Then 
				Else
					' Val compares the numbers, so "10" and "10.0" match. Blank or non-numeric
					' values skip this test and keep the text result.
					If Val(locorigval) = Val(locreabval) Then
						locmatch = "1"
					End If
					
					If locmatch = "1" Then
						locmatchcod = "1"
					ElseIf Val(locreabval) >= (Val(locorigval) - (0.05 * Val(locorigval))) And Val(locreabval) <= (Val(locorigval) + (0.05 * Val(locorigval))) Then 
						locmatchcod = "2"
					End If
				End If
				If adjudvalyn Then
					matchadjudorig = "1"
				End If
				
				'      -- additional code on allowance for differences in precision
				If matchadjudorig = "1" Then 
				ElseIf locorigval & "" = vbNullString Then 
				ElseIf adjudval & "" = vbNullString Then 
				ElseIf IsNumeric(locorigval) = False Then 
				ElseIf IsNumeric(adjudval) = False Then 
				Else
					If Val(locorigval) = Val(adjudval) Then
						matchadjudorig = "1"
					End If
					
					If matchadjudorig = "1" Then
						matchcodadjudorig = "1"
					ElseIf Val(adjudval) >= (Val(locorigval) - (0.05 * Val(locorigval))) And Val(adjudval) <= (Val(locorigval) + (0.05 * Val(locorigval))) Then 
						matchcodadjudorig = "2"
					End If
				End If
				
				' This numeric test runs even when the flag is already "1", unlike the two above,
				' and the 5% range is taken around the reabstracted value rather than the
				' original.
				If reabmatchyn Then
					matchadjudreab = "1"
				End If
				'      -- additional code on allowance for differences in precision
				If adjudval & "" = vbNullString Then 
				ElseIf locreabval & "" = vbNullString Then 
				ElseIf IsNumeric(adjudval) = False Then 
				ElseIf IsNumeric(locreabval) = False Then 
				Else
					If Val(adjudval) = Val(locreabval) Then
						matchadjudreab = "1"
					End If
					
					If matchadjudreab = "1" Then
						matchcodadjudreab = "1"
					ElseIf Val(adjudval) >= (Val(locreabval) - (0.05 * Val(locreabval))) And Val(adjudval) <= (Val(locreabval) + (0.05 * Val(locreabval))) Then 
						matchcodadjudreab = "2"
					End If
				End If
				
			Case 9, 18
				
				If adjudvalyn Then
					matchadjudorig = "1"
				End If
				If reabmatchyn Then
					matchadjudreab = "1"
				End If
				If locmatchyn Then
					locmatch = "1"
				End If
				
			Case 10
				If locmatchyn Then
					locmatch = "1"
				End If
				If adjudvalyn Then
					matchadjudorig = "1"
				End If
				If reabmatchyn Then
					matchadjudreab = "1"
				End If
				
			Case 6
				If locmatchyn Then
					locmatch = "1"
				End If
				If adjudvalyn Then
					matchadjudorig = "1"
				End If
				If reabmatchyn Then
					matchadjudreab = "1"
				End If
				
			Case Else
				If locmatchyn Then
					locmatch = "1"
				End If
				If adjudvalyn Then
					matchadjudorig = "1"
				End If
				If reabmatchyn Then
					matchadjudreab = "1"
				End If
				
		End Select
		Exit Function
		
		
' Any runtime error returns False. Outputs set before the error keep those values.
err_fld_verify: 
		Build_match = False
	End Function
	
	''' <summary>
	''' Recomputes and stores match results for every item. No reabstracted value is passed, and
	''' only the denominator, original match and adjudication-versus-original results are written
	''' back.
	''' </summary>
	Public Sub Build_match_all(ByRef mvars As Collection, ByVal single_adjudicate As Boolean, ByVal review_mark_complete As Boolean)
		'   -- this module will determine the statistical result for every
		'      variable in the dictionary to make a match decision. with
		'      this module any variable str can be stripped of any wild
		'      card chars before the comparison and the result added on
		'      to the string.
		'   -- the comparison is subject to whether a field is being excluded
		'      from the comparison because it is used to determine match or
		'      identification strategy.
		
		Dim i As Integer
		Dim locmatch As String
		Dim locdenom As String
		Dim locmatchcod As String
		Dim matchadjudorig As String
		Dim matchcodadjudorig As String
		Dim matchadjudreab As String
		Dim matchcodadjudreab As String
		
		'   -- initialize subroutine variables
		locmatch = vbNullString
		locdenom = vbNullString
		locmatchcod = vbNullString
		matchadjudorig = vbNullString
		matchcodadjudorig = vbNullString
		matchadjudreab = vbNullString
		matchcodadjudreab = vbNullString
		
		' The same output variables serve every item, because Build_match resets them at its
		' start.
		For i = 1 To mvars.Count
			'UPGRADE_WARNING: Couldn't resolve default property of object mvars().origval. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			'UPGRADE_WARNING: Couldn't resolve default property of object mvars().edittype. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			Build_match(mvars.Item(i).edittype, mvars.Item(i).origval, "", locmatch, locdenom, locmatchcod, mvars.Item(i).ajudval, matchadjudorig, matchcodadjudorig, matchadjudreab, matchcodadjudreab, mvars.Item(i).reason, single_adjudicate, review_mark_complete)
			'UPGRADE_WARNING: Couldn't resolve default property of object mvars().denomcnt. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			mvars.Item(i).denomcnt = Val(locdenom)
			'UPGRADE_WARNING: Couldn't resolve default property of object mvars().matchcnt. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			mvars.Item(i).matchcnt = Val(locmatch)
			'UPGRADE_WARNING: Couldn't resolve default property of object mvars().matchcod. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			mvars.Item(i).matchcod = locmatchcod
			'UPGRADE_WARNING: Couldn't resolve default property of object mvars().matchcntadjudorig. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			mvars.Item(i).matchcntadjudorig = matchadjudorig
			'UPGRADE_WARNING: Couldn't resolve default property of object mvars().matchcodadjudorig. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			mvars.Item(i).matchcodadjudorig = matchcodadjudorig
		Next 
	End Sub
	
	''' <summary>
	''' Same as Build_match_all, for the single item at position newid.
	''' </summary>
	Public Sub Build_match_one(ByRef mvars As Collection, ByVal newid As Long, ByVal single_adjudicate As Boolean, ByVal review_mark_complete As Boolean)
		'   -- this module will determine the statistical result for every
		'      variable in the dictionary to make a match decision. with
		'      this module any variable str can be stripped of any wild
		'      card chars before the comparison and the result added on
		'      to the string.
		'   -- compares two variables based on their variable types.
		'   -- the comparison is subject to whether a field is being excluded
		'      from the comparison because it is used to determine match or
		'      identification strategy.
		
		Dim locmatch As String
		Dim locdenom As String
		Dim locmatchcod As String
		Dim matchadjudorig As String
		Dim matchcodadjudorig As String
		Dim matchadjudreab As String
		Dim matchcodadjudreab As String
		
		'   -- initialize subroutine variables
		
		locmatch = vbNullString
		locdenom = vbNullString
		locmatchcod = vbNullString
		matchadjudorig = vbNullString
		matchcodadjudorig = vbNullString
		matchadjudreab = vbNullString
		matchcodadjudreab = vbNullString
		
		' Errors are skipped, so a position outside the collection leaves the items unchanged
		' instead of raising.
		On Error Resume Next
		'UPGRADE_WARNING: Couldn't resolve default property of object mvars().ajudval. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object mvars().edittype. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object mvars().origval. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Build_match(mvars.Item(newid).edittype, mvars.Item(newid).origval, "", locmatch, locdenom, locmatchcod, mvars.Item(newid).ajudval, matchadjudorig, matchcodadjudorig, matchadjudreab, matchcodadjudreab, mvars.Item(newid).reason, single_adjudicate, review_mark_complete)
		
		'UPGRADE_WARNING: Couldn't resolve default property of object mvars().denomcnt. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		mvars.Item(newid).denomcnt = Val(locdenom)
		'UPGRADE_WARNING: Couldn't resolve default property of object mvars().matchcnt. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		mvars.Item(newid).matchcnt = Val(locmatch)
		'UPGRADE_WARNING: Couldn't resolve default property of object mvars().matchcod. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		mvars.Item(newid).matchcod = locmatchcod
		'UPGRADE_WARNING: Couldn't resolve default property of object mvars().matchcntadjudorig. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		mvars.Item(newid).matchcntadjudorig = matchadjudorig
		'UPGRADE_WARNING: Couldn't resolve default property of object mvars().matchcodadjudorig. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		mvars.Item(newid).matchcodadjudorig = matchcodadjudorig
		Exit Sub
	End Sub
	
	
	''' <summary>
	''' Sets default form options for a screen set through the ByRef strings: mdstandu becomes "T"
	''' or "", and mdsfacop becomes "3" or "0".
	''' </summary>
	Public Function Get_Default_Options(ByVal screenset As String, ByVal chk_t As Boolean, ByRef mdstandu As String, ByRef mdsfacop As String) As Boolean
		
		Try
			
			Dim MDSFORMCON As Boolean
			Dim mdstandd As Boolean
			
			MDSFORMCON = False
			mdstandd = False
			
			' These screen sets keep both options off: mdstandu "" and mdsfacop "0".
			If screenset = "DISCHARG" Or screenset = "REENTER" Then
				' do nothing
			ElseIf screenset = "DAVE108" Then 
				'do nothing
			Else
				' Only "ADMISIO" sets mdsfacop to "3". It still gets "T" when chk_t is set.
				If screenset = "ADMISIO" Then
					MDSFORMCON = True
				End If
				' "MPAFB" never gets "T". Every other screen set not named above gets "T" when
				' chk_t is set.
				If screenset = "MPAFB" Then
					' do nothing
				Else
					If chk_t Then
						mdstandd = True
					End If
				End If
			End If
			
			If mdstandd Then
				mdstandu = "T"
			Else
				mdstandu = ""
			End If
			If MDSFORMCON Then
				mdsfacop = "3"
			Else
				mdsfacop = "0"
			End If
			
		Catch ex As Exception
		End Try
		
	End Function
	
End Module
