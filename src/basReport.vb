' Turns a collection of assessment or review items into reports: an HTML string with a spoken-text
' twin, or a saved file handed to a report viewer. The two `_HTML` functions build the markup and,
' when `UsingSAPI` is on, fill the caller's `speakstring` as they go. `RunAssessmentReport` and
' `RunReviewReport` either copy a ready HTML file into `pubReportPath` or flatten the items into
' `clsVarsShort` rows and pass them to a report object and `frmAR3Viewer`. In every path, a new
' group heading is emitted only when an item's `screen` differs from the previous displayed
' item's, so items must arrive grouped by screen.
Imports System
Imports System.IO
Imports System.Data.OleDb
Imports MINERA.basShare
Imports MINERA.basMain
Imports MINERA.basSpeak
Imports System.Math
Imports System.Windows.Forms.MessageBoxButtons
Imports System.Windows.Forms.MessageBoxIcon
Imports VB = Microsoft.VisualBasic

Module basreport
    ''' <summary>
    ''' Gives the speech builders a word to say for a blank field, so the listener hears "None"
    ''' rather than silence after the label. A non-empty value is returned unchanged.
    ''' </summary>
    Function SpeakDataCheck(ByVal thevalue As String) As String
        If thevalue = "" Then thevalue = "None"
        Return thevalue
    End Function
    ''' <summary>
    ''' Makes a value ready to sit inside a table cell. An empty value becomes a non-breaking space
    ''' so the cell still has content. Otherwise, angle brackets are escaped so the text is not read
    ''' as markup, and line breaks become `&lt;br&gt;` tags.
    ''' </summary>
    Function HTMLDataCheck(ByVal thevalue As String) As String
        If thevalue = "" Then
            thevalue = "&nbsp;"
        Else
            ' For example, "a<b" becomes "a&lt;b". Only `<` and `>` are replaced here.
            thevalue = Replace(thevalue, "<", "&lt;")
            thevalue = Replace(thevalue, ">", "&gt;")
            ' Only the two-character CR+LF pair is replaced; a lone CR or LF is left as it is.
            thevalue = Replace(thevalue, vbCrLf, "<br>")
        End If
        Return thevalue
    End Function
    ''' <summary>
    ''' Returns the assessment report as an HTML fragment: a heading, a two-row summary table and a
    ''' Title/Value item table. It fills `speakstring` in the same order when `UsingSAPI` is true;
    ''' otherwise `speakstring` keeps whatever the caller passed in. On any error it shows a message
    ''' box and returns an empty string, and `speakstring` may then hold a partial text.
    ''' </summary>
    Public Function RunAssessmentReport_HTML(ByVal thetype As String, ByVal version As String, ByVal assessment As String, ByVal status As String, ByVal hic As String, ByVal name As String, ByVal locRptCollection As VB.Collection, ByRef speakstring As String) As String
        Dim Filestr As String = ""
        Dim i As Integer
        Dim screen As String = ""
        ' Scales every font size as a percentage of a base of 8. For example, a `pubFontSize` of
        ' 12 gives 12 / 8 * 100 = 150, so text is drawn at 150%. The result is rounded to a whole
        ' number when stored in the Integer.
        Dim Fudge As Integer = pubFontSize / 8 * 100
        Try
            If UsingSAPI Then
                ' Assigning here, rather than appending, discards any text the caller left in
                ' `speakstring`.
                speakstring = "Assessment Data Report " & vbCrLf
                speakstring = speakstring & "Assessment: " & thetype & vbCrLf
                speakstring = speakstring & "Type: " & SpeakDataCheck(assessment) & vbCrLf
                speakstring = speakstring & "HIC: " & SpeakDataCheck(hic) & vbCrLf
                speakstring = speakstring & "Version: " & SpeakDataCheck(version) & vbCrLf
                speakstring = speakstring & "Status: " & SpeakDataCheck(status) & vbCrLf
                speakstring = speakstring & "Last Name: " & SpeakDataCheck(name) & vbCrLf
            End If
            ' `Filestr` is built by repeated concatenation; each piece ends in CR+LF so the saved
            ' markup is readable line by line.
            Filestr = Filestr & "<h1 style='font-size:" & Fudge & "%'>Assessment Data Report</h1>" & vbCrLf
            Filestr = Filestr & "<table border=1>" & vbCrLf
            Filestr = Filestr & "<tbody>" & vbCrLf
            Filestr = Filestr & "<tr>" & vbCrLf
            ' The summary table puts three label/value pairs per row; each value passes through
            ' `HTMLDataCheck`, while the fixed labels do not need it.
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Assessment:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(thetype) & "</td>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Type:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(assessment) & "</td>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>HIC:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(hic) & "</td>" & vbCrLf
            Filestr = Filestr & "</tr>" & vbCrLf
            Filestr = Filestr & "<tr>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Version:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(version) & "</td>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Status:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(status) & "</td>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Last Name:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(name) & "</td>" & vbCrLf
            Filestr = Filestr & "</tr>" & vbCrLf
            Filestr = Filestr & "</tbody>" & vbCrLf
            Filestr = Filestr & "</table><br>" & vbCrLf
            ' The second table holds one row per displayed item, plus the heading rows inserted
            ' below.
            Filestr = Filestr & "<table border=1>" & vbCrLf
            Filestr = Filestr & "<thead>" & vbCrLf
            Filestr = Filestr & "<tr>" & vbCrLf
            Filestr = Filestr & "<th style='font-size:" & Fudge & "%'>Title</th>" & vbCrLf
            Filestr = Filestr & "<th style='font-size:" & Fudge & "%'>Value</th>" & vbCrLf
            Filestr = Filestr & "</tr>" & vbCrLf
            Filestr = Filestr & "</thead>" & vbCrLf
            Filestr = Filestr & "<tbody>" & vbCrLf
            ' The collection is 1-based, and its items are read late-bound. Each item must expose
            ' `displayed_on_screen`, `screen`, `report_title_header`, `title`, `origval` and
            ' `edittype`.
            For i = 1 To locRptCollection.Count
                ' Items not shown on screen are left out of both the HTML and the spoken text, and
                ' they also do not advance `screen`.
                If locRptCollection(i).displayed_on_screen = True Then
                    ' `screen` holds the previous displayed item's group, starting empty. So the
                    ' first item gets a heading unless its own `screen` is empty. If one screen
                    ' value appears in two separate runs, it gets a heading each time.
                    If screen <> locRptCollection(i).screen Then
                        If UsingSAPI Then
                            ' For the "SWB" type the group is announced and titled as "Section"
                            ' plus the screen value; other types use the screen value alone.
                            If thetype = "SWB" Then
                                speakstring = speakstring & "Section " & locRptCollection(i).screen & vbCrLf
                            Else
                                speakstring = speakstring & locRptCollection(i).screen & vbCrLf
                            End If
                        End If
                        ' This heading cell and the item header below span both columns of the
                        ' Title/Value table.
                        Filestr = Filestr & "<tr>" & vbCrLf
                        If thetype = "SWB" Then
                            Filestr = Filestr & "<td colspan=2 align=left valign=top  style='font-size:" & Fudge & "%'><b>Section " & locRptCollection(i).screen & "</b></td>" & vbCrLf
                        Else
                            Filestr = Filestr & "<td colspan=2 align=left valign=top  style='font-size:" & Fudge & "%'><b>" & locRptCollection(i).screen & "</b></td>" & vbCrLf
                        End If
                        Filestr = Filestr & "</tr>" & vbCrLf
                    End If
                    ' An item may carry its own sub-header, which is emitted before the item
                    ' itself as a full-width italic row.
                    If locRptCollection(i).report_title_header <> "" Then
                        If UsingSAPI Then
                            speakstring = speakstring & "Item Header: " & locRptCollection(i).report_title_header & vbCrLf
                        End If
                        Filestr = Filestr & "<tr>" & vbCrLf
                        Filestr = Filestr & "<td colspan=2 align=left valign=top  style='font-size:" & Fudge & "%'><em>" & locRptCollection(i).report_title_header & "</em></td>" & vbCrLf
                        Filestr = Filestr & "</tr>" & vbCrLf
                    End If
                    ' Every displayed item is spoken as an "Item:" and "Value:" pair, with blanks
                    ' read as "None".
                    If UsingSAPI Then
                        speakstring = speakstring & "Item: " & SpeakDataCheck(locRptCollection(i).title) & vbCrLf
                        speakstring = speakstring & "Value: " & SpeakDataCheck(locRptCollection(i).origval) & vbCrLf
                    End If
                    ' An `edittype` of 2 differs from other items only by three non-breaking
                    ' spaces before the title, which indent it under the item above.
                    If locRptCollection(i).edittype = 2 Then
                        Filestr = Filestr & "<tr>" & vbCrLf
                        Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>" & "&nbsp;&nbsp;&nbsp;" & HTMLDataCheck(locRptCollection(i).title) & "</td>" & vbCrLf
                        Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(locRptCollection(i).origval) & "</td>" & vbCrLf
                        Filestr = Filestr & "</tr>" & vbCrLf
                    Else
                        Filestr = Filestr & "<tr>" & vbCrLf
                        Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(locRptCollection(i).title) & "</td>" & vbCrLf
                        Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(locRptCollection(i).origval) & "</td>" & vbCrLf
                        Filestr = Filestr & "</tr>" & vbCrLf
                    End If
                    ' Recording the screen only after the item is written is what lets the next
                    ' item compare against it.
                    screen = locRptCollection(i).screen
                End If
            Next
            Filestr = Filestr & "</tbody>" & vbCrLf
            Filestr = Filestr & "</table><br>" & vbCrLf
            ' The return value is a fragment with no html or body wrapper, so the caller decides
            ' where it is placed.
            Return Filestr
        Catch ex As Exception
            ' `Err.Description` carries the same message as the caught exception.
            MsgBox("Error in Run Assessment Report:  " & Err.Description)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Works like `RunAssessmentReport_HTML`, with a summary table that adds rows for the PDPM, RUG
    ''' and ADL values and the match score. The item table has six columns: title, original value,
    ''' review value, match, reason and notes. Its items must also expose `report_title`,
    ''' `report_orig_value`, `report_review_value`, `report_match`, `report_reason` and `notes`.
    ''' </summary>
    Public Function RunReviewReport_HTML(ByVal thetype As String, ByVal version As String, ByVal assessment As String, ByVal status As String, ByVal hic As String, ByVal name As String, ByVal locRptCollection As VB.Collection, ByRef speakstring As String, ByVal original_PDPM As String, ByVal review_PDPM As String, ByVal original_rug As String, ByVal review_rug As String, ByVal facility_state_rug As String, ByVal original_adl As String, ByVal review_adl As String, ByVal matchscore As String) As String
        Dim Filestr As String = ""
        Dim i As Integer
        Dim screen As String = ""
        ' Same font scaling as the assessment report: 8 maps to 100%, so 10 gives 125.
        Dim Fudge As Integer = pubFontSize / 8 * 100
        Try
            If UsingSAPI Then
                speakstring = "Review Data Report " & vbCrLf
                speakstring = speakstring & "Assessment: " & thetype & vbCrLf
                speakstring = speakstring & "Type: " & SpeakDataCheck(assessment) & vbCrLf
                speakstring = speakstring & "HIC: " & SpeakDataCheck(hic) & vbCrLf
                speakstring = speakstring & "Version: " & SpeakDataCheck(version) & vbCrLf
                speakstring = speakstring & "Status: " & SpeakDataCheck(status) & vbCrLf
                speakstring = speakstring & "Last Name: " & SpeakDataCheck(name) & vbCrLf
                ' The extra summary values are spoken in the same order they appear in the table
                ' rows below.
                speakstring = speakstring & "Original PDPM: " & SpeakDataCheck(original_PDPM) & vbCrLf
                speakstring = speakstring & "Review PDPM: " & SpeakDataCheck(review_PDPM) & vbCrLf
                speakstring = speakstring & "Original RUG: " & SpeakDataCheck(original_rug) & vbCrLf
                speakstring = speakstring & "Review RUG: " & SpeakDataCheck(review_rug) & vbCrLf
                speakstring = speakstring & "Facility/State RUG: " & SpeakDataCheck(facility_state_rug) & vbCrLf
                speakstring = speakstring & "Original ADL: " & SpeakDataCheck(original_adl) & vbCrLf
                speakstring = speakstring & "Review ADL: " & SpeakDataCheck(review_adl) & vbCrLf
                speakstring = speakstring & "Match Score: " & SpeakDataCheck(matchscore) & vbCrLf
            End If
            ' The heading is the only place the HTML says this is a review rather than an
            ' assessment.
            Filestr = Filestr & "<h1 style='font-size:" & Fudge & "%'>Review Data Report</h1>" & vbCrLf
            Filestr = Filestr & "<table border=1>" & vbCrLf
            Filestr = Filestr & "<tbody>" & vbCrLf
            Filestr = Filestr & "<tr>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Assessment:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(thetype) & "</td>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Type:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(assessment) & "</td>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>HIC:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(hic) & "</td>" & vbCrLf
            Filestr = Filestr & "</tr>" & vbCrLf
            Filestr = Filestr & "<tr>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Version:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(version) & "</td>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Status:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(status) & "</td>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Last Name:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(name) & "</td>" & vbCrLf
            Filestr = Filestr & "</tr>" & vbCrLf
            Filestr = Filestr & "<tr>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Original PDPM:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(original_PDPM) & "</td>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Review PDPM:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(review_PDPM) & "</td>" & vbCrLf
            ' A blank filler cell is added after the two PDPM pairs; it is a single cell, not a
            ' label/value pair.
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>&nbsp;</td>" & vbCrLf
            Filestr = Filestr & "</tr>" & vbCrLf
            Filestr = Filestr & "<tr>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Original RUG:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(original_rug) & "</td>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Review RUG:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(review_rug) & "</td>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Facility/State RUG:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(facility_state_rug) & "</td>" & vbCrLf
            Filestr = Filestr & "</tr>" & vbCrLf
            Filestr = Filestr & "<tr>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Original ADL:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(original_adl) & "</td>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Review ADL:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(review_adl) & "</td>" & vbCrLf
            Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'><b>Match Score:</b></td><td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(matchscore) & "</td>" & vbCrLf
            Filestr = Filestr & "</tr>" & vbCrLf
            Filestr = Filestr & "</tbody>" & vbCrLf
            Filestr = Filestr & "</table><br>" & vbCrLf
            ' The item table below has six columns, so every full-width row must span 6.
            Filestr = Filestr & "<table border=1>" & vbCrLf
            Filestr = Filestr & "<thead>" & vbCrLf
            Filestr = Filestr & "<tr>" & vbCrLf
            Filestr = Filestr & "<th style='font-size:" & Fudge & "%'>Title</th>" & vbCrLf
            Filestr = Filestr & "<th style='font-size:" & Fudge & "%'>Original Value</th>" & vbCrLf
            Filestr = Filestr & "<th style='font-size:" & Fudge & "%'>Review Value</th>" & vbCrLf
            Filestr = Filestr & "<th style='font-size:" & Fudge & "%'>Match</th>" & vbCrLf
            Filestr = Filestr & "<th style='font-size:" & Fudge & "%'>Reason</th>" & vbCrLf
            Filestr = Filestr & "<th style='font-size:" & Fudge & "%'>Notes</th>" & vbCrLf
            Filestr = Filestr & "</tr>" & vbCrLf
            Filestr = Filestr & "</thead>" & vbCrLf
            Filestr = Filestr & "<tbody>" & vbCrLf
            ' Same grouping rule as the assessment report: a heading appears when a displayed
            ' item's `screen` differs from the previous displayed one.
            For i = 1 To locRptCollection.Count
                If locRptCollection(i).displayed_on_screen = True Then
                    If screen <> locRptCollection(i).screen Then
                        If UsingSAPI Then
                            If thetype = "SWB" Then
                                speakstring = speakstring & "Section " & locRptCollection(i).screen & vbCrLf
                            Else
                                speakstring = speakstring & locRptCollection(i).screen & vbCrLf
                            End If
                        End If
                        Filestr = Filestr & "<tr>" & vbCrLf
                        If thetype = "SWB" Then
                            ' `colspan=6` matches the six header cells above; changing the column
                            ' count means changing this and the item header row together.
                            Filestr = Filestr & "<td colspan=6 align=left valign=top  style='font-size:" & Fudge & "%'><b>Section " & locRptCollection(i).screen & "</b></td>" & vbCrLf
                        Else
                            Filestr = Filestr & "<td colspan=6 align=left valign=top  style='font-size:" & Fudge & "%'><b>" & locRptCollection(i).screen & "</b></td>" & vbCrLf
                        End If
                        Filestr = Filestr & "</tr>" & vbCrLf
                    End If
                    ' As in the assessment report, a non-empty `report_title_header` becomes a
                    ' full-width italic row before the item.
                    If locRptCollection(i).report_title_header <> "" Then
                        If UsingSAPI Then
                            speakstring = speakstring & "Item Header: " & locRptCollection(i).report_title_header & vbCrLf
                        End If
                        Filestr = Filestr & "<tr>" & vbCrLf
                        Filestr = Filestr & "<td colspan=6 align=left valign=top  style='font-size:" & Fudge & "%'><em>" & locRptCollection(i).report_title_header & "</em></td>" & vbCrLf
                        Filestr = Filestr & "</tr>" & vbCrLf
                    End If
                    ' All six item fields are spoken, each labelled and with blanks read as
                    ' "None".
                    If UsingSAPI Then
                        speakstring = speakstring & "Item: " & SpeakDataCheck(locRptCollection(i).report_title) & vbCrLf
                        speakstring = speakstring & "Original Value: " & SpeakDataCheck(locRptCollection(i).report_orig_value) & vbCrLf
                        speakstring = speakstring & "Review Value: " & SpeakDataCheck(locRptCollection(i).report_review_value) & vbCrLf
                        speakstring = speakstring & "Match: " & SpeakDataCheck(locRptCollection(i).report_match) & vbCrLf
                        speakstring = speakstring & "Reason: " & SpeakDataCheck(locRptCollection(i).report_reason) & vbCrLf
                        speakstring = speakstring & "Notes: " & SpeakDataCheck(locRptCollection(i).notes) & vbCrLf
                    End If
                    ' An `edittype` of 2 again only indents the title cell; the other five cells
                    ' are identical in both branches.
                    If locRptCollection(i).edittype = 2 Then
                        Filestr = Filestr & "<tr>" & vbCrLf
                        Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>" & "&nbsp;&nbsp;&nbsp;" & HTMLDataCheck(locRptCollection(i).report_title) & "</td>" & vbCrLf
                        Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(locRptCollection(i).report_orig_value) & "</td>" & vbCrLf
                        Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(locRptCollection(i).report_review_value) & "</td>" & vbCrLf
                        Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(locRptCollection(i).report_match) & "</td>" & vbCrLf
                        Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(locRptCollection(i).report_reason) & "</td>" & vbCrLf
                        Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(locRptCollection(i).notes) & "</td>" & vbCrLf
                        Filestr = Filestr & "</tr>" & vbCrLf
                    Else
                        Filestr = Filestr & "<tr>" & vbCrLf
                        Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(locRptCollection(i).report_title) & "</td>" & vbCrLf
                        Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(locRptCollection(i).report_orig_value) & "</td>" & vbCrLf
                        Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(locRptCollection(i).report_review_value) & "</td>" & vbCrLf
                        Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(locRptCollection(i).report_match) & "</td>" & vbCrLf
                        Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(locRptCollection(i).report_reason) & "</td>" & vbCrLf
                        Filestr = Filestr & "<td align=left valign=top  style='font-size:" & Fudge & "%'>" & HTMLDataCheck(locRptCollection(i).notes) & "</td>" & vbCrLf
                        Filestr = Filestr & "</tr>" & vbCrLf
                    End If
                    ' The screen is updated only for displayed items, so hidden items never
                    ' trigger or suppress a heading.
                    screen = locRptCollection(i).screen
                End If
            Next
            Filestr = Filestr & "</tbody>" & vbCrLf
            Filestr = Filestr & "</table><br>" & vbCrLf
            ' The return value is again a bare HTML fragment for the caller to place.
            Return Filestr
        Catch ex As Exception
            ' On failure the function returns an empty string; `speakstring` may be left partly
            ' built.
            MsgBox("Error in Run Assessment Report:  " & Err.Description)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Appends one title/value row to `loccollection`, with `dobold` marking it for bold display.
    ''' The collection object must already exist, because nothing here creates it.
    ''' </summary>
    Public Sub ReportHeaderItem(ByRef loccollection As VB.Collection, ByVal title As String, ByVal value As String, ByVal dobold As Boolean)
        Dim locVar As New clsVarsShort
        With locVar
            .title = title
            .origval = value
            .dobold = dobold
        End With
        ' The collection keeps its own reference to the new object, so clearing `locVar` on the
        ' next line leaves the added row intact.
        loccollection.Add(locVar)
        locVar = Nothing
    End Sub
    ''' <summary>
    ''' Review variant of `ReportHeaderItem`: the same row plus review value, match, reason and
    ''' notes.
    ''' </summary>
    Public Sub ReportHeaderItem2(ByRef loccollection As VB.Collection, ByVal title As String, ByVal value As String, ByVal dobold As Boolean, ByVal review_value As String, ByVal match As String, ByVal reason As String, ByVal notes As String)
        Dim locVar As New clsVarsShort
        With locVar
            .title = title
            .origval = value
            ' The review value is stored in the `ajudval` property, the same one `RunReviewReport`
            ' fills for review values.
            .ajudval = review_value
            .match = match
            .reason = reason
            .notes = notes
            .dobold = dobold
        End With
        loccollection.Add(locVar)
        locVar = Nothing
    End Sub
    ''' <summary>
    ''' Saves the assessment report. For "htm" it copies an existing HTML file, `htmfilename`, into
    ''' the report folder and stops there. For any other `filetype` it flattens the displayed items
    ''' into `clsVarsShort` rows: a bold row per group, an italic row per sub-header and a
    ''' title/value row per item. It then passes those rows to an `ar3PatchReport` and has
    ''' `frmAR3Viewer` produce the output named by `msg`.
    ''' </summary>
    Public Sub RunAssessmentReport(ByVal thetype As String, ByVal version As String, ByVal assessment As String, ByVal status As String, ByVal hic As String, ByVal name As String, ByVal locRptCollection As VB.Collection, ByVal aa8a As String, ByVal aa8b As String, ByVal dob As String, ByVal ard As String, ByVal filetype As String, ByVal htmfilename As String, ByVal rectype As String)
        ' This new collection receives the flattened rows; the caller's `locRptCollection` is only
        ' read.
        Dim locRptCollect As New VB.Collection
        Dim i As Integer
        Dim locvar As clsVarsShort
        Dim report As New ar3PatchReport
        Dim screen As String = ""
        Try
            ' The cleaned name goes into both the file name and the report's name field.
            name = basShare.ValidFileName(name)
            Dim msg As String
            ' `msg` is both the report's title and its file name without extension. The "SWB" type
            ' labels the two codes "11a" and "11b". The listed "…30" types show `rectype` as a
            ' subset code, and every other type labels the codes "AA8a" and "AA8b". Slashes in the
            ' dates become dashes so they can appear in a file name.
            If thetype = "SWB" Then
                msg = "Assessment for " & name & ", DOB " & Replace(dob, "/", "-") & ", 11a " & aa8a & ", 11b " & aa8b & ", Reference Date " & Replace(ard, "/", "-")
            ElseIf thetype = "SWB30" Or thetype = "CYVATRA30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                msg = "Assessment for " & name & ", DOB " & Replace(dob, "/", "-") & ", Subset Code " & rectype & ", Reference Date " & Replace(ard, "/", "-")
            Else
                msg = "Assessment for " & name & ", DOB " & Replace(dob, "/", "-") & ", AA8a " & aa8a & ", AA8b " & aa8b & ", Reference Date " & Replace(ard, "/", "-")
            End If
            ' The HTML path needs no conversion: the file is copied and overwritten if it exists.
            ' `pubReportPath` is joined without a separator, so it must already end with one. The
            ' method returns before the wait cursor is set.
            If filetype = "htm" Then
                My.Computer.FileSystem.CopyFile(htmfilename, pubReportPath & msg & ".htm", True)
                FuMsg("Report File " & pubReportPath & msg & ".htm complete.")
                Exit Sub
            End If
            ' From here on, the wait cursor is shown until the viewer call returns or an error is
            ' caught; both paths reset it.
            SpeakOut("saving report file, please wait...")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            If filetype = "xls" Or filetype = "txt" Then
            End If
            ' Same grouping walk as the HTML report, producing rows instead of markup.
            For i = 1 To locRptCollection.Count
                If locRptCollection(i).displayed_on_screen = True Then
                    ' A new group opens a bold row whose value is empty.
                    If locRptCollection(i).screen <> screen Then
                        locvar = New clsVarsShort
                        With locvar
                            If thetype = "SWB" Then
                                .title = "Section " & locRptCollection(i).screen
                            Else
                                ' Prefixing "" keeps the title a String even when `screen` is not
                                ' one.
                                .title = "" & locRptCollection(i).screen
                            End If
                            .origval = ""
                            .dobold = True
                        End With
                        locRptCollect.Add(locvar)
                        locvar = Nothing
                    End If
                    ' A sub-header becomes an italic row with an empty value, placed before its
                    ' item.
                    If locRptCollection(i).report_title_header <> "" Then
                        locvar = New clsVarsShort
                        With locvar
                            .title = locRptCollection(i).report_title_header
                            .origval = ""
                            .doitalic = True
                        End With
                        locRptCollect.Add(locvar)
                        locvar = Nothing
                    End If
                    ' The item row carries only title and original value; `edittype` is not used
                    ' here, so no indent is kept.
                    locvar = New clsVarsShort
                    With locvar
                        .title = locRptCollection(i).title
                        .origval = locRptCollection(i).origval
                    End With
                    locRptCollect.Add(locvar)
                    locvar = Nothing
                    ' As in the HTML builders, the group is recorded after the item so the next
                    ' item compares against it.
                    screen = locRptCollection(i).screen
                End If
            Next
            ' The rows must be loaded before the viewer call, since the report object is the only
            ' thing handed to it.
            report.LoadReportData(locRptCollect)
            If filetype = "xls" Or filetype = "txt" Then
                ' The assessment type goes into `pubassessment` and `assessment` into `pubtype`;
                ' `RunReviewReport` maps these the opposite way.
                report.pubassessment = thetype
                report.pubtype = assessment
            Else
                report.pubassessment = thetype
                report.pubtype = assessment
            End If
            report.pubstatus = status
            report.theversion = version
            report.pubhic = hic
            report.pubname = name
            report.pubfiletype = filetype
            ' The viewer receives the report, the target folder, `msg` as title and file name, and
            ' the file type. The fixed string is the report's caption.
            Dim newViewer As New frmAR3Viewer
            newViewer.RunAssessDataReport(report, pubReportPath, Nothing, False, "CYVATRA QC Assessment Report", msg, filetype)
            newViewer = Nothing
            ' `locRptCollection` is a ByVal reference, so clearing it affects only this method's
            ' copy, not the caller's collection.
            locRptCollection = Nothing
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            ' The cursor is reset here because an error skips the reset at the end of the Try
            ' block.
            MsgBox("Error in Run Assessment Report:  " & Err.Description)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Review counterpart of `RunAssessmentReport`: the same "htm" copy path and the same
    ''' flattening into rows. Each item row also carries review value, match, reason and notes,
    ''' cleaned for the target file type, and the summary values go onto an `ar3ReviewReport`.
    ''' </summary>
    Public Sub RunReviewReport(ByVal thetype As String, ByVal version As String, ByVal assessment As String, ByVal status As String, ByVal hic As String, ByVal name As String, ByVal locRptCollection As VB.Collection, ByVal aa8a As String, ByVal aa8b As String, ByVal dob As String, ByVal ard As String, ByVal filetype As String, ByVal htmfilename As String, ByVal original_rug As String, ByVal review_rug As String, ByVal facility_state_rug As String, ByVal original_adl As String, ByVal review_adl As String, ByVal matchscore As String, ByVal rectype As String)
        Dim locRptCollect As New VB.Collection
        Dim i As Integer
        Dim locvar As clsVarsShort
        ' `ar3ReviewReport` exposes the RUG, ADL and match-score fields that the assessment report
        ' object is not given.
        Dim report As New ar3ReviewReport
        Dim screen As String = ""
        Try
            ' The name is cleaned inline: each listed character becomes a space. For example,
            ' "O'Neil, Ann" becomes "O Neil  Ann", with two spaces where the comma and its
            ' following space were. Characters not in the list pass through.
            name = Replace(name, "/", " ")
            name = Replace(name, "\", " ")
            name = Replace(name, "'", " ")
            name = Replace(name, """", " ")
            name = Replace(name, "*", " ")
            name = Replace(name, "[", " ")
            name = Replace(name, "]", " ")
            name = Replace(name, "<", " ")
            name = Replace(name, ">", " ")
            name = Replace(name, "=", " ")
            name = Replace(name, "+", " ")
            name = Replace(name, ".", " ")
            name = Replace(name, ",", " ")
            name = Replace(name, ".", " ")
            name = Replace(name, ";", " ")
            Dim msg As String
            ' Same three naming rules as the assessment report, with "Review for" in place of
            ' "Assessment for".
            If thetype = "SWB" Then
                msg = "Review for " & name & ", DOB " & Replace(dob, "/", "-") & ", 11a " & aa8a & ", 11b " & aa8b & ", Reference Date " & Replace(ard, "/", "-")
            ElseIf thetype = "SWB30" Or thetype = "CYVATRA30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                msg = "Review for " & name & ", DOB " & Replace(dob, "/", "-") & ", Subset Code " & rectype & ", Reference Date " & Replace(ard, "/", "-")
            Else
                msg = "Review for " & name & ", DOB " & Replace(dob, "/", "-") & ", AA8a " & aa8a & ", AA8b " & aa8b & ", Reference Date " & Replace(ard, "/", "-")
            End If
            ' As in the assessment report, the HTML case is a straight overwrite-copy that returns
            ' before the wait cursor is set.
            If filetype = "htm" Then
                My.Computer.FileSystem.CopyFile(htmfilename, pubReportPath & msg & ".htm", True)
                FuMsg("Report File " & pubReportPath & msg & ".htm complete.")
                Exit Sub
            End If
            SpeakOut("saving report file, please wait...")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            If filetype = "xls" Or filetype = "txt" Then
            End If
            ' Same walk as the assessment report: bold rows for new groups, italic rows for
            ' sub-headers, then one row per displayed item.
            For i = 1 To locRptCollection.Count
                If locRptCollection(i).displayed_on_screen = True Then
                    If locRptCollection(i).screen <> screen Then
                        locvar = New clsVarsShort
                        With locvar
                            If thetype = "SWB" Then
                                .title = "Section " & locRptCollection(i).screen
                            Else
                                .title = "" & locRptCollection(i).screen
                            End If
                            .origval = ""
                            .dobold = True
                        End With
                        locRptCollect.Add(locvar)
                        locvar = Nothing
                    End If
                    If locRptCollection(i).report_title_header <> "" Then
                        locvar = New clsVarsShort
                        With locvar
                            .title = locRptCollection(i).report_title_header
                            .origval = ""
                            .doitalic = True
                        End With
                        locRptCollect.Add(locvar)
                        locvar = Nothing
                    End If
                    ' The title comes from `report_title`, not `title`, matching what
                    ' `RunReviewReport_HTML` reads.
                    locvar = New clsVarsShort
                    With locvar
                        .title = locRptCollection(i).report_title
                        ' For "txt", all five fields go through `ReportReplace2`, so blanks become
                        ' a single space and tabs and CR+LF become spaces.
                        If filetype = "txt" Then
                            .origval = ReportReplace2(locRptCollection(i).report_orig_value, filetype)
                            .ajudval = ReportReplace2(locRptCollection(i).report_review_value, filetype)
                            .match = ReportReplace2(locRptCollection(i).report_match, filetype)
                            .reason = ReportReplace2(locRptCollection(i).report_reason, filetype)
                            .notes = ReportReplace2(locRptCollection(i).notes, filetype)
                        Else
                            ' For other types, `ReportReplace` cleans the values and notes
                            ' according to `filetype`, while match and reason are copied
                            ' unchanged.
                            .origval = ReportReplace(locRptCollection(i).report_orig_value, filetype)
                            .ajudval = ReportReplace(locRptCollection(i).report_review_value, filetype)
                            .match = locRptCollection(i).report_match
                            .reason = locRptCollection(i).report_reason
                            .notes = ReportReplace(locRptCollection(i).notes, filetype)
                        End If
                    End With
                    locRptCollect.Add(locvar)
                    locvar = Nothing
                    screen = locRptCollection(i).screen
                End If
            Next
            report.LoadReportData(locRptCollect)
            ' Here `pubassessment` takes `assessment` and `pubtype` takes the assessment type, the
            ' reverse of the assessment report's mapping.
            report.pubassessment = assessment
            report.pubstatus = status
            report.theversion = version
            report.pubtype = thetype
            report.pubhic = hic
            report.pubname = name
            ' The RUG, ADL and match-score values go to the report as given, with no cleaning for
            ' `filetype`.
            report.puboriginal_rug = original_rug
            report.pubreview_rug = review_rug
            report.pubfacility_state_rug = facility_state_rug
            report.puboriginal_adl = original_adl
            report.pubreview_adl = review_adl
            report.pubmatchscore = matchscore
            report.pubfiletype = filetype
            Dim newViewer As New frmAR3Viewer
            ' Same hand-off as the assessment report, with the review viewer method and caption.
            newViewer.RunReviewDataReport(report, pubReportPath, Nothing, False, "CYVATRA QC Review Report", msg, filetype)
            newViewer = Nothing
            locRptCollection = Nothing
            ' Reached only when the viewer call returns without error; the Catch block resets the
            ' cursor otherwise.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            MsgBox("Error in Run Assessment Report:  " & Err.Description)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Strips characters that would break the target layout. For "xls" and "txt", tabs and CR+LF
    ''' pairs become spaces; for "pdf", only tabs do, so line breaks survive. Any other `filetype`,
    ''' "htm" included, returns the value unchanged. For example, "a" &amp; tab &amp; "b" becomes "a
    ''' b" for all three listed types.
    ''' </summary>
    Public Function ReportReplace(ByVal value As String, ByVal filetype As String) As String
        Dim tempval As String = value
        ' In tab-separated output a tab would start a new column and a line break a new row, so
        ' both are flattened.
        If filetype = "xls" Then
            tempval = Replace(tempval, vbTab, " ")
            tempval = Replace(tempval, vbCrLf, " ")
        ElseIf filetype = "txt" Then
            tempval = Replace(tempval, vbTab, " ")
            tempval = Replace(tempval, vbCrLf, " ")
        ElseIf filetype = "pdf" Then
            tempval = Replace(tempval, vbTab, " ")
        End If
        Return tempval
    End Function
    ''' <summary>
    ''' Text-file cleaner used for every review field when `filetype` is "txt". It flattens tabs and
    ''' CR+LF pairs to spaces for any `filetype`, since the parameter is not read.
    ''' </summary>
    Public Function ReportReplace2(ByVal value As String, ByVal filetype As String) As String
        Dim tempval As String = value
        ' An empty value becomes one space; for example "" returns " ", so the field still has
        ' content in the text output.
        If tempval = "" Then
            tempval = " "
        End If
        ' A lone CR or LF is not matched by either replacement and stays in the value.
        tempval = Replace(tempval, vbTab, " ")
        tempval = Replace(tempval, vbCrLf, " ")
        Return tempval
    End Function
End Module
