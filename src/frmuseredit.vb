Option Strict Off
Option Explicit On
''' <summary>
''' Adds a user (pubedituserid "") or edits one (loaded with Get_User_Data); OK saves with
''' Save_User. pubsaveduserid holds the saved id afterwards, or "" when nothing was saved.
''' </summary>
Public Class frmuseredit
    ''' <summary>
    ''' "" puts the form in add mode; any other value is the id of the user to load and edit.
    ''' </summary>
    Public pubedituserid As String = ""
    ''' <summary>
    ''' This is set only after Save_User reports success, so Cancel or a failed save leaves it as
    ''' "".
    ''' </summary>
    Public pubsaveduserid As String = ""

    Private Sub frmuseredit_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        GetGeneralHelp(Me.Handle.ToInt32, IDH_maintainingusers)
    End Sub

    Private Sub frmuseredit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim password As String = ""
        Dim lastname As String = ""
        Dim firstname As String = ""
        Dim rights As String = ""
        Dim lbl_font As Font
        Dim ctl As Control
        Dim textleft As Integer

        ' Each control placed directly on the form keeps its font name but is resized to
        ' pubFontSize, with style reset to Regular.
        For Each ctl In Me.Controls
            lbl_font = ctl.Font
            ctl.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
        Next

        If pubedituserid <> "" Then
            ' The four locals start as "", so any field that Get_User_Data does not fill shows up
            ' empty in its box.
            Get_User_Data(pubedituserid, password, lastname, firstname, rights)
            txt_userid.Text = pubedituserid
            ' The id is the key Save_User updates by, so it is not changed here.
            txt_userid.ReadOnly = True
            txt_password.Text = password
            txt_lastname.Text = lastname
            txt_firstname.Text = firstname
            txt_rights.Text = rights
        End If

        ' The text boxes line up past the widest label; each row sits below the one above.
        textleft = lbl_rights.Right + 10
        txt_userid.Left = textleft
        txt_password.Left = textleft
        txt_lastname.Left = textleft
        txt_firstname.Left = textleft
        txt_rights.Left = textleft
        ' Each label top is set first, and each row steps down by the height of the text box above
        ' plus pubvertical_separation; the matching text box is then aligned to its label.
        lbl_userid.Top = txt_userid.Top
        lbl_password.Top = txt_userid.Bottom + pubvertical_separation
        lbl_lastname.Top = lbl_password.Top + txt_password.Height + pubvertical_separation
        lbl_firstname.Top = lbl_lastname.Top + txt_lastname.Height + pubvertical_separation
        lbl_rights.Top = lbl_firstname.Top + txt_firstname.Height + pubvertical_separation
        txt_password.Top = lbl_password.Top
        txt_lastname.Top = lbl_lastname.Top
        txt_firstname.Top = lbl_firstname.Top
        txt_rights.Top = lbl_rights.Top
        ' The buttons sit below the rights box, right-aligned to its edge, with OK given Cancel's
        ' height so the pair matches.
        btn_ok.Top = txt_rights.Bottom + pubvertical_separation
        btn_cancel.Top = btn_ok.Top
        btn_ok.Height = btn_cancel.Height
        btn_cancel.Left = txt_rights.Right - btn_cancel.Width
        btn_ok.Left = btn_cancel.Left - btn_ok.Width
        Me.AutoSize = True
        Me.Width = btn_cancel.Right + 1
        Me.Height = btn_cancel.Bottom + 1
        CenterForm(Me)
    End Sub

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        ' The id is trimmed, so "  bob " is both checked and saved as "bob"; an id of only spaces
        ' is rejected.
        Dim userid As String = txt_userid.Text.Trim
        If userid = vbNullString Then
            FuMsg("Enter user id")
            txt_userid.Focus()
            Exit Sub
        End If
        If txt_password.Text.Trim = vbNullString Then
            FuMsg("Enter password")
            txt_password.Focus()
            Exit Sub
        End If
        ' The first argument is True only in add mode; if Save_User returns False, the form stays
        ' open with the entries intact so they can be corrected.
        If Save_User(pubedituserid = "", userid, txt_password.Text.Trim, txt_lastname.Text.Trim, txt_firstname.Text.Trim, txt_rights.Text.Trim) Then
            pubsaveduserid = userid
            Me.Close()
        End If
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This single handler serves both buttons and speaks the caption without its "&amp;" marker.
    ''' </summary>
    Private Sub btn_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ok.GotFocus, btn_cancel.GotFocus
        SpeakOut(Replace(sender.Text, "&", ""))
    End Sub
End Class
