Option Strict Off
Option Explicit On
''' <summary>
''' The modal Yes/No question of FuYesNoMsg. Load_Form gives MsgBoxResult.Yes (6) or
''' MsgBoxResult.No (7); the title-bar close answers No.
''' </summary>
Public Class frmMsgBx
    ''' <summary>
    ''' Holds the message between Load_Form and the Load handler. Load runs inside ShowDialog, so
    ''' the text has to be stored before the dialog is shown.
    ''' </summary>
    Private pubtext As String = ""

    ''' <summary>
    ''' Returns the MsgBoxResult value as an Integer, so callers can compare it with vbYes or vbNo.
    ''' </summary>
    Public Function Load_Form(ByVal themsg As String, ByVal thecaption As String) As Integer
        pubtext = themsg
        Me.Text = thecaption
        ' ShowDialog blocks until the window closes. Only DialogResult.Yes maps to Yes; any other
        ' result gives No.
        If Me.ShowDialog() = Windows.Forms.DialogResult.Yes Then
            Load_Form = MsgBoxResult.Yes
        Else
            Load_Form = MsgBoxResult.No
        End If
    End Function

    Private Sub frmMsgBx_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        GetGeneralHelp(Me.Handle.ToInt32, IDH_help)
    End Sub

    Private Sub frmMsgBx_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lbl_font As Font
        If pubFontSize > 0 Then
            lbl_font = lbl_message.Font
            lbl_message.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
            lbl_font = btnYes.Font
            btnYes.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
            lbl_font = btnNo.Font
            btnNo.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
        End If
        lbl_message.Text = pubtext
        ' Before the preferences are read (pubFontSize 0) the label keeps its own size.
        If pubFontSize > 0 Then SizeMessageLabel(lbl_message, pubtext)
        lbl_message.AccessibleName = pubtext
        ' The buttons go below the label, with No to the right of Yes at the same top and height.
        btnYes.Top = lbl_message.Bottom + pubvertical_separation
        btnNo.Top = btnYes.Top
        btnNo.Height = btnYes.Height
        btnNo.Left = btnYes.Right + pubindent_separation
        ' The width covers whichever reaches further, the label or the No button, plus an 8-pixel
        ' margin.
        Me.ClientSize = New Size(Math.Max(lbl_message.Right, btnNo.Right) + 8, btnYes.Bottom + 8)
        CenterForm(Me)
        SpeakOut(pubtext)
    End Sub
End Class
