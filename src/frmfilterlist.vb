' Shows the saved filters in a list view and lets the user add, edit or delete them through modal
' dialogs, speaking the text of each control as it gains focus. The list view lstfilter and the
' list lstfilterid are filled together by LoadFiltersData and are read by the same row index, so
' the id of a row is found at the same position in lstfilterid. Load applies the font and layout
' through RebuildForm, fills the list, then sizes the list and form around the buttons, columns
' and screen. After each dialog closes the list is reloaded.
Option Strict Off
Option Explicit On
Public Class frmfilterlist

    Private Sub frmfilterlist_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        GetGeneralHelp(Me.Handle.ToInt32, IDH_maintainingfilters)

    End Sub

    Private Sub frmfilterlist_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intwidth As Integer
        ' Fonts and vertical positions must be set first, because the width and placement steps
        ' below read the resulting button and list sizes.
        RebuildForm(False)

        LoadFiltersHeader(lstfilter)

        LoadFiltersData(lstfilter, lstfilterid, "")

        ' The list is made at least as wide as the four buttons side by side. For example, four
        ' 75-pixel buttons give 300, so a list whose right edge is at 250 is widened to 300.
        If lstfilter.Right < btn_delete.Width + btn_edit.Width + btn_close.Width + btn_add.Width Then
            intwidth = btn_delete.Width + btn_edit.Width + btn_close.Width + btn_add.Width
        Else

            intwidth = lstfilter.Right


        End If

        ' If the four columns need more room, the width grows to their total plus 5. For example,
        ' columns totalling 400 against 300 give 405.
        If intwidth < lstfilter.Columns(0).Width + lstfilter.Columns(1).Width + lstfilter.Columns(2).Width + lstfilter.Columns(3).Width Then
            intwidth = 5 + lstfilter.Columns(0).Width + lstfilter.Columns(1).Width + lstfilter.Columns(2).Width + lstfilter.Columns(3).Width
        End If

        ' A width wider than the primary screen is cut to the screen width less 20.
        If intwidth > Screen.PrimaryScreen.Bounds.Width Then intwidth = Screen.PrimaryScreen.Bounds.Width - 20
        lstfilter.Width = intwidth

        btn_add.Left = pubindent_separation
        btn_delete.Left = btn_add.Right
        btn_edit.Left = btn_delete.Right
        btn_close.Left = lstfilter.Right - btn_close.Width

        ' When the close button would fall outside the screen, the form fills the screen width and
        ' scrolls instead of growing to fit.
        If btn_close.Right > Screen.PrimaryScreen.Bounds.Width Or btn_close.Bottom > Screen.PrimaryScreen.Bounds.Height Then
            Me.Width = Screen.PrimaryScreen.Bounds.Width
            Me.Height = btn_close.Bottom + btn_close.Height
            Me.AutoSize = False
            Me.AutoScroll = True
        Else
            ' Both branches turn AutoSize on and AutoScroll off. The form is then sized to end one
            ' pixel past the close button.
            If Me.Width < Screen.PrimaryScreen.Bounds.Width Then
                Me.AutoSize = True
                Me.AutoScroll = False
            Else
                Me.AutoSize = True
                Me.AutoScroll = False
            End If
            Me.Width = btn_close.Right + 1
            Me.Height = btn_close.Bottom + 1
        End If
        lstfilter.AccessibleName = lbl_filter.Text
        lbl_filter.AccessibleName = GetListText(lbl_filter.Text, "filter")
        ' Selecting and focusing the first row gives keyboard and speech users a current item from
        ' the start.
        If lstfilter.Items.Count > 0 And lstfilter.SelectedItems.Count = 0 Then
            lstfilter.Items(0).Selected = True
            lstfilter.Items(0).Focused = True
        End If
        CenterForm(Me)
    End Sub

    ''' <summary>
    ''' With resizeonly False, it also rebuilds the fonts at pubFontSize, keeping each control's
    ''' font name. It then stacks the list under the label and places the buttons in one row beneath
    ''' it.
    ''' </summary>
    Private Sub RebuildForm(ByVal resizeonly As Boolean)

        Dim intmargin As Integer
        intmargin = (Me.Width - Me.ClientSize.Width) / 2
        Dim intFormHeight As Integer
        Dim lbl_font As Font
        intFormHeight = Me.Height - Me.ClientSize.Height - (2 * intmargin)


        If resizeonly = False Then

            lbl_font = lbl_filter.Font
            lbl_filter.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)

            lbl_font = lstfilter.Font
            lstfilter.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)


            lbl_font = btn_add.Font
            btn_add.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
            lbl_font = btn_delete.Font
            btn_delete.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
            lbl_font = btn_edit.Font
            btn_edit.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
            lbl_font = btn_close.Font
            btn_close.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)

        End If

        lstfilter.Top = lbl_filter.Bottom + 1

        lstfilter.Left = pubindent_separation
        ' The list is eight button heights tall. For example, 30-pixel buttons give a 240-pixel
        ' list.
        lstfilter.Height = 8 * btn_add.Height
        btn_add.Top = lstfilter.Bottom + pubvertical_separation

        btn_delete.Top = btn_add.Top

        btn_edit.Top = btn_add.Top

        btn_close.Top = btn_add.Top


    End Sub

    Private Sub btn_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_close.Click
        Me.Close()
    End Sub


    Private Sub btn_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_add.Click
        ' Adding takes two modal steps: a type is chosen first, then the new filter is edited with
        ' that type.
        Dim frm_filtertype As New frmfiltertype
        Dim frmedit As New frmfilteredit
        Dim strHoldfiltername As String
        Dim strHoldfilterid As String

        frm_filtertype.ShowDialog()

        ' An empty pubtype means no type was chosen, so both dialogs are dropped without editing.
        If frm_filtertype.pubtype = "" Then
            frm_filtertype.Dispose()
            frm_filtertype = Nothing
            Exit Sub
        End If
        frmedit.pubtype = frm_filtertype.pubtype
        frm_filtertype.Dispose()
        frm_filtertype = Nothing
        frmedit.pubname = ""


        frmedit.ShowDialog()

        strHoldfiltername = frmedit.pubname
        ' Concatenating with an empty string turns the returned id into a String, and a Nothing id
        ' becomes an empty string.
        strHoldfilterid = frmedit.pubfilterid & ""
        frmedit.Dispose()
        frmedit = Nothing

        ' An empty name after the dialog closes leaves the list as it is. Otherwise the list is
        ' reloaded and given the returned id.
        If strHoldfiltername <> "" Then
            LoadFiltersData(lstfilter, lstfilterid, strHoldfilterid)
        End If


    End Sub


    Private Sub btn_add_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_add.GotFocus
        ' The ampersand marks the access key in the button text, so it is removed before speaking.
        ' For example, "&Add" is spoken as "Add".
        SpeakOut(Replace(sender.text, "&", ""))
    End Sub

    Private Sub btn_delete_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        SpeakOut(Replace(sender.text, "&", ""))
    End Sub

    Private Sub btn_edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_edit.Click
        Dim strHoldfiltername As String
        Dim strholdfilterid As String
        ' Editing needs a selected row. Without one, the user is told and focus returns to the
        ' list.
        If lstfilter.SelectedItems.Count = 0 Then
            FuMsg("A Filter must be selected to edit.")
            lstfilter.Focus()
            Exit Sub
        End If
        Dim frmedit As New frmfilteredit
        ' Sub-item 1 holds the name and sub-item 3 the type. The id comes from lstfilterid at the
        ' same index as the selected row.
        frmedit.pubname = lstfilter.SelectedItems(0).SubItems(1).Text
        frmedit.pubtype = lstfilter.SelectedItems(0).SubItems(3).Text
        frmedit.pubfilterid = lstfilterid.Items(lstfilter.SelectedIndices(0))

        frmedit.ShowDialog()

        strHoldfiltername = frmedit.pubname
        strholdfilterid = frmedit.pubfilterid & ""
        frmedit.Dispose()
        frmedit = Nothing

        If strHoldfiltername <> "" Then
            LoadFiltersData(lstfilter, lstfilterid, strholdfilterid)
        End If


    End Sub

    Private Sub btn_edit_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_edit.GotFocus
        SpeakOut(Replace(sender.text, "&", ""))
    End Sub

    Private Sub btn_close_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_close.GotFocus
        SpeakOut(Replace(sender.text, "&", ""))
    End Sub

    Private Sub btn_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_delete.Click

        If lstfilter.SelectedItems.Count = 0 Then
            FuMsg("A Filter must be selected to delete.")
            lstfilter.Focus()
            Exit Sub
        End If

        ' The list is reloaded only when Delete_Filter returns True.
        If Delete_Filter(lstfilter.SelectedItems(0).SubItems(1).Text, lstfilterid.Items(lstfilter.SelectedIndices(0))) = True Then

            LoadFiltersData(lstfilter, lstfilterid, "")

        End If

    End Sub

    Private Sub btn_delete_GotFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_delete.GotFocus
        SpeakOut(Replace(sender.text, "&", ""))
    End Sub

    Private Sub lstfilter_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lstfilter_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstfilter.DoubleClick

        ' A double-click runs the same path as the Edit button, including its check for a selected
        ' row.
        btn_edit.PerformClick()

    End Sub

    Private Sub lstfilter_GotFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstfilter.GotFocus

        ' Any error while selecting or speaking is ignored, and the handler carries on with the
        ' next statement.
        On Error Resume Next
        If lstfilter.Items.Count > 0 And lstfilter.SelectedItems.Count = 0 Then
            lstfilter.Items(0).Selected = True
            lstfilter.Items(0).Focused = True
        End If
        SpeakListView(lstfilter, "Filter")

    End Sub

    Private Sub lstfilter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstfilter.KeyDown
        ' Enter and Space open the selected filter for editing, the same as a double-click.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Space Then
            btn_edit.PerformClick()
        End If

    End Sub


    Private Sub lstfilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstfilter.SelectedIndexChanged

        SpeakListView(lstfilter, "Filter")

    End Sub


    Private Sub lbl_filter_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_filter.GotFocus
        ' The label's text is passed through GetListText with "filter" before being spoken, the
        ' same text used for its accessible name on load.
        SpeakOut(GetListText(sender.Text, "filter"))
    End Sub

    Private Sub lbl_filter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_filter.TextChanged

    End Sub
End Class
