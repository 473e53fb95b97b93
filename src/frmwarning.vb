Option Strict Off
Option Explicit On
''' <summary>
''' The Yes/No warning of the exchange import. Load_Form gives MsgBoxResult.Yes (6) or
''' MsgBoxResult.No (7), the title-bar close answering No; pubignorewarnings holds the check box
''' that stops further warnings for the file being imported.
''' </summary>
Public Class frmwarning
    Public pubignorewarnings As Boolean = False
    Private pubtext As String = ""

    Public Function Load_Form(ByVal themsg As String, ByVal thecaption As String) As Integer
        pubtext = themsg
        Me.Text = thecaption
        If Me.ShowDialog() = Windows.Forms.DialogResult.Yes Then
            Load_Form = MsgBoxResult.Yes
        Else
            Load_Form = MsgBoxResult.No
        End If
        pubignorewarnings = chk_ignore.Checked
    End Function

    Private Sub frmwarning_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        GetGeneralHelp(Me.Handle.ToInt32, IDH_exchangegetfrom)
    End Sub

    Private Sub frmwarning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lbl_font As Font
        If pubFontSize > 0 Then
            lbl_font = lbl_message.Font
            lbl_message.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
            lbl_font = btnYes.Font
            btnYes.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
            lbl_font = btnNo.Font
            btnNo.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
            lbl_font = chk_ignore.Font
            chk_ignore.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
        End If
        lbl_message.Text = pubtext
        ' Before the preferences are read (pubFontSize 0) the label keeps its own size.
        If pubFontSize > 0 Then SizeMessageLabel(lbl_message, pubtext)
        lbl_message.AccessibleName = pubtext
        chk_ignore.Top = lbl_message.Bottom + pubvertical_separation
        btnYes.Top = chk_ignore.Bottom + pubvertical_separation
        btnNo.Top = btnYes.Top
        btnNo.Height = btnYes.Height
        btnNo.Left = btnYes.Right + pubindent_separation
        Me.ClientSize = New Size(Math.Max(Math.Max(lbl_message.Right, chk_ignore.Right), btnNo.Right) + 8, btnYes.Bottom + 8)
        CenterForm(Me)
        SpeakOut(pubtext)
    End Sub
End Class
