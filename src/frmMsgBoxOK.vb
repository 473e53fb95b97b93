Option Strict Off
Option Explicit On
''' <summary>
''' The modal OK message of FuMsg and FuMsg2. It runs before the preferences are read too, while
''' pubFontSize is still 0; the designer's font then stays.
''' </summary>
Public Class frmMsgBoxOK
    Public pubtext As String = ""
    ' Text to speak instead of the "Message" caption.
    Public talk508 As String = ""

    Private Sub frmMsgBoxOK_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        GetGeneralHelp(Me.Handle.ToInt32, IDH_help)
    End Sub

    Private Sub frmMsgBoxOK_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lbl_font As Font
        If pubFontSize > 0 Then
            lbl_font = lbl_message.Font
            lbl_message.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
            lbl_font = btnOK.Font
            btnOK.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
        End If
        ' Long lines wrap inside 95% of the working area.
        lbl_message.Text = pubtext
        ' Before the preferences are read (pubFontSize 0) the label keeps its own size.
        If pubFontSize > 0 Then SizeMessageLabel(lbl_message, pubtext)
        lbl_message.AccessibleName = pubtext
        btnOK.Top = lbl_message.Bottom + pubvertical_separation
        Me.ClientSize = New Size(Math.Max(lbl_message.Right, btnOK.Width) + 8, btnOK.Bottom + 8)
        btnOK.Left = (Me.ClientSize.Width - btnOK.Width) / 2
        CenterForm(Me)
        If talk508 <> "" Then
            SpeakOut(talk508)
        Else
            SpeakOut(pubtext)
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
