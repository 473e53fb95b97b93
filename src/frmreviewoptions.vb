Option Strict Off
Option Explicit On
''' <summary>
''' The default item set dialog opened by Get_Assessment_default_items. The caller sets the type,
''' rectype and reason codes (and, in review mode, the current choice); on OK the chosen set comes
''' back through pubscreens/pubscreenset/pubmdstandu/pubmdsfacop and puboption is not empty.
''' </summary>
Public Class frmreviewoptions
    Public pubtype As String
    Public pubrectype As String
    Public pubaa8a As String
    Public pubaa8b As String
    Public pubreport As Boolean
    Public pubscreens As String
    Public pubscreenset As String
    Public pubmdstandu As String
    Public pubmdsfacop As String
    Public puboption As String
    Public pubrugsfilter As Boolean

    Private Sub frmreviewoptions_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        GetGeneralHelp(Me.Handle.ToInt32, IDH_defaultitemset)
    End Sub

    Private Sub frmreviewoptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim maxtext As String = ""
        Dim dictConn As String = ""
        Dim dictTable As String = ""
        Dim lbl_font As Font

        ' Closing the window any other way than OK gives no choice.
        puboption = ""

        For Each c As Control In New Control() {lbl_screensets, lstscreensets, chk_t, chk_facop, btnOK, btnCancel}
            lbl_font = c.Font
            c.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
        Next

        If pubreport Then
            Me.Text = "Default Item Set for the Report Window"
        End If

        ' The screen sets of the swing bed type are in its own dictionary.
        frmreview.GetDictionary(pubtype, dictConn, dictTable)

        LoadReviewScreenSetsData(dictConn, lstscreensets, lstscreennames, lstscreennumbers, pubscreenset & "", pubtype, pubaa8a & "", pubaa8b & "", pubrectype & "", maxtext)

        ' The 3.0 types have one default set and no options.
        If frmreview.Is30Type(pubtype) Then
            chk_t.Visible = False
            chk_facop.Visible = False
        ElseIf pubscreens IsNot Nothing Then
            ' Review mode: show the options stored with the assessment.
            chk_t.Checked = (pubmdstandu & "" = "T")
            chk_facop.Checked = (pubmdsfacop & "" = "3")
        End If

        lstscreensets.Width = Math.Max(lstscreensets.Width, TextRenderer.MeasureText(maxtext & "aaaa", lstscreensets.Font).Width)
        lstscreensets.Top = lbl_screensets.Bottom + 1
        lstscreensets.Height = 8 * btnOK.Height
        lbl_screensets.Width = lstscreensets.Width
        chk_t.Top = lstscreensets.Bottom + pubvertical_separation
        chk_facop.Top = chk_t.Bottom + pubvertical_separation
        If chk_t.Visible Then
            btnOK.Top = chk_facop.Bottom + pubvertical_separation
        Else
            btnOK.Top = lstscreensets.Bottom + pubvertical_separation
        End If
        btnCancel.Top = btnOK.Top
        btnCancel.Left = lstscreensets.Right - btnCancel.Width
        btnOK.Left = btnCancel.Left - btnOK.Width - pubhorizontal_separation
        Me.ClientSize = New Size(lstscreensets.Right + pubindent_separation, btnOK.Bottom + pubvertical_separation)

        lstscreensets.AccessibleName = lbl_screensets.Text
        CenterForm(Me)
    End Sub

    Private Sub lstscreensets_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstscreensets.SelectedIndexChanged
        Dim mdstandu As String = ""
        Dim mdsfacop As String = ""
        If lstscreensets.SelectedIndex < 0 Or lstscreensets.SelectedIndex >= lstscreennames.Items.Count Then Exit Sub
        ' The chosen set decides which of the two options it allows.
        Get_Default_Options(lstscreennames.Items(lstscreensets.SelectedIndex).ToString, chk_t.Checked, mdstandu, mdsfacop)
        chk_t.Checked = (mdstandu = "T")
        chk_facop.Checked = (mdsfacop = "3")
        SpeakOut(lstscreensets.Text)
    End Sub

    Private Sub lstscreensets_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstscreensets.DoubleClick
        btnOK.PerformClick()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim name As String
        Dim number As String
        Dim outname As String = ""
        Dim outnumber As String = ""

        If lstscreensets.SelectedIndex < 0 Then
            FuMsg("A Default Item Set must be selected.")
            lstscreensets.Focus()
            Exit Sub
        End If
        name = lstscreennames.Items(lstscreensets.SelectedIndex).ToString
        number = lstscreennumbers.Items(lstscreensets.SelectedIndex).ToString

        If chk_t.Checked Then
            pubmdstandu = "T"
        Else
            pubmdstandu = ""
        End If
        If chk_facop.Checked Then
            pubmdsfacop = "3"
        Else
            pubmdsfacop = "0"
        End If

        screen_conversion(pubmdstandu, name, number, outname, outnumber, False)
        pubscreenset = outname
        pubscreens = outnumber
        pubrugsfilter = (InStr(name, "RUGS") = 1)
        puboption = CStr(lstscreensets.SelectedIndex + 1)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        puboption = ""
        Me.Close()
    End Sub

    Private Sub btn_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.GotFocus, btnCancel.GotFocus, chk_t.GotFocus, chk_facop.GotFocus
        SpeakOut(Replace(sender.text, "&", ""))
    End Sub

    Private Sub frmreviewoptions_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The opener drops this window without disposing it. Under Mono a message form it still
        ' owns would, when finalized, lay this window out again with its fonts already freed.
        For Each f As Form In Me.OwnedForms
            f.Owner = Nothing
        Next
    End Sub

End Class
