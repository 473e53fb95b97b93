' Runs a calculator grid of five rows (sp, oc, ph, re, psy), where boxes 1 to 7 hold per-day
' minutes and boxes 8 and 9 hold each row's totals. Load fills the day labels from the review
' reference date. It then uses puboption and publocation to decide whether group rows apply and
' whether one row or all five are edited, loads the grid from the shared detail arrays, and builds
' screen-reader names from the final label texts. OK writes the grid back through
' Save_P1B_Calculator_cells and copies each edited row's totals into pubp1b_values. The shared
' pubcancel flag ties Load, OK, Cancel and FormClosing together: OK clears it so its close is
' silent, while Load and Cancel set it so other closes ask for confirmation.
Partial Public Class frmreviewp1b_calculator
    Inherits System.Windows.Forms.Form

    Public WithEvents btn_clear As System.Windows.Forms.Button
    ''' <summary>
    ''' Row buttons; Load gives each an accessible name made from its caption and its row's heading
    ''' labels.
    ''' </summary>
    Public WithEvents btn_sp As System.Windows.Forms.Button
    Public WithEvents btn_oc As System.Windows.Forms.Button
    Public WithEvents btn_ph As System.Windows.Forms.Button
    Public WithEvents btn_re As System.Windows.Forms.Button
    Public WithEvents btn_psy As System.Windows.Forms.Button

#Region "Private Sub frmReviewP1B_calculator_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing"
    ''' <summary>
    ''' Runs on every close. A True pubcancel means the form is being left without OK, so the user
    ''' is asked to confirm. Answering No sets e.Cancel and the form stays open with its edits
    ''' intact. When OK has cleared the flag, the close goes through without a prompt.
    ''' </summary>
    Private Sub frmreviewp1b_calculator_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If pubcancel = True Then
            If FuYesNoMsg("Cancel?") = vbNo Then
                e.Cancel = True
            End If
        Else

        End If
    End Sub
#End Region

    ''' <summary>
    ''' OK copies the grid into the caller's arrays and the totals (box 8 = days, box 9 = minutes) into
    ''' pubp1b_values in the slot order of Load_P1b_item_array, then closes without the prompt.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Row prefixes in pubp1b_values pair order. Row j owns slots 2*j and 2*j+1, so reordering
        ' this array moves every row's totals to other slots.
        Dim bases() As String = {"txt_sp", "txt_oc", "txt_ph", "txt_re", "txt_psy"}
        Dim j As Integer
        ' The grid goes back into the detail arrays before the totals are read, using the
        ' itemnumber and dogroup that Load worked out.
        Save_P1B_Calculator_cells(Me, itemnumber, dogroup, pubp1b_detail_arr, pubp1b_group_detail_arr)
        ' itemnumber is 1-based, and -1 means all rows. With -1 the loop runs j = 0 to 4. With
        ' itemnumber = 3 it runs once with j = 2, copying txt_ph8 to slot 4 and txt_ph9 to slot 5.
        For j = If(itemnumber = -1, 0, itemnumber - 1) To If(itemnumber = -1, 4, itemnumber - 1)
            ' Controls are found by name, so every prefix needs its own 8 and 9 text boxes on the
            ' form.
            pubp1b_values(2 * j) = Me.Controls(bases(j) & "8").Text
            pubp1b_values(2 * j + 1) = Me.Controls(bases(j) & "9").Text
        Next j
        ' Cleared before Close so FormClosing lets the form go without the Cancel? prompt.
        pubcancel = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Set before Close so FormClosing asks "Cancel?"; answering No keeps the form open.
        pubcancel = True
        Me.Close()
    End Sub

    Private Sub btnOK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.GotFocus
        ' The & marks the mnemonic key in the caption, so it is stripped to leave only the spoken
        ' caption text.
        SpeakOut(Replace(sender.text, "&", ""))
    End Sub

    Private Sub btnCancel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.GotFocus
        SpeakOut(Replace(sender.text, "&", ""))
    End Sub

