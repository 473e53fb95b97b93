Option Strict Off
Option Explicit On
''' <summary>
''' ICD code lookup opened from frmreviewitem for ICD items: searches the ICD-9 or ICD-10 table
''' (by the type, as LoadReviewICD9Data decides) by code or description and hands back the chosen
''' code in pubcode; pubcancel is False only after OK.
''' </summary>
Public Class frmreviewicd
    ''' <summary>
    ''' Set by the opener before ShowDialog. Load uses it to pick the ICD-10 or ICD-9 header and
    ''' window title, and every search passes it on.
    ''' </summary>
    Public pubtype As String
    ''' <summary>
    ''' Search text handed in by the opener. When it is not empty, Load puts it in the search box
    ''' and runs a search at once.
    ''' </summary>
    Public pubsearch As String
    ''' <summary>
    ''' Taken on OK from the second column of the first selected row. It is left as it was when the
    ''' window is cancelled.
    ''' </summary>
    Public pubcode As String
    Public pubcancel As Boolean = True

    Private Sub frmreviewicd_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        GetGeneralHelp(Me.Handle.ToInt32, IDH_enteringdiscrepancies)
    End Sub

    Private Sub frmreviewicd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lbl_font As Font
        ' Reset on every load, so only a click on OK can report a choice.
        pubcancel = True
        For Each c As Control In Me.Controls
            lbl_font = c.Font
            c.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
        Next
        If frmreview.IsICD10Type(pubtype) Then
            LoadReviewICD10Header(lvw_codes)
            Me.Text = "ICD-10 Code Lookup Window"
        Else
            LoadReviewICD9Header(lvw_codes)
            Me.Text = "ICD-9 Code Lookup Window"
        End If
        txt_search.Text = pubsearch & ""

        ' The rows are placed after the fonts change, each below the last, so every position
        ' follows the new control heights.
        txt_search.Top = lbl_search.Bottom + 1
        opt_code.Top = txt_search.Top
        opt_desc.Top = txt_search.Top
        opt_code.Left = txt_search.Right + pubhorizontal_separation
        opt_desc.Left = opt_code.Right + pubhorizontal_separation
        btn_search.Top = txt_search.Bottom + pubvertical_separation
        lvw_codes.Top = btn_search.Bottom + pubvertical_separation
        ' The list only grows, so that it reaches at least the right edge of the description
        ' option.
        lvw_codes.Width = Math.Max(lvw_codes.Width, opt_desc.Right - lvw_codes.Left)
        btnOK.Top = lvw_codes.Bottom + pubvertical_separation
        btnCancel.Top = btnOK.Top
        btnCancel.Left = lvw_codes.Right - btnCancel.Width
        btnOK.Left = btnCancel.Left - btnOK.Width - pubhorizontal_separation
        Me.ClientSize = New Size(lvw_codes.Right + pubindent_separation, btnOK.Bottom + pubvertical_separation)
        ' While the search box has focus, Enter runs a search; the GotFocus handlers below swap
        ' this with OK.
        Me.AcceptButton = btn_search
        If txt_search.Text <> "" Then DoSearch()
        CenterForm(Me)
    End Sub

    Private Sub DoSearch()
        Dim searchby As String
        Dim searchfor As String = Trim(txt_search.Text)
        If opt_code.Checked Then
            ' The codes are stored upper case without dots.
            searchby = "C"
            ' For example, a typed "e11.9" is searched as "E119".
            searchfor = UCase(Replace(searchfor, ".", ""))
        Else
            searchby = "D"
        End If
        LoadReviewICD9Data(pubtype & "", lvw_codes, searchfor, searchby)
    End Sub

    Private Sub btn_search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_search.Click
        DoSearch()
        ' Focus moves to the list only when there are results, and the list's GotFocus handler
        ' then makes Enter pick the row through OK.
        If lvw_codes.Items.Count > 0 Then lvw_codes.Focus()
    End Sub

    Private Sub lvw_codes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvw_codes.DoubleClick
        ' Going through OK keeps the check that a row is selected.
        btnOK.PerformClick()
    End Sub

    Private Sub lvw_codes_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvw_codes.GotFocus
        Me.AcceptButton = btnOK
    End Sub

    Private Sub txt_search_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_search.GotFocus
        Me.AcceptButton = btn_search
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Without a selection the window stays open and pubcancel stays True.
        If lvw_codes.SelectedItems.Count = 0 Then
            FuMsg("A code must be selected.")
            Exit Sub
        End If
        pubcode = lvw_codes.SelectedItems(0).SubItems(1).Text
        pubcancel = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        pubcancel = True
        Me.Close()
    End Sub

End Class
