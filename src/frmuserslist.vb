Option Strict Off
Option Explicit On
''' <summary>
''' Administration → Users: the list of users with Add, Edit, Delete and Close. Laid out as
''' frmfilterlist; the user id of a row is its SubItems(1).
''' </summary>
Public Class frmuserslist

    Private Sub frmuserslist_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        GetGeneralHelp(Me.Handle.ToInt32, IDH_maintainingusers)
    End Sub

    ''' <summary>
    ''' RebuildForm runs first because it sets the fonts, and through them the AutoSize button
    ''' sizes, that the width checks below add up; the list is then filled with no user id to
    ''' select.
    ''' </summary>
    Private Sub frmuserslist_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intwidth As Integer
        Dim maxlengthtext As String = ""
        RebuildForm()

        LoadUsersHeader(lstusers)

        LoadUsersData(lstusers, "", maxlengthtext)

        ' Widen the list to at least the four buttons side by side.
        If lstusers.Right < btn_delete.Width + btn_edit.Width + btn_close.Width + btn_add.Width Then
            ' For example, four 75-pixel buttons need 300, so a list whose right edge is at 250 is
            ' widened to 300, while one ending at 340 keeps 340.
            intwidth = btn_delete.Width + btn_edit.Width + btn_close.Width + btn_add.Width
        Else
            intwidth = lstusers.Right
        End If

        ' LoadUsersHeader gives four columns; the extra 5 is for the border.
        If intwidth < lstusers.Columns(0).Width + lstusers.Columns(1).Width + lstusers.Columns(2).Width + lstusers.Columns(3).Width Then
            ' With columns of 100, 80, 120 and 60 (sum 360) and intwidth 300, the width becomes
            ' 365; when the columns already fit, nothing is added.
            intwidth = 5 + lstusers.Columns(0).Width + lstusers.Columns(1).Width + lstusers.Columns(2).Width + lstusers.Columns(3).Width
        End If

        ' Keep the list 20 pixels inside the screen width.
        If intwidth > Screen.PrimaryScreen.Bounds.Width Then intwidth = Screen.PrimaryScreen.Bounds.Width - 20
        ' On a 1024-pixel screen a wanted width of 1100 becomes 1004; a width of exactly 1024 is
        ' left as it is.
        lstusers.Width = intwidth

        ' Add, Delete and Edit sit edge to edge from the indent, while Close lines up with the
        ' list's right edge, so lstusers.Width must be set before this.
        btn_add.Left = pubindent_separation
        btn_delete.Left = btn_add.Right
        btn_edit.Left = btn_delete.Right
        btn_close.Left = lstusers.Right - btn_close.Width

        ' When Close would fall off the screen, the form takes the full screen width, leaves one
        ' extra button height below Close and scrolls. Otherwise AutoSize fits the form to its
        ' controls, one pixel past Close.
        If btn_close.Right > Screen.PrimaryScreen.Bounds.Width Or btn_close.Bottom > Screen.PrimaryScreen.Bounds.Height Then
            Me.Width = Screen.PrimaryScreen.Bounds.Width
            Me.Height = btn_close.Bottom + btn_close.Height
            Me.AutoSize = False
            Me.AutoScroll = True
        Else
            Me.AutoSize = True
            Me.AutoScroll = False
            Me.Width = btn_close.Right + 1
            Me.Height = btn_close.Bottom + 1
        End If
        ' The list is announced by the label's caption, while the label carries the GetListText
        ' form of it, the same text lbl_users_GotFocus speaks.
        lstusers.AccessibleName = lbl_users.Text
        lbl_users.AccessibleName = GetListText(lbl_users.Text, "user")
        CenterForm(Me)
    End Sub

    ''' <summary>
    ''' Each control keeps its font face but takes pubFontSize in Regular style; a new Font is built
    ''' because a Font's size can't be changed in place.
    ''' </summary>
    Private Sub RebuildForm()
        Dim lbl_font As Font

        lbl_font = lbl_users.Font
        lbl_users.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
        lbl_font = lstusers.Font
        lstusers.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
        lbl_font = btn_add.Font
        btn_add.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
        lbl_font = btn_delete.Font
        btn_delete.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
        lbl_font = btn_edit.Font
        btn_edit.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
        lbl_font = btn_close.Font
        btn_close.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)

        ' Layout runs top to bottom: the list one pixel under the label, then all four buttons on
        ' one row a vertical separation below it.
        lstusers.Top = lbl_users.Bottom + 1
        lstusers.Left = pubindent_separation
        ' The AutoSize button height (after the font change) sets the list height.
        lstusers.Height = 8 * btn_add.Height
        btn_add.Top = lstusers.Bottom + pubvertical_separation
        btn_delete.Top = btn_add.Top
        btn_edit.Top = btn_add.Top
        btn_close.Top = btn_add.Top
    End Sub

    Private Sub btn_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_close.Click
        Me.Close()
    End Sub

    Private Sub btn_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_add.Click
        ShowUserEdit("")
    End Sub

    Private Sub btn_edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_edit.Click
        ' Without a selection the user is told why and focus returns to the list, whose GotFocus
        ' handler then selects the first row.
        If lstusers.SelectedItems.Count = 0 Then
            FuMsg("A User must be selected to edit.")
            lstusers.Focus()
            Exit Sub
        End If
        ShowUserEdit(lstusers.SelectedItems(0).SubItems(1).Text)
    End Sub

    ''' <summary>
    ''' Opens the user edit form for userid ("" adds a user) and reloads the list, selecting the
    ''' saved user, when it was saved.
    ''' </summary>
    Private Sub ShowUserEdit(ByVal userid As String)
        Dim maxlengthtext As String = ""
        Dim frmedit As New frmuseredit
        frmedit.pubedituserid = userid
        frmedit.ShowDialog()
        ' The parameter is reused for the id the dialog reports as saved; an empty one leaves the
        ' list as it is.
        userid = frmedit.pubsaveduserid
        frmedit = Nothing
        If userid <> "" Then
            LoadUsersData(lstusers, userid, maxlengthtext)
        End If
    End Sub

    Private Sub btn_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_delete.Click
        Dim maxlengthtext As String = ""
        If lstusers.SelectedItems.Count = 0 Then
            FuMsg("A User must be selected to delete.")
            lstusers.Focus()
            Exit Sub
        End If
        ' The list is reloaded, with no id to select, only when Delete_User returns True.
        If Delete_User(lstusers.SelectedItems(0).SubItems(1).Text) = True Then
            LoadUsersData(lstusers, "", maxlengthtext)
        End If
    End Sub

    ''' <summary>
    ''' All four buttons share this handler; under Option Strict Off the sender's text is read
    ''' late-bound, and the access-key ampersands are dropped so "&amp;Add" is spoken as "Add".
    ''' </summary>
    Private Sub btn_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_add.GotFocus, btn_edit.GotFocus, btn_delete.GotFocus, btn_close.GotFocus
        SpeakOut(Replace(sender.text, "&", ""))
    End Sub

    Private Sub lstusers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstusers.DoubleClick
        ' Going through PerformClick keeps the selection check of btn_edit_Click.
        btn_edit.PerformClick()
    End Sub

    Private Sub lstusers_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstusers.GotFocus
        ' Any error while selecting the row or speaking is skipped, so focusing the list never
        ' raises.
        On Error Resume Next
        ' With rows but no selection, the first row is selected and focused before SpeakListView
        ' runs; an empty list is left alone.
        If lstusers.Items.Count > 0 And lstusers.SelectedItems.Count = 0 Then
            lstusers.Items(0).Selected = True
            lstusers.Items(0).Focused = True
        End If
        SpeakListView(lstusers, "User")
    End Sub

    Private Sub lstusers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstusers.KeyDown
        ' Enter and Space take the same edit path as a double-click.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Space Then
            btn_edit.PerformClick()
        End If
    End Sub

    Private Sub lstusers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstusers.SelectedIndexChanged
        SpeakListView(lstusers, "User")
    End Sub

    Private Sub lbl_users_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_users.GotFocus
        SpeakOut(GetListText(sender.Text, "user"))
    End Sub
End Class
