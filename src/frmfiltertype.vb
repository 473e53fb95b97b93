Option Strict Off
Option Explicit On
''' <summary>
''' Chooses the type of a new filter from the rows of LoadFilterTypeHeader. pubtype comes back as
''' CYVATRA, SWB or CYVATRA30, or "" when the window is cancelled or closed.
''' </summary>
Public Class frmfiltertype
    ''' <summary>
    ''' Stays "" unless OK succeeds. Load resets it, so a reused instance does not return an earlier
    ''' choice.
    ''' </summary>
    Public pubtype As String = ""

    Private Sub frmfiltertype_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        GetGeneralHelp(Me.Handle.ToInt32, IDH_maintainingfilters)
    End Sub

    Private Sub frmfiltertype_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lbl_font As Font
        pubtype = ""
        lbl_font = lbl_type.Font
        lbl_type.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
        lbl_font = lsttype.Font
        lsttype.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
        lbl_font = btn_ok.Font
        btn_ok.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
        lbl_font = btn_cancel.Font
        btn_cancel.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)

        ' The rows and columns must exist before SizeList, which adds up the column widths.
        LoadFilterTypeHeader(lsttype)

        lbl_type.Height = lbl_type.PreferredHeight
        SizeList()
        lsttype.Top = lbl_type.Bottom + 1
        ' The list is 5 button heights tall.
        lsttype.Height = 5 * btn_ok.Height
        btn_ok.Top = lsttype.Bottom + pubvertical_separation
        btn_cancel.Top = btn_ok.Top
        btn_ok.Left = lsttype.Left
        btn_cancel.Left = lsttype.Right - btn_cancel.Width
        Me.ClientSize = New Size(lsttype.Right + pubindent_separation, btn_ok.Bottom + pubvertical_separation)

        lsttype.AccessibleName = lbl_type.Text
        ' Preselecting the first row lets OK, Enter or Space work without a click. An empty list
        ' leaves nothing selected, and OK then shows its message.
        If lsttype.Items.Count > 0 Then
            lsttype.Items(0).Selected = True
            lsttype.Items(0).Focused = True
        End If
        CenterForm(Me)
    End Sub

    ' The list is as wide as its columns, and at least as wide as both buttons.
    Private Sub SizeList()
        ' Starts at 5 plus every column width, with a floor of both buttons plus a separation, so
        ' the right-aligned Cancel cannot overlap OK. Example: columns of 120 and 200 give 325,
        ' which is above 75 + 75 + 10 = 160, so 325 is kept.
        Dim intwidth As Integer = 5
        For Each col As ColumnHeader In lsttype.Columns
            intwidth += col.Width
        Next
        If intwidth < btn_ok.Width + btn_cancel.Width + pubindent_separation Then intwidth = btn_ok.Width + btn_cancel.Width + pubindent_separation
        lsttype.Width = intwidth
        lbl_type.Width = intwidth
    End Sub

    ' The rows of LoadFilterTypeHeader are shown as CYVATRA, Swing Bed and CYVATRA 3.0.
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        If lsttype.SelectedItems.Count = 0 Then
            FuMsg("A Filter Type must be selected.")
            lsttype.Focus()
            Exit Sub
        End If
        ' Reads the second column. Any text other than the two matched ones gives "CYVATRA".
        Select Case lsttype.SelectedItems(0).SubItems(1).Text
            Case "Swing Bed"
                pubtype = "SWB"
            Case "CYVATRA 3.0"
                pubtype = "CYVATRA30"
            Case Else
                pubtype = "CYVATRA"
        End Select
        ' DialogResult is set before Close, so ShowDialog returns OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        ' Cancel clears pubtype again in case OK had set it earlier.
        pubtype = ""
        Me.Close()
    End Sub

    Private Sub lsttype_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsttype.DoubleClick
        btn_ok.PerformClick()
    End Sub

    Private Sub lsttype_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsttype.KeyDown
        ' Enter and Space confirm the way a double-click does.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Space Then
            btn_ok.PerformClick()
        End If
    End Sub

    Private Sub lsttype_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsttype.GotFocus
        SpeakListView(lsttype, "Filter Type")
    End Sub

    Private Sub lsttype_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsttype.SelectedIndexChanged
        SpeakListView(lsttype, "Filter Type")
    End Sub

    Private Sub lbl_type_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_type.GotFocus
        SpeakOut(GetListText(sender.Text, "filter type"))
    End Sub

    Private Sub btn_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ok.GotFocus, btn_cancel.GotFocus
        SpeakOut(Replace(sender.text, "&", ""))
    End Sub
End Class
