Option Strict Off
Option Explicit On
''' <summary>
''' Reviews one item, opened by ReviewItem. A coded item picks its review value from the lookup
''' list; numbers, dates, text and ICD codes are typed (special codes such as "-" can be picked
''' beside the box). The value comes back in record form (dates YYYYMMDD, ICD codes without dots,
''' "@" = true blank) with the reason id and the notes; pubcancel is False only after OK.
''' </summary>
Public Class frmreviewitem
    ''' <summary>
    ''' When True, OK hands back pubreview_value unchanged and the value controls are disabled; the
    ''' reason and notes are still returned.
    ''' </summary>
    Public pubreadonly As Boolean
    ''' <summary>
    ''' Compared as a string. CheckTypedValue checks "7" as a whole number, "10" as a date and "6"
    ''' as an ICD code, and "6" also shows the ICD lookup button.
    ''' </summary>
    Public pubedittype As String
    Public pubitem_title As String
    Public puboriginal_title As String
    Public puboriginal_value As String
    Public pubnotes As String
    ''' <summary>
    ''' Used both ways: the stored value selects the list entry or fills the box, and on OK it is
    ''' replaced by the value in record form.
    ''' </summary>
    Public pubreview_value As String
    ''' <summary>
    ''' On OK this holds the ItemData of the chosen reason, or is empty when the first entry or
    ''' nothing is chosen.
    ''' </summary>
    Public pubreason As String
    Public pubdo_p1b As Boolean
    Public publocation As String
    Public pubitem_name As String
    Public pubtype As String
    ''' <summary>
    ''' The longest record-form value allowed; zero or less means no limit.
    ''' </summary>
    Public publength As Integer
    Public pubreasons_collection As Collection
    ''' <summary>
    ''' Holds clsLookup entries. A typed value equal to the govalue of any entry is accepted without
    ''' the type checks.
    ''' </summary>
    Public publookup As Collection
    Public pubmvars As Collection
    ''' <summary>
    ''' The bounds are strings compared through Val, and an empty bound is not checked. When the
    ''' _text fields are set, they replace the default message.
    ''' </summary>
    Public pubnumber_maximum As String
    Public pubnumber_maximum_text As String
    Public pubnumber_minimum As String
    Public pubnumber_minimum_text As String
    ''' <summary>
    ''' Allows six-digit (YYYYMM) and four-digit (YYYY) dates as well as full ones.
    ''' </summary>
    Public pubdate_partial As Boolean
    Public pubcancel As Boolean = True

    ' True when the value is picked from the lookup list rather than typed.
    Private coded As Boolean

    Private Sub frmreviewitem_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        GetGeneralHelp(Me.Handle.ToInt32, IDH_enteringdiscrepancies)
    End Sub

    Private Sub frmreviewitem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim maxtext As String = ""
        Dim idx As Integer
        Dim haslookup As Boolean
        Dim lbl_font As Font

        pubcancel = True

        ' Each top-level control gets pubFontSize in its own font face before the layout, since
        ' the positions below follow the new heights.
        For Each c As Control In Me.Controls
            lbl_font = c.Font
            c.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
        Next

        txt_item_title.Text = pubitem_title & ""
        If puboriginal_title & "" <> "" Then lbl_original.Text = puboriginal_title
        txt_original.Text = puboriginal_value & ""
        txt_notes.Text = pubnotes & ""

        haslookup = publookup IsNot Nothing AndAlso publookup.Count > 0
        ' 3.0 types list only their coded items (edit type 1); the lookups of numbers, dates, text
        ' and ICD codes hold only the special codes. 2.x items with a lookup are coded.
        If frmreview.Is30Type(pubtype) Then
            coded = haslookup And pubedittype & "" = "1"
        Else
            coded = haslookup
        End If

        If coded Then
            ' Fills the list from the lookup and gives back in idx the entry to select for the
            ' stored value.
            LoadReviewLookupValue(cbo_value, maxtext, publookup, pubreview_value & "", idx)
            cbo_value.SelectedIndex = idx
            txt_value.Visible = False
            cbo_special.Visible = False
            btn_icd.Visible = False
        Else
            cbo_value.Visible = False
            txt_value.Text = pubreview_value & ""
            If haslookup Then
                ' cbo_special shares the box's row and only copies a code into the box when the
                ' user picks one.
                LoadReviewSpecialLookupValue(cbo_special, maxtext, publookup, pubreview_value & "", idx)
            Else
                cbo_special.Visible = False
            End If
            ' The ICD button is offered only for typed items of edit type "6".
            btn_icd.Visible = (pubedittype & "" = "6")
        End If

        maxtext = ""
        ' idx is reused here and now gives the reason entry to select for pubreason.
        LoadReasons(pubreasons_collection, cbo_reason, maxtext, pubreason & "", idx)
        cbo_reason.SelectedIndex = idx

        ' A read-only item keeps its value; reason and notes can still be given.
        If pubreadonly Then
            cbo_value.Enabled = False
            txt_value.ReadOnly = True
            cbo_special.Enabled = False
            btn_icd.Enabled = False
            lbl_review.Text = lbl_review.Text & " (read only)"
        End If

        ' Lay the rows out from top to bottom for the chosen font size.
        lbl_original.Top = txt_item_title.Bottom + pubvertical_separation
        txt_original.Top = lbl_original.Bottom + 1
        lbl_review.Top = txt_original.Bottom + pubvertical_separation
        cbo_value.Top = lbl_review.Bottom + 1
        txt_value.Top = cbo_value.Top
        cbo_special.Top = cbo_value.Top
        ' The ICD button gets its own row below the value; when it is hidden, the reason row moves
        ' up into its place.
        btn_icd.Top = cbo_value.Bottom + pubvertical_separation
        btn_icd.Left = txt_value.Left
        If btn_icd.Visible Then
            lbl_reason.Top = btn_icd.Bottom + pubvertical_separation
        Else
            lbl_reason.Top = cbo_value.Bottom + pubvertical_separation
        End If
        cbo_reason.Top = lbl_reason.Bottom + 1
        lbl_notes.Top = cbo_reason.Bottom + pubvertical_separation
        txt_notes.Top = lbl_notes.Bottom + 1
        ' The notes box is four reason rows high, so it scales with the font.
        txt_notes.Height = 4 * cbo_reason.Height
        btnOK.Top = txt_notes.Bottom + pubvertical_separation
        btnCancel.Top = btnOK.Top
        btnCancel.Left = txt_notes.Right - btnCancel.Width
        btnOK.Left = btnCancel.Left - btnOK.Width - pubhorizontal_separation
        ' The window is sized last, from the right edge of the notes box and the bottom of the
        ' buttons.
        Me.ClientSize = New Size(txt_notes.Right + pubindent_separation, btnOK.Bottom + pubvertical_separation)

        Me.Text = "Review Item " & publocation & " Window"
        ' Screen readers get the label texts, including the " (read only)" suffix when it was
        ' added.
        txt_value.AccessibleName = lbl_review.Text
        cbo_value.AccessibleName = lbl_review.Text
        cbo_reason.AccessibleName = lbl_reason.Text
        txt_notes.AccessibleName = lbl_notes.Text
        CenterForm(Me)
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user's choice, so filling or selecting the list in
    ''' code does not overwrite the box.
    ''' </summary>
    Private Sub cbo_special_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_special.SelectionChangeCommitted
        If cbo_special.SelectedIndex >= 0 Then
            ' Copies the code into the box, where OK checks it like any typed text.
            txt_value.Text = CType(cbo_special.SelectedItem, clsItems).ItemData
        End If
    End Sub

    Private Sub btn_icd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_icd.Click
        Dim frmicd As New frmreviewicd
        frmicd.pubtype = pubtype
        ' The search text is trimmed and loses any "^", which CheckTypedValue also strips.
        frmicd.pubsearch = Replace(Trim(txt_value.Text), "^", "")
        frmicd.ShowDialog()
        ' Only OK replaces the box; on cancel the typed text stays.
        If Not frmicd.pubcancel Then
            txt_value.Text = frmicd.pubcode
        End If
        ' Disposed here, after pubcode has been read, because each click opens a new lookup
        ' window.
        frmicd.Dispose()
        txt_value.Focus()
    End Sub

    ''' <summary>
    ''' Checks a typed value and turns it into record form. Returns False (after a message) when it
    ''' is not acceptable.
    ''' </summary>
    Private Function CheckTypedValue(ByRef thevalue As String) As Boolean
        Dim v As String = Trim(thevalue)
        Dim p() As String

        ' Every Exit Function below therefore returns False and leaves thevalue as typed.
        CheckTypedValue = False
        ' Empty, true blank and the item's special codes are taken as they are.
        If v = "" Or v = "@" Then
            thevalue = v
            Return True
        End If
        ' Special codes must match exactly, case included, after trimming, and a match skips the
        ' type and length checks.
        If publookup IsNot Nothing Then
            For Each l As clsLookup In publookup
                If l.govalue & "" = v Then
                    thevalue = v
                    Return True
                End If
            Next
        End If

        Select Case pubedittype & ""
            Case "7"
                ' Digits only: a sign or decimal point, as in "-5" or "3.5", is rejected unless
                ' the value is a special code.
                If Not System.Text.RegularExpressions.Regex.IsMatch(v, "^[0-9]+$") Then
                    FuMsg("The review value must be a whole number.")
                    Exit Function
                End If
                ' With a minimum of "1" and a maximum of "99", "0" fails here and "100" fails the
                ' next check.
                If pubnumber_minimum & "" <> "" AndAlso Val(v) < Val(pubnumber_minimum) Then
                    FuMsg(IIf(pubnumber_minimum_text & "" <> "", pubnumber_minimum_text, "The review value must be at least " & pubnumber_minimum & "."))
                    Exit Function
                End If
                If pubnumber_maximum & "" <> "" AndAlso Val(v) > Val(pubnumber_maximum) Then
                    FuMsg(IIf(pubnumber_maximum_text & "" <> "", pubnumber_maximum_text, "The review value must be at most " & pubnumber_maximum & "."))
                    Exit Function
                End If
            Case "10"
                ' MM/DD/YYYY or YYYYMMDD; with partial dates also MM/YYYY, YYYYMM and YYYY.
                If InStr(v, "/") > 0 Then
                    ' Slash forms are rebuilt with zero padding, so "3/7/YYYY" becomes "YYYY0307"
                    ' and "5/YYYY" becomes "YYYY05". Any other slash form is left alone and fails
                    ' the pattern below.
                    p = Split(v, "/")
                    If p.Length = 3 AndAlso p(0).Length <= 2 AndAlso p(1).Length <= 2 AndAlso p(2).Length = 4 Then
                        v = p(2) & Format(Val(p(0)), "00") & Format(Val(p(1)), "00")
                    ElseIf p.Length = 2 AndAlso p(0).Length <= 2 AndAlso p(1).Length = 4 Then
                        v = p(1) & Format(Val(p(0)), "00")
                    End If
                End If
                If Not System.Text.RegularExpressions.Regex.IsMatch(v, "^([0-9]{8}|[0-9]{6}|[0-9]{4})$") Then
                    FuMsg("The review value must be a date (MM/DD/YYYY).")
                    Exit Function
                End If
                ' Six or four digits pass only when pubdate_partial is set.
                If v.Length < 8 And Not pubdate_partial Then
                    FuMsg("The review value must be a full date (MM/DD/YYYY).")
                    Exit Function
                End If
                ' A full date is turned back into MM/DD/YYYY for IsMonthFirstDate; a four-digit
                ' year gets no check beyond its digits.
                If v.Length = 8 AndAlso Not IsMonthFirstDate(Mid(v, 5, 2) & "/" & Mid(v, 7, 2) & "/" & Mid(v, 1, 4)) Then
                    FuMsg("The review value is not a valid date.")
                    Exit Function
                End If
                If v.Length = 6 AndAlso (Val(Mid(v, 5, 2)) < 1 Or Val(Mid(v, 5, 2)) > 12) Then
                    FuMsg("The review value is not a valid month.")
                    Exit Function
                End If
            Case "6"
                ' Dots and carets are removed and letters upper-cased before the check, so
                ' "e11.9^" is checked and stored as "E119".
                v = UCase(Replace(Replace(v, ".", ""), "^", ""))
                If frmreview.IsICD10Type(pubtype) Then
                    If Not Get_Valid_ICD10_Code(v) Then
                        FuMsg(v & " is not a valid ICD-10 code.")
                        Exit Function
                    End If
                Else
                    If Not Get_Valid_ICD9_Code(v) Then
                        FuMsg(v & " is not a valid ICD-9 code.")
                        Exit Function
                    End If
                End If
        End Select

        ' The length is checked on the record form, so a full date counts as eight characters.
        If publength > 0 AndAlso v.Length > publength Then
            FuMsg("The review value can be at most " & publength & " characters long.")
            Exit Function
        End If
        thevalue = v
        Return True
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim thevalue As String

        ' A read-only item returns the value it came with, whatever the controls show.
        If pubreadonly Then
            thevalue = pubreview_value
        ElseIf coded Then
            ' A coded item returns the ItemData of the chosen list entry without further checks.
            thevalue = CType(cbo_value.SelectedItem, clsItems).ItemData
        Else
            thevalue = txt_value.Text
            ' On a failed check the form stays open with focus back in the box; CheckTypedValue
            ' has already shown the reason.
            If Not CheckTypedValue(thevalue) Then
                txt_value.Focus()
                Exit Sub
            End If
        End If

        pubreview_value = thevalue
        ' The first reason entry counts as no reason.
        If cbo_reason.SelectedIndex > 0 Then
            pubreason = CType(cbo_reason.SelectedItem, clsItems).ItemData
        Else
            pubreason = ""
        End If
        pubnotes = txt_notes.Text
        pubcancel = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        pubcancel = True
        Me.Close()
    End Sub

    Private Sub ctl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.GotFocus, btnCancel.GotFocus, btn_icd.GotFocus
        ' Speaks the caption without the "&" that marks its access key.
        SpeakOut(Replace(sender.text, "&", ""))
    End Sub

    Private Sub frmreviewitem_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The opener drops this window without disposing it. Under Mono a message form it still
        ' owns would, when finalized, lay this window out again with its fonts already freed.
        For Each f As Form In Me.OwnedForms
            f.Owner = Nothing
        Next
    End Sub

End Class
