''' <summary>
''' A logon dialog that collects a user id and password, checks them with Check_User_Password and,
''' on success, stores them in pubuserid and pubpassword before closing. Load scales fonts from
''' pubFontSize, stacks the controls top to bottom, then fits the window to the buttons and centres
''' it. Both buttons go through unloadform, which reads its index as cancel (1) or OK (anything
''' else). The pubcancel flag links unloadform to FormClosing: True makes a close ask for
''' confirmation and end the whole program on Yes, while False lets a successful logon close
''' quietly. Focus handlers speak prompts for screen-reader users.
''' </summary>
Friend Class frmlogon
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set True on Load, so closing from the title bar counts as cancel. Only a successful check
    ''' sets it False, and FormClosing then puts it back to True.
    ''' </summary>
    Private pubcancel As Boolean
    Private Sub frmlogon_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        basShare.GetGeneralHelp(Me.Handle.ToInt32(), IDH_loginwindow)
    End Sub

    Private Sub frmlogon_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim offset As Integer
        Dim titlebarh As Integer

        offset = (Me.Width - Me.ClientSize.Width) / 2
        titlebarh = Me.Height - Me.ClientSize.Height - (2 * offset)
        AutoSize = True

        ' The version is appended to the heading, and the OK button's spoken prompt later reads
        ' this same text.
        lblDAVE.Text = lblDAVE.Text + " Version " + pubversion
        pubcancel = True
        'SET UP FONT SIZES AFTER CALCULATING INITIAL SIZES
        If pubFontSize >= 14 Then
            ' The heading grows only at 14 points or more, so smaller settings keep its designer
            ' size.
            With lblDAVE.Font
                lblDAVE.Font = New Font(.Name, pubFontSize, FontStyle.Regular)
            End With
        End If
        ' Labels turn bold at the user size only from 10 points up. The text boxes and buttons
        ' below always take pubFontSize, even when it is smaller.
        If pubFontSize >= 10 Then
            With lbl_user.Font
                lbl_user.Font = New Font(.Name, pubFontSize, FontStyle.Bold)
            End With
        End If
        With txt_user.Font
            txt_user.Font = New Font(.Name, pubFontSize, FontStyle.Regular)
        End With

        If pubFontSize >= 10 Then
            With lbl_password.Font
                lbl_password.Font = New Font(.Name, pubFontSize, FontStyle.Bold)
            End With
        End If
        If pubFontSize >= 10 Then
            With lbl_help.Font
                lbl_help.Font = New Font(.Name, pubFontSize, FontStyle.Bold)
            End With
        End If
        With txt_Password.Font
            txt_Password.Font = New Font(.Name, pubFontSize, FontStyle.Regular)
        End With
        With btnOK.Font
            btnOK.Font = New Font(.Name, pubFontSize, FontStyle.Regular)
        End With
        With btnCancel.Font
            btnCancel.Font = New Font(.Name, pubFontSize, FontStyle.Regular)
        End With
        ' Both boxes start 10 pixels right of the password label, so that label's width sets the
        ' input column. This runs after the font changes so the label's new right edge is used.
        txt_user.Left = lbl_password.Right + 10
        txt_Password.Left = lbl_password.Right + 10

        ' Rows stack downward: user, password, help, then the buttons, each spaced by
        ' pubvertical_separation.
        lbl_password.Top = lbl_user.Bottom + pubvertical_separation
        txt_Password.Top = lbl_password.Top
        lbl_help.Top = lbl_password.Bottom + pubvertical_separation
        txt_user.Width = txt_Password.Width

        btnOK.Top = lbl_help.Bottom + pubvertical_separation
        btnCancel.Top = btnOK.Top
        btnOK.Height = btnCancel.Height

        ' The buttons are right-aligned to the group box, with Cancel at its right edge and OK
        ' directly left of it. The form is then cut to Cancel's right and bottom edges.
        GroupBox1.Width = Me.Width - Picture1.Width - 2
        lblDAVE.Width = GroupBox1.Width - 8
        btnCancel.Left = GroupBox1.Right - btnCancel.Width
        btnOK.Left = btnCancel.Left - btnOK.Width
        Me.Text = Me.Text + " Window "
        'SIZE THE WINDOW TO FIT ITS CONTROLS
        Me.Width = btnCancel.Right + 1
        Me.Height = btnCancel.Bottom + 1

        'SET AccessibleName SO SCREEN READER USERS HEAR A CORRECT EDIT PROMPT
        txt_user.AccessibleName = "Enter user id to log into CYVATRA QC version " + pubversion + ".  This software is produced for the Northfield Health Quality Board.  On all screens you can use the tab key to navigate from one screen item to the next.  You can use the Alt key to access the menu on windows that have menus.  The scroll keys can be used to scroll through list box items, radio box options and menus you have accessed. " + lbl_help.Text
        btnOK.AccessibleName = "press the space bar if it is OK to Logon to CYVATRA QC "
        ' Runs after all sizing so centring uses the final window size.
        CenterForm(Me)
    End Sub
    Private Sub frmlogon_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' On a cancel-style close, No keeps the form open and Yes ends the entire application.
        ' After a successful logon the flag is only reset.
        If pubcancel = True Then
            If basSpeak.FuYesNoMsg("Cancel?") = MsgBoxResult.No Then
                eventArgs.Cancel = True
            Else
                End
            End If
        Else
            pubcancel = True
        End If
    End Sub
    ''' <summary>
    ''' Blank fields, checked after trimming, stop with a spoken message and move focus to the field
    ''' at fault.
    ''' </summary>
    Sub unloadform(ByRef locindex As Short)
        If locindex = 1 Then
            pubcancel = True
            Close()
            Exit Sub
        End If
        If txt_user.Text.Trim = vbNullString Then
            FuMsg("Enter user id")
            txt_user.Focus()
            Exit Sub
        End If
        If txt_Password.Text.Trim = vbNullString Then
            FuMsg("Enter password")
            txt_Password.Focus()
            Exit Sub
        End If
        ' The password is trimmed and lowercased for the check but stored only trimmed. A result
        ' of 1 refocuses the user id, 2 refocuses the password, and any other result counts as
        ' success.
        Select Case Check_User_Password(txt_user.Text.Trim, txt_Password.Text.Trim.ToLower)
            Case 1
                txt_user.Focus()
            Case 2
                txt_Password.Focus()
            Case Else
                pubuserid = txt_user.Text.Trim
                pubpassword = txt_Password.Text.Trim
                pubcancel = False
                Close()
        End Select
    End Sub
    Private Sub txt_Password_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Password.GotFocus
        basSpeak.Speak_Entry_Item(18, txt_Password.Text, " password and press enter key to continue", "", False)
    End Sub
    Private Sub btnOK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.GotFocus
        ' The & access-key marker is removed from the caption, and the product name in the heading
        ' is swapped for a spaced-letter form so it is read letter by letter.
        SpeakOut(Replace(sender.Text, "&", "") + " to load  " + Replace(lblDAVE.Text, "CYVATRA QC", "F I Q C") + " " & " software produced by the Northfield Health Quality Board ")
    End Sub
    Private Sub btnCancel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.GotFocus
        SpeakOut(Replace(sender.Text, "&", ""))
    End Sub
    Private Sub txt_user_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_user.GotFocus
        basSpeak.Speak_Entry_Item(18, txt_user.Text, " user I D", "", False)
    End Sub
    Private Sub txt_user_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_user.TextChanged

    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim locindex As Short
        locindex = 0
        unloadform(locindex)
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim locindex As Short
        locindex = 1
        unloadform(locindex)
    End Sub
    Private Sub txt_Password_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Password.KeyPress
        Dim KeyAscii As Short
        KeyAscii = Asc(e.KeyChar)
        ' Enter submits through the OK button, so it runs the same checks as a click.
        If KeyAscii = 13 Then
            btnOK.PerformClick()
        End If
        e.KeyChar = Chr(KeyAscii)
        ' KeyAscii is never changed above, so every key, including Enter, still reaches the box.
        ' Only a zero value would discard it.
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txt_Password_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Password.TextChanged

    End Sub

End Class
