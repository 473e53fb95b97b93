Option Strict Off
Option Explicit On
''' <summary>
''' Asks which kind of report file to save: pdf, xls, txt, rtf, htm or print. The caller sets
''' pubhelpid (the help topic for F1) and reads pubfiletype after ShowDialog; "" means cancelled.
''' </summary>
Public Class frmreporttype
    Public pubhelpid As Integer
    Public pubfiletype As String = ""

    ''' <summary>Shows the chooser with this caption and help topic; gives the type, or "".</summary>
    Public Shared Function Choose(ByVal caption As String, ByVal helpid As Integer) As String
        Using chooser As New frmreporttype
            chooser.pubhelpid = helpid
            chooser.Text = caption
            chooser.ShowDialog()
            Return chooser.pubfiletype
        End Using
    End Function

    Private Sub frmreporttype_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        GetGeneralHelp(Me.Handle.ToInt32, pubhelpid)
    End Sub

    Private Sub frmreporttype_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim opts() As RadioButton = {opt_pdf, opt_xls, opt_txt, opt_rtf, opt_htm, opt_print}
        Dim i As Integer
        lbl_type.Font = New Font(lbl_type.Font.Name, pubFontSize, FontStyle.Bold)
        btnOK.Font = New Font(btnOK.Font.Name, pubFontSize, FontStyle.Regular)
        btnCancel.Font = New Font(btnCancel.Font.Name, pubFontSize, FontStyle.Regular)
        ' Each row is placed from the Bottom of the row above.
        lbl_type.Top = pubvertical_separation * 3
        For i = 0 To opts.Length - 1
            opts(i).Font = New Font(opts(i).Font.Name, pubFontSize, FontStyle.Regular)
            opts(i).Left = lbl_type.Left + pubindent_separation
            If i = 0 Then
                opts(i).Top = lbl_type.Bottom + pubvertical_separation
            Else
                opts(i).Top = opts(i - 1).Bottom + pubvertical_separation
            End If
        Next
        btnOK.Top = opt_print.Bottom + pubvertical_separation * 3
        btnCancel.Top = btnOK.Top
        btnOK.Height = btnCancel.Height
        btnOK.Left = lbl_type.Left
        btnCancel.Left = btnOK.Right + pubhorizontal_separation
        lbl_type.AccessibleName = lbl_type.Text
        'SIZE THE WINDOW TO FIT ITS CONTROLS
        Me.ClientSize = New Size(Math.Max(Math.Max(lbl_type.Right, opt_print.Right), btnCancel.Right) + pubindent_separation, btnCancel.Bottom + pubvertical_separation * 3)
        CenterForm(Me)
    End Sub

    ''' <summary>OK (or Enter) closes with DialogResult OK and the checked type; Cancel, Esc or the
    ''' title-bar close leave pubfiletype "".</summary>
    Private Sub frmreporttype_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.DialogResult <> DialogResult.OK Then
            pubfiletype = ""
        ElseIf opt_pdf.Checked Then
            pubfiletype = "pdf"
        ElseIf opt_xls.Checked Then
            pubfiletype = "xls"
        ElseIf opt_txt.Checked Then
            pubfiletype = "txt"
        ElseIf opt_rtf.Checked Then
            pubfiletype = "rtf"
        ElseIf opt_htm.Checked Then
            pubfiletype = "htm"
        Else
            pubfiletype = "print"
        End If
    End Sub
End Class
