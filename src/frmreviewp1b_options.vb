Option Strict Off
Option Explicit On
''' <summary>
''' Asks how a P1B/38B item is to be entered. puboption comes back "" when cancelled, "-1" for
''' "Enter Value" (row 1), else the selected row's index less one, as ReviewItem reads it.
''' </summary>
Public Class frmreviewp1b_options

    ''' <summary>
    ''' Compared with "CYVATRA" to choose the P1b or 38b window title, and passed to both
    ''' LoadReviewP1BHeader and LoadReviewP1BData to fill the list.
    ''' </summary>
    Public pubtype As String
    ''' <summary>
    ''' Shown in the prompt label and passed to LoadReviewP1BData, which fills the rows for this
    ''' location.
    ''' </summary>
    Public publocation As String
    Public puboption As String

    Private Sub frmreviewp1b_options_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        GetGeneralHelp(Me.Handle.ToInt32, IDH_reviewwindow)
    End Sub

    Private Sub frmreviewp1b_options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starting from "" means closing the window without OK, including from its close box,
        ' reads as a cancel, because only btnOK_Click sets another value.
        puboption = ""
        lbl_option.Font = New Font(lbl_option.Font.Name, pubFontSize, FontStyle.Regular)
        lstoption.Font = New Font(lstoption.Font.Name, pubFontSize, FontStyle.Regular)
        btnOK.Font = New Font(btnOK.Font.Name, pubFontSize, FontStyle.Regular)
        btnCancel.Font = New Font(btnCancel.Font.Name, pubFontSize, FontStyle.Regular)

        If pubtype = "CYVATRA" Then
            Me.Text = "Review P1b Options Window"
        Else
            Me.Text = "Review 38b Options Window"
        End If
        lbl_option.Text = "Select how to enter " & publocation & ":"

        LoadReviewP1BHeader(lstoption, pubtype)
        LoadReviewP1BData(publocation, lstoption, pubtype)
        ResizeListView(lstoption)

        lstoption.Top = lbl_option.Bottom + 1
        lstoption.Left = pubindent_separation
        ' The width is the sum of the first two column widths plus 25 pixels of margin, so any
        ' further column is cut off from view.
        lstoption.Width = lstoption.Columns(0).Width + lstoption.Columns(1).Width + 25
        ' Two extra row heights are allowed beyond the items; for example, 3 items with a font
        ' height of 13 give (3 + 2) * 19 = 95 pixels.
        lstoption.Height = (lstoption.Items.Count + 2) * (lstoption.Font.Height + 6)
        lbl_option.Width = lstoption.Width
        btnOK.Top = lstoption.Bottom + pubvertical_separation
        btnCancel.Top = btnOK.Top
        ' The buttons are right-aligned to the list's right edge, with OK just to the left of
        ' Cancel.
        btnCancel.Left = lstoption.Right - btnCancel.Width
        btnOK.Left = btnCancel.Left - btnOK.Width
        Me.AutoSize = True
        Me.Width = btnCancel.Right + 1
        Me.Height = btnCancel.Bottom + 1

        lstoption.AccessibleName = lbl_option.Text
        lbl_option.AccessibleName = GetListText(lbl_option.Text, "option")
        ' Selecting the first row means OK works at once; with an empty list nothing is selected,
        ' and OK then shows the warning instead.
        If lstoption.Items.Count > 0 Then
            lstoption.Items(0).Selected = True
            lstoption.Items(0).Focused = True
        End If
        CenterForm(Me)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If lstoption.SelectedItems.Count = 0 Then
            FuMsg("An option must be selected.")
            lstoption.Focus()
            Exit Sub
        End If
        ' Row indices are shifted down by one: the first row (index 0) gives "-1", and the third
        ' row (index 2) gives "1".
        puboption = CStr(lstoption.SelectedIndices(0) - 1)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        puboption = ""
        Me.Close()
    End Sub

    Private Sub lstoption_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstoption.DoubleClick
        ' Double-click and Enter both go through btnOK, so they pass the same selection check and
        ' produce the same result.
        btnOK.PerformClick()
    End Sub

    Private Sub lstoption_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstoption.KeyDown
        If e.KeyCode = Keys.Enter Then btnOK.PerformClick()
    End Sub

    Private Sub lstoption_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstoption.GotFocus
        ' The list is spoken both when it gains focus and on every selection change.
        SpeakListView(lstoption, "Option")
    End Sub

    Private Sub lstoption_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstoption.SelectedIndexChanged
        SpeakListView(lstoption, "Option")
    End Sub

    Private Sub lbl_option_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_option.GotFocus
        SpeakOut(GetListText(sender.Text, "option"))
    End Sub

    Private Sub btnOK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.GotFocus
        ' The "&" mnemonic marker is stripped so the caption is spoken as plain text.
        SpeakOut(Replace(sender.text, "&", ""))
    End Sub

    Private Sub btnCancel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.GotFocus
        SpeakOut(Replace(sender.text, "&", ""))
    End Sub
End Class