#Region "Private Sub frmreviewp1b_calculator_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested"
    ''' <summary>
    ''' Opens the review-window help topic, passing this form's window handle as a 32-bit integer.
    ''' </summary>
    Private Sub frmreviewp1b_calculator_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        'Displays Help for this screen:
        GetGeneralHelp(Me.Handle.ToInt32, IDH_reviewwindow)


    End Sub
#End Region

#Region "Private Sub frmreviewp1b_calculator_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load"
    Private Sub frmreviewp1b_calculator_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Every session starts out counted as cancelled, so closing the window by any route other
        ' than OK triggers the confirmation prompt.
        pubcancel = True

        Dim s As String
        Dim i As Integer
        Dim lbl_name As Label


        'Gets the default date from the most recent review date based
        'on the review history table:
        s = Get_ARD_Review(pubtype, pubmvars)

        ' With no usable reference date, the seven column labels fall back to Day 1 through Day 7.
        ' The asterisk on Day 7 ties it to the footnote in lbl_p1b2, which names the missing item
        ' as 10a for SWB and A3a for every other type.
        If s = "" Or IsDate(s) = False Then
            For i = 0 To 6
                lbl_name = CType(Me.Controls("lbl_dt" & CStr(i + 1)), Label)
                lbl_name.Text = IIf(i = 6, "* ", "") & "Day " & (i + 1)
            Next i

            If pubtype = "SWB" Then
                lbl_p1b2.Text = "* 10a (Assessment Reference Date) Not Entered/Valid."
            Else
                lbl_p1b2.Text = "* A3a (Assessment Reference Date) Not Entered/Valid."
            End If


        Else
            ' Counts back from the reference date. lbl_dt7 shows the date string exactly as
            ' returned, and label i+1 shows that date minus 6-i days, so i = 0 puts the date six
            ' days earlier on lbl_dt1. Only the six earlier labels are reformatted as MM/dd/yyyy.
            For i = 6 To 0 Step -1
                lbl_name = CType(Me.Controls("lbl_dt" & CStr(i + 1)), Label)
                If i = 6 Then
                    lbl_name.Text = "* " & s
                Else
                    lbl_name.Text = Format(DateAdd("d", i - 6, CDate(s)), "MM/dd/yyyy")
                End If
            Next
        End If


        RebuildForm(False)

        ' Only "CYVATRA" gets the P1b title; every other type, SWB included, gets 38b.
        If pubtype = "CYVATRA" Then
            Me.Text = "Review P1b Calculator Window"
        Else
            Me.Text = "Review 38b Calculator Window"
        End If

        ' Options 2 and 3 turn on group handling. dogroup is passed both to the save on OK and to
        ' the disable step below.
        If puboption = "2" Or puboption = "3" Then
            dogroup = True
        Else
            dogroup = False
        End If

        ' Mid is 1-based, so this tests the fourth character of publocation; a shorter string
        ' yields "" and takes the Else branch. For D or E locations only option 0 edits a single
        ' item, while elsewhere option 2 does as well. itemnumber -1 means all five rows.
        ' dosingleitem is only ever assigned True, and only on the single-item branches.
        If Mid(publocation, 4, 1) = "D" Or Mid(publocation, 4, 1) = "E" Then
            If puboption = "0" Then
                itemnumber = Get_P1b_item_number(publocation)
                dosingleitem = True
            Else
                itemnumber = -1
            End If
        Else
            If puboption = "0" Or puboption = "2" Then
                itemnumber = Get_P1b_item_number(publocation)
                dosingleitem = True
            Else
                itemnumber = -1
            End If

        End If


        ' Cells are filled from the shared detail arrays before the disable step runs against the
        ' same controls.
        Load_P1B_Calculator_from_arrays(Me, pubp1b_detail_arr, pubp1b_group_detail_arr)

        'get rid of the disabled controls and adjust the coordinates of things not disabled
        If Load_Disable_P1B_Calculator_from_arrays(pubtype, itemnumber, pubmvars, Me, dogroup, dosingleitem) = False Then
        Else
        End If


        ' Accessible names are built last, after the day labels and the load and disable steps
        ' have set the label texts they copy.
        lbl_p1b.AccessibleName = lbl_p1b.Text
        lbl_p1b2.AccessibleName = lbl_p1b2.Text

        ' Each button name is its caption without the & mark, followed by the row's two heading
        ' labels and the word values.
        btn_sp.AccessibleName = Replace(btn_sp.Text, "&", "") & lbl_sp1.Text & " " & lbl_sp2.Text & " values."
        btn_oc.AccessibleName = Replace(btn_oc.Text, "&", "") & lbl_oc1.Text & " " & lbl_oc2.Text & " values."
        btn_ph.AccessibleName = Replace(btn_ph.Text, "&", "") & lbl_ph1.Text & " " & lbl_ph2.Text & " values."
        btn_re.AccessibleName = Replace(btn_re.Text, "&", "") & lbl_re1.Text & " " & lbl_re2.Text & " values."
        btn_psy.AccessibleName = Replace(btn_psy.Text, "&", "") & lbl_psy1.Text & " " & lbl_psy2.Text & " values."

        ' Boxes 1 to 7 are per-day minutes, each named with its day's label. Boxes 8 and 9 instead
        ' use lbl_dt8 and lbl_dt9 and drop the third heading.
        txt_sp1.AccessibleName = lbl_sp1.Text & " " & lbl_sp2.Text & " " & lbl_sp3.Text & " minutes for date " & lbl_dt1.Text
        txt_sp2.AccessibleName = lbl_sp1.Text & " " & lbl_sp2.Text & " " & lbl_sp3.Text & " minutes for date " & lbl_dt2.Text
        txt_sp3.AccessibleName = lbl_sp1.Text & " " & lbl_sp2.Text & " " & lbl_sp3.Text & " minutes for date " & lbl_dt3.Text
        txt_sp4.AccessibleName = lbl_sp1.Text & " " & lbl_sp2.Text & " " & lbl_sp3.Text & " minutes for date " & lbl_dt4.Text
        txt_sp5.AccessibleName = lbl_sp1.Text & " " & lbl_sp2.Text & " " & lbl_sp3.Text & " minutes for date " & lbl_dt5.Text
        txt_sp6.AccessibleName = lbl_sp1.Text & " " & lbl_sp2.Text & " " & lbl_sp3.Text & " minutes for date " & lbl_dt6.Text
        txt_sp7.AccessibleName = lbl_sp1.Text & " " & lbl_sp2.Text & " " & lbl_sp3.Text & " minutes for date " & lbl_dt7.Text
        txt_sp8.AccessibleName = lbl_sp1.Text & " " & lbl_sp2.Text & "  " & lbl_dt8.Text
        txt_sp9.AccessibleName = lbl_sp1.Text & " " & lbl_sp2.Text & "  " & lbl_dt9.Text

        ' The g-prefixed boxes form a second row under the same two headings, told apart by
        ' heading label 4 in place of label 3. They have no 8 or 9 boxes.
        txt_gsp1.AccessibleName = lbl_sp1.Text & " " & lbl_sp2.Text & " " & lbl_sp4.Text & " minutes for date " & lbl_dt1.Text
        txt_gsp2.AccessibleName = lbl_sp1.Text & " " & lbl_sp2.Text & " " & lbl_sp4.Text & " minutes for date " & lbl_dt2.Text
        txt_gsp3.AccessibleName = lbl_sp1.Text & " " & lbl_sp2.Text & " " & lbl_sp4.Text & " minutes for date " & lbl_dt3.Text
        txt_gsp4.AccessibleName = lbl_sp1.Text & " " & lbl_sp2.Text & " " & lbl_sp4.Text & " minutes for date " & lbl_dt4.Text
        txt_gsp5.AccessibleName = lbl_sp1.Text & " " & lbl_sp2.Text & " " & lbl_sp4.Text & " minutes for date " & lbl_dt5.Text
        txt_gsp6.AccessibleName = lbl_sp1.Text & " " & lbl_sp2.Text & " " & lbl_sp4.Text & " minutes for date " & lbl_dt6.Text
        txt_gsp7.AccessibleName = lbl_sp1.Text & " " & lbl_sp2.Text & " " & lbl_sp4.Text & " minutes for date " & lbl_dt7.Text

        txt_oc1.AccessibleName = lbl_oc1.Text & " " & lbl_oc2.Text & " " & lbl_oc3.Text & " minutes for date " & lbl_dt1.Text
        txt_oc2.AccessibleName = lbl_oc1.Text & " " & lbl_oc2.Text & " " & lbl_oc3.Text & " minutes for date " & lbl_dt2.Text
        txt_oc3.AccessibleName = lbl_oc1.Text & " " & lbl_oc2.Text & " " & lbl_oc3.Text & " minutes for date " & lbl_dt3.Text
        txt_oc4.AccessibleName = lbl_oc1.Text & " " & lbl_oc2.Text & " " & lbl_oc3.Text & " minutes for date " & lbl_dt4.Text
        txt_oc5.AccessibleName = lbl_oc1.Text & " " & lbl_oc2.Text & " " & lbl_oc3.Text & " minutes for date " & lbl_dt5.Text
        txt_oc6.AccessibleName = lbl_oc1.Text & " " & lbl_oc2.Text & " " & lbl_oc3.Text & " minutes for date " & lbl_dt6.Text
        txt_oc7.AccessibleName = lbl_oc1.Text & " " & lbl_oc2.Text & " " & lbl_oc3.Text & " minutes for date " & lbl_dt7.Text
        txt_oc8.AccessibleName = lbl_oc1.Text & " " & lbl_oc2.Text & "  " & lbl_dt8.Text
        txt_oc9.AccessibleName = lbl_oc1.Text & " " & lbl_oc2.Text & "  " & lbl_dt9.Text

        txt_goc1.AccessibleName = lbl_oc1.Text & " " & lbl_oc2.Text & " " & lbl_oc4.Text & " minutes for date " & lbl_dt1.Text
        txt_goc2.AccessibleName = lbl_oc1.Text & " " & lbl_oc2.Text & " " & lbl_oc4.Text & " minutes for date " & lbl_dt2.Text
        txt_goc3.AccessibleName = lbl_oc1.Text & " " & lbl_oc2.Text & " " & lbl_oc4.Text & " minutes for date " & lbl_dt3.Text
        txt_goc4.AccessibleName = lbl_oc1.Text & " " & lbl_oc2.Text & " " & lbl_oc4.Text & " minutes for date " & lbl_dt4.Text
        txt_goc5.AccessibleName = lbl_oc1.Text & " " & lbl_oc2.Text & " " & lbl_oc4.Text & " minutes for date " & lbl_dt5.Text
        txt_goc6.AccessibleName = lbl_oc1.Text & " " & lbl_oc2.Text & " " & lbl_oc4.Text & " minutes for date " & lbl_dt6.Text
        txt_goc7.AccessibleName = lbl_oc1.Text & " " & lbl_oc2.Text & " " & lbl_oc4.Text & " minutes for date " & lbl_dt7.Text

        txt_ph1.AccessibleName = lbl_ph1.Text & " " & lbl_ph2.Text & " " & lbl_ph3.Text & " minutes for date " & lbl_dt1.Text
        txt_ph2.AccessibleName = lbl_ph1.Text & " " & lbl_ph2.Text & " " & lbl_ph3.Text & " minutes for date " & lbl_dt2.Text
        txt_ph3.AccessibleName = lbl_ph1.Text & " " & lbl_ph2.Text & " " & lbl_ph3.Text & " minutes for date " & lbl_dt3.Text
        txt_ph4.AccessibleName = lbl_ph1.Text & " " & lbl_ph2.Text & " " & lbl_ph3.Text & " minutes for date " & lbl_dt4.Text
        txt_ph5.AccessibleName = lbl_ph1.Text & " " & lbl_ph2.Text & " " & lbl_ph3.Text & " minutes for date " & lbl_dt5.Text
        txt_ph6.AccessibleName = lbl_ph1.Text & " " & lbl_ph2.Text & " " & lbl_ph3.Text & " minutes for date " & lbl_dt6.Text
        txt_ph7.AccessibleName = lbl_ph1.Text & " " & lbl_ph2.Text & " " & lbl_ph3.Text & " minutes for date " & lbl_dt7.Text
        txt_ph8.AccessibleName = lbl_ph1.Text & " " & lbl_ph2.Text & "  " & lbl_dt8.Text
        txt_ph9.AccessibleName = lbl_ph1.Text & " " & lbl_ph2.Text & "  " & lbl_dt9.Text

        txt_gph1.AccessibleName = lbl_ph1.Text & " " & lbl_ph2.Text & " " & lbl_ph4.Text & " minutes for date " & lbl_dt1.Text
        txt_gph2.AccessibleName = lbl_ph1.Text & " " & lbl_ph2.Text & " " & lbl_ph4.Text & " minutes for date " & lbl_dt2.Text
        txt_gph3.AccessibleName = lbl_ph1.Text & " " & lbl_ph2.Text & " " & lbl_ph4.Text & " minutes for date " & lbl_dt3.Text
        txt_gph4.AccessibleName = lbl_ph1.Text & " " & lbl_ph2.Text & " " & lbl_ph4.Text & " minutes for date " & lbl_dt4.Text
        txt_gph5.AccessibleName = lbl_ph1.Text & " " & lbl_ph2.Text & " " & lbl_ph4.Text & " minutes for date " & lbl_dt5.Text
        txt_gph6.AccessibleName = lbl_ph1.Text & " " & lbl_ph2.Text & " " & lbl_ph4.Text & " minutes for date " & lbl_dt6.Text
        txt_gph7.AccessibleName = lbl_ph1.Text & " " & lbl_ph2.Text & " " & lbl_ph4.Text & " minutes for date " & lbl_dt7.Text


        ' The re and psy rows have only two heading labels and no g-prefixed row, so their names
        ' skip the third part.
        txt_re1.AccessibleName = lbl_re1.Text & " " & lbl_re2.Text & " minutes for date " & lbl_dt1.Text
        txt_re2.AccessibleName = lbl_re1.Text & " " & lbl_re2.Text & " minutes for date " & lbl_dt2.Text
        txt_re3.AccessibleName = lbl_re1.Text & " " & lbl_re2.Text & " minutes for date " & lbl_dt3.Text
        txt_re4.AccessibleName = lbl_re1.Text & " " & lbl_re2.Text & " minutes for date " & lbl_dt4.Text
        txt_re5.AccessibleName = lbl_re1.Text & " " & lbl_re2.Text & " minutes for date " & lbl_dt5.Text
        txt_re6.AccessibleName = lbl_re1.Text & " " & lbl_re2.Text & " minutes for date " & lbl_dt6.Text
        txt_re7.AccessibleName = lbl_re1.Text & " " & lbl_re2.Text & " minutes for date " & lbl_dt7.Text
        txt_re8.AccessibleName = lbl_re1.Text & " " & lbl_re2.Text & "  " & lbl_dt8.Text
        txt_re9.AccessibleName = lbl_re1.Text & " " & lbl_re2.Text & "  " & lbl_dt9.Text

        txt_psy1.AccessibleName = lbl_psy1.Text & " " & lbl_psy2.Text & " minutes for date " & lbl_dt1.Text
        txt_psy2.AccessibleName = lbl_psy1.Text & " " & lbl_psy2.Text & " minutes for date " & lbl_dt2.Text
        txt_psy3.AccessibleName = lbl_psy1.Text & " " & lbl_psy2.Text & " minutes for date " & lbl_dt3.Text
        txt_psy4.AccessibleName = lbl_psy1.Text & " " & lbl_psy2.Text & " minutes for date " & lbl_dt4.Text
        txt_psy5.AccessibleName = lbl_psy1.Text & " " & lbl_psy2.Text & " minutes for date " & lbl_dt5.Text
        txt_psy6.AccessibleName = lbl_psy1.Text & " " & lbl_psy2.Text & " minutes for date " & lbl_dt6.Text
        txt_psy7.AccessibleName = lbl_psy1.Text & " " & lbl_psy2.Text & " minutes for date " & lbl_dt7.Text
        txt_psy8.AccessibleName = lbl_psy1.Text & " " & lbl_psy2.Text & "  " & lbl_dt8.Text
        txt_psy9.AccessibleName = lbl_psy1.Text & " " & lbl_psy2.Text & "  " & lbl_dt9.Text



    End Sub
#End Region

#Region "Private Sub frmreviewp1b_calculator_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp"
    Private Sub frmreviewp1b_calculator_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

    End Sub
#End Region

End Class
