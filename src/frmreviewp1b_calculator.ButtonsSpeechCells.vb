Partial Public Class frmreviewp1b_calculator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clicking this label runs nothing. lbl_sp3 matters only as text: Load puts it third in the
    ''' screen-reader names of txt_sp1 to txt_sp7.
    ''' </summary>
    Private Sub lbl_sp3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_sp3.Click

    End Sub

    ''' <summary>
    ''' Clicking does nothing. lbl_oc3 supplies the third part of the names Load builds for txt_oc1
    ''' to txt_oc7; the goc boxes use lbl_oc4 instead.
    ''' </summary>
    Private Sub lbl_oc3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_oc3.Click

    End Sub

    ''' <summary>
    ''' Clicking does nothing. lbl_ph3 is the third part of the names for txt_ph1 to txt_ph7, so its
    ''' text at Load time is what a screen reader hears for those boxes.
    ''' </summary>
    Private Sub lbl_ph3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_ph3.Click

    End Sub

    ''' <summary>
    ''' Clicking does nothing. After Load, lbl_dt7 reads "* " followed by the stored reference date,
    ''' or "* Day 7" when no valid date was found, and that text ends the names of every column 7
    ''' box.
    ''' </summary>
    Private Sub lbl_dt7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_dt7.Click

    End Sub

    ''' <summary>
    ''' GotFocus fires whether the box is reached by Tab or by a click, so both routes announce it.
    ''' </summary>
    Private Sub txt_gsp6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gsp6.GotFocus
        ' Passes the box's current text and its AccessibleName. Every entry box here passes the
        ' same 18 and empty string, and only the total boxes (8 and 9) pass True.
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_gsp6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_gsp6.KeyPress
        ' Asc gives the code of the pressed character. ValidNumber receives both the character and
        ' that code.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' ValidNumber alone decides which characters are allowed. This handler acts only on a
        ' False result and never changes an accepted key.
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            ' Swapping the key for Chr(0) keeps a rejected character out of the box. Accepted keys
            ' pass through unchanged.
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_gsp6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_gsp6.MouseUp
        ' KeyPress only filters typed keys, so text that is not numeric at mouse release is wiped
        ' here. An empty box is not numeric either, so it stays empty. Setting Text raises
        ' TextChanged, which reruns the summary call. sender is an Object, so .text is late-bound
        ' and needs Option Strict Off.
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    ''' <summary>
    ''' Boxes named with the txt_gsp prefix are covered by the second prefix argument, so they
    ''' rerun the same summary call as the txt_sp boxes.
    ''' </summary>
    Private Sub txt_gsp6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_gsp6.TextChanged
        ' Load sets dogroup from puboption before it fills the cells. Any TextChanged raised
        ' during that fill therefore already passes the final flag.
        Load_P1b_summary_values(Me, "txt_sp", "txt_gsp", True, dogroup)
    End Sub

    Private Sub txt_oc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_oc2.GotFocus
        ' The spoken name is the AccessibleName that Load built from lbl_oc1, lbl_oc2, lbl_oc3 and
        ' lbl_dt2. A label changed after Load is not reflected here.
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_oc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_oc2.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Comparing with = True and leaving Then empty works the same as testing Not
        ' ValidNumber(...) and blanking the key.
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_oc2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_oc2.MouseUp
        ' sender is this box, so the check reads and clears only this cell. The other cells of the
        ' row keep their text.
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    ''' <summary>
    ''' The txt_oc and txt_goc prefixes are passed together, the same way txt_sp and txt_gsp are.
    ''' </summary>
    Private Sub txt_oc2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_oc2.TextChanged
        ' The sender is not passed on, so a change in any one oc or goc cell reruns the whole oc
        ' summary rather than one column.
        Load_P1b_summary_values(Me, "txt_oc", "txt_goc", True, dogroup)
    End Sub

    Private Sub txt_oc6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_oc6.GotFocus
        ' Same announcement as the other oc cells. Only the date label in the name differs:
        ' lbl_dt6, one day before the reference date when one is known.
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_oc6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_oc6.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_oc6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_oc6.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    Private Sub txt_oc6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_oc6.TextChanged
        ' Both oc cells shown here and the goc cell below make this identical call, so their order
        ' of editing does not matter to the result.
        Load_P1b_summary_values(Me, "txt_oc", "txt_goc", True, dogroup)
    End Sub

    Private Sub txt_goc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_goc4.GotFocus
        ' txt_goc4 is named from lbl_oc1, lbl_oc2, lbl_oc4 and lbl_dt4. It uses the group label
        ' lbl_oc4 where the plain oc boxes use lbl_oc3.
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_goc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_goc4.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_goc4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_goc4.MouseUp
        ' Blanking the text raises TextChanged, so the oc summary reruns with this cell empty.
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    Private Sub txt_goc4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_goc4.TextChanged
        ' A goc cell passes the same two prefixes as a plain oc cell, so group and individual
        ' entries feed one summary call.
        Load_P1b_summary_values(Me, "txt_oc", "txt_goc", True, dogroup)
    End Sub

    ''' <summary>
    ''' Unlike every other entry box in this file, this one passes True as the last argument. This
    ''' box also has no key filter or mouse-up check here, and its TextChanged handler below is
    ''' empty, so editing it triggers no summary call from this file.
    ''' </summary>
    Private Sub txt_ph8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ph8.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", True)
    End Sub

    ''' <summary>
    ''' For txt_ph, btnOK_Click uses j = 2, so it copies this box into pubp1b_values(4) and box 9
    ''' into pubp1b_values(5).
    ''' </summary>
    Private Sub txt_ph8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_ph8.TextChanged

    End Sub

    ''' <summary>
    ''' The body is empty. During a drag over this box, e.UseDefaultCursors keeps its default and
    ''' the standard drag cursors show.
    ''' </summary>
    Private Sub txt_re2_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles txt_re2.GiveFeedback

    End Sub

    Private Sub txt_re2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_re2.GotFocus
        ' re has only two labels. With fallback dates, lbl_re1 "R" and lbl_re2 "S", this box is
        ' spoken as "R S minutes for date Day 2".
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_re2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_re2.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_re2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_re2.MouseUp
        ' As in the other cells, a non-numeric value found at mouse release is cleared, and the re
        ' summary reruns through TextChanged.
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    Private Sub txt_re2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_re2.TextChanged
        ' No second prefix is passed for txt_re, so an empty string and False take the place of a
        ' group prefix and dogroup.
        Load_P1b_summary_values(Me, "txt_re", "", False, False)
    End Sub

    Private Sub txt_re5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_re5.GotFocus
        ' The name passed here ends with lbl_dt5, which is two days before the reference date (i =
        ' 4, so i - 6 = -2).
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_re5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_re5.KeyPress
        ' KeyAscii is computed only to be handed to ValidNumber together with the character
        ' itself.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_re5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_re5.MouseUp
        ' Clearing uses the late-bound Text property of sender, like the other mouse-up checks in
        ' this file.
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    Private Sub txt_re5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_re5.TextChanged
        ' re is index 3 in btnOK_Click's bases array, so txt_re8 is stored in pubp1b_values(6) and
        ' txt_re9 in pubp1b_values(7).
        Load_P1b_summary_values(Me, "txt_re", "", False, False)
    End Sub

    Private Sub txt_psy3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_psy3.GotFocus
        ' psy boxes are named from lbl_psy1, lbl_psy2 and the column's date label. There is no
        ' third label, as with re.
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_psy3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_psy3.KeyPress
        ' Rejected keys become Chr(0) here too, so psy cells accept the same characters as every
        ' other filtered cell.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_psy3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_psy3.MouseUp
        ' After this clear, the TextChanged handler above reruns the psy summary with the cell
        ' blank.
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    Private Sub txt_psy3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_psy3.TextChanged
        ' Like txt_re, txt_psy has no second prefix, and dogroup is not passed.
        Load_P1b_summary_values(Me, "txt_psy", "", False, False)
    End Sub

    Private Sub txt_psy7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_psy7.GotFocus
        ' Column 7 names end with lbl_dt7, so the "* " prefix Load puts on that label is part of
        ' what is spoken.
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_psy7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_psy7.KeyPress
        ' Same filter as txt_psy3, so both psy cells in this file reject the same keys.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_psy7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_psy7.MouseUp
        ' An empty box fails IsNumeric, so clearing is repeated harmlessly on every mouse release
        ' of an empty cell.
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    Private Sub txt_psy7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_psy7.TextChanged
        ' psy is index 4 in both the clear buttons and btnOK_Click, so its totals land in
        ' pubp1b_values(8) and pubp1b_values(9).
        Load_P1b_summary_values(Me, "txt_psy", "", False, False)
    End Sub

    Private Sub btn_sp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_sp.Click
        ' These buttons pass the group index to the clear routine: 0 for btn_sp, 1 for btn_oc, 2
        ' for btn_ph, 3 for btn_re and 4 for btn_psy. Clearing cells changes their text, which can
        ' fire the TextChanged handlers above.
        Clear_P1B_Calculator_cells(Me, 0)
    End Sub

    Private Sub btn_sp_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_sp.GotFocus
        ' Replace drops the "&" mnemonic marker so it is not read aloud. The button text is joined
        ' to lbl_sp1 with no space, so any gap must come from the button text itself. For example,
        ' button text "&Clear " with labels "A" and "B" is spoken as "Clear A B values."
        SpeakOut(Replace(sender.text, "&", "") & lbl_sp1.Text & " " & lbl_sp2.Text & " values.")
    End Sub

    Private Sub btn_oc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_oc.Click
        ' Index 1 matches txt_oc's position in btnOK_Click's bases array. Its totals there go to
        ' pubp1b_values(2) and pubp1b_values(3).
        Clear_P1B_Calculator_cells(Me, 1)
    End Sub

    Private Sub btn_oc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_oc.GotFocus
        ' This rebuilds, from the current label text, the same string that Load stored in
        ' btn_oc.AccessibleName. The two differ only if a label changed after Load.
        SpeakOut(Replace(sender.text, "&", "") & lbl_oc1.Text & " " & lbl_oc2.Text & " values.")
    End Sub

    Private Sub btn_ph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ph.Click
        ' Index 2 matches txt_ph in btnOK_Click's bases array. Reordering either list would make
        ' the clear buttons and OK disagree about groups.
        Clear_P1B_Calculator_cells(Me, 2)
    End Sub

    Private Sub btn_ph_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ph.GotFocus
        ' The spoken text joins lbl_ph1 and lbl_ph2 with one space and ends with " values.", as
        ' Load does for btn_ph.AccessibleName.
        SpeakOut(Replace(sender.text, "&", "") & lbl_ph1.Text & " " & lbl_ph2.Text & " values.")
    End Sub

    Private Sub btn_re_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_re.Click
        ' Clearing the re cells changes their text, which reruns the re summary through the
        ' TextChanged handlers above.
        Clear_P1B_Calculator_cells(Me, 3)
    End Sub

    Private Sub btn_re_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_re.GotFocus
        SpeakOut(Replace(sender.text, "&", "") & lbl_re1.Text & " " & lbl_re2.Text & " values.")
    End Sub

    Private Sub btn_psy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_psy.Click
        ' Index 4 is the last single group. btn_clear's -1 stands for all five together.
        Clear_P1B_Calculator_cells(Me, 4)
    End Sub

    Private Sub btn_psy_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_psy.GotFocus
        SpeakOut(Replace(sender.text, "&", "") & lbl_psy1.Text & " " & lbl_psy2.Text & " values.")
    End Sub

    Private Sub btn_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_clear.Click
        ' -1 is used only by this clear-all button, as opposed to 0 through 4 for a single group.
        Clear_P1B_Calculator_cells(Me, -1)
    End Sub

    Private Sub btn_clear_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_clear.GotFocus
        ' Only the button text is spoken here, without "&". No group labels are appended.
        SpeakOut(Replace(sender.text, "&", ""))
    End Sub

    Private Sub lbl_p1b_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_p1b.GotFocus
        ' This reads the label's live text. The AccessibleName was copied once in Load and can lag
        ' behind later changes.
        SpeakOut(sender.Text)
    End Sub

    ''' <summary>
    ''' The body is empty, so a text change here does not refresh the AccessibleName copied during
    ''' Load.
    ''' </summary>
    Private Sub lbl_p1b_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_p1b.TextChanged

    End Sub

    Private Sub lbl_p1b2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_p1b2.GotFocus
        ' When Load found no valid reference date, this label holds the "Not Entered/Valid"
        ' warning, so focusing it reads that warning aloud.
        SpeakOut(sender.Text)
    End Sub

    ''' <summary>
    ''' The body is empty. A new text here does not update lbl_p1b2.AccessibleName.
    ''' </summary>
    Private Sub lbl_p1b2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_p1b2.TextChanged

    End Sub

    Private Sub txt_sp1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_sp1.GotFocus
        ' With fallback labels, lbl_sp1 "A", lbl_sp2 "B" and lbl_sp3 "C" plus lbl_dt1 "Day 1" give
        ' the name "A B C minutes for date Day 1", which is passed here.
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_sp1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_sp1.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' Only txt_sp1 has a MouseClick handler in this file, and its body is empty. A click therefore
    ''' relies on the MouseUp check below.
    ''' </summary>
    Private Sub txt_sp1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_sp1.MouseClick

    End Sub

    Private Sub txt_sp1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_sp1.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    ''' <summary>
    ''' The body is empty. A change of this box's ReadOnly flag triggers nothing here.
    ''' </summary>
    Private Sub txt_sp1_ReadOnlyChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_sp1.ReadOnlyChanged

    End Sub

    Private Sub txt_sp1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_sp1.TextChanged
        ' Every txt_sp and txt_gsp box makes this same call. A change to any one of them reruns
        ' it, including changes made in code such as the mouse-up clearing.
        Load_P1b_summary_values(Me, "txt_sp", "txt_gsp", True, dogroup)
    End Sub

    Private Sub txt_sp2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_sp2.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_sp2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_sp2.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_sp2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_sp2.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    Private Sub txt_sp2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_sp2.TextChanged
        Load_P1b_summary_values(Me, "txt_sp", "txt_gsp", True, dogroup)
    End Sub

    Private Sub txt_sp3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_sp3.GotFocus
        ' Column 3 takes its date from lbl_dt3. With a reference date that is four days before it
        ' (i - 6 = -4), two days after lbl_dt1.
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_sp3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_sp3.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_sp3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_sp3.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    Private Sub txt_sp3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_sp3.TextChanged
        Load_P1b_summary_values(Me, "txt_sp", "txt_gsp", True, dogroup)
    End Sub

    Private Sub txt_sp4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_sp4.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_sp4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_sp4.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_sp4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_sp4.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    Private Sub txt_sp4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_sp4.TextChanged
        Load_P1b_summary_values(Me, "txt_sp", "txt_gsp", True, dogroup)
    End Sub

    Private Sub txt_sp5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_sp5.GotFocus
        ' lbl_dt5 in this name is two days before the reference date, or "Day 5" when no valid
        ' date was found.
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_sp5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_sp5.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_sp5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_sp5.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    Private Sub txt_sp5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_sp5.TextChanged
        Load_P1b_summary_values(Me, "txt_sp", "txt_gsp", True, dogroup)
    End Sub

    Private Sub txt_sp6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_sp6.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_sp6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_sp6.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_sp6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_sp6.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    Private Sub txt_sp6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_sp6.TextChanged
        Load_P1b_summary_values(Me, "txt_sp", "txt_gsp", True, dogroup)
    End Sub

    Private Sub txt_sp7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_sp7.GotFocus
        ' This name ends "for date * " plus the stored reference string, or "for date * Day 7" in
        ' the fallback case.
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_sp7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_sp7.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_sp7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_sp7.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    Private Sub txt_sp7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_sp7.TextChanged
        Load_P1b_summary_values(Me, "txt_sp", "txt_gsp", True, dogroup)
    End Sub

    Private Sub txt_sp8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_sp8.GotFocus
        ' btnOK_Click reads this box with j = 0 for txt_sp, so its text goes to pubp1b_values(0),
        ' the days slot.
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", True)
    End Sub

    ''' <summary>
    ''' The body is empty. However this total's text is set, nothing further runs, so no summary
    ''' call is chained from it.
    ''' </summary>
    Private Sub txt_sp8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_sp8.TextChanged
    End Sub

    Private Sub txt_sp9_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_sp9.GotFocus
        ' Box 9 of txt_sp goes to pubp1b_values(1) in btnOK_Click, since 2 * 0 + 1 = 1.
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", True)
    End Sub

    ''' <summary>
    ''' Empty like the box 8 handler above, so a new minutes total starts no further call.
    ''' </summary>
    Private Sub txt_sp9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_sp9.TextChanged
    End Sub

    Private Sub txt_gsp1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gsp1.GotFocus
        ' Group boxes cover only columns 1 to 7. txt_gsp1 is named from lbl_sp1, lbl_sp2, lbl_sp4
        ' and lbl_dt1.
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_gsp1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_gsp1.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_gsp1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_gsp1.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    Private Sub txt_gsp1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_gsp1.TextChanged
        ' A group cell reruns the same txt_sp and txt_gsp summary as an individual cell, with the
        ' dogroup flag set in Load.
        Load_P1b_summary_values(Me, "txt_sp", "txt_gsp", True, dogroup)
    End Sub

    Private Sub txt_gsp2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gsp2.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_gsp2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_gsp2.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_gsp2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_gsp2.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    Private Sub txt_gsp2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_gsp2.TextChanged
        ' The call is identical to the one in the other txt_sp and txt_gsp handlers, so its result
        ' does not depend on which cell changed.
        Load_P1b_summary_values(Me, "txt_sp", "txt_gsp", True, dogroup)
    End Sub

    Private Sub txt_gsp3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gsp3.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_gsp3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_gsp3.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_gsp3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_gsp3.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    Private Sub txt_gsp3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_gsp3.TextChanged
        ' Clearing by the mouse-up check above also lands here and reruns the summary with this
        ' cell blank.
        Load_P1b_summary_values(Me, "txt_sp", "txt_gsp", True, dogroup)
    End Sub

    Private Sub txt_gsp4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gsp4.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_gsp4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_gsp4.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_gsp4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_gsp4.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub

    Private Sub txt_gsp4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_gsp4.TextChanged
        ' Me is passed so the summary routine reads and fills the cells of this form instance.
        Load_P1b_summary_values(Me, "txt_sp", "txt_gsp", True, dogroup)
    End Sub
End Class
