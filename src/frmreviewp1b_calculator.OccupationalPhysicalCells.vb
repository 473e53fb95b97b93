Option Strict Off
Option Explicit On


Partial Public Class frmreviewp1b_calculator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wires event handlers to the numeric cells of this form. GotFocus handlers here cover psy,
    ''' re, gsp, oc, goc, ph and gph cells, and each passes the focused box's current text and
    ''' accessible name to Speak_Entry_Item. KeyPress, MouseUp and TextChanged handlers cover some
    ''' of the gsp, oc, goc and ph cells. A typed character first goes to ValidNumber, and a
    ''' rejected one is blanked before the box sees it. A click empties any box whose text is not
    ''' numeric. Every accepted change of text calls Load_P1b_summary_values with the prefix pair of
    ''' the box's group and the form's dogroup field.
    ''' </summary>
    Private Sub txt_psy1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_psy1.GotFocus
        ' sender is Object and Option Strict is Off, so Text and AccessibleName are resolved at
        ' run time. Wiring this handler to a control without those members fails with
        ' MissingMemberException only when that control gains focus. GotFocus fires on every
        ' entry, by Tab or by click, so the value is spoken each time.
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    ''' <summary>
    ''' Every GotFocus handler in this form passes 18 as the first argument and an empty string as
    ''' the fourth. Only the sender's text, its accessible name and the final flag differ from box
    ''' to box.
    ''' </summary>
    Private Sub txt_psy2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_psy2.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    ''' <summary>
    ''' The text is read at the moment focus arrives. What is passed is the value the box held
    ''' before any editing in this visit, not what the user types next.
    ''' </summary>
    Private Sub txt_psy4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_psy4.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    ''' <summary>
    ''' Speak_Entry_Item receives the text as it stands, so an empty box hands over an empty string
    ''' and a box holding N/A hands over that mark unchanged. Nothing here checks or formats the
    ''' value first.
    ''' </summary>
    Private Sub txt_psy5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_psy5.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    ''' <summary>
    ''' Each control gets its own handler body instead of several controls sharing one Handles
    ''' clause. A change to the passed arguments therefore has to be repeated in every one of these
    ''' subs, or the boxes will start to behave differently on focus.
    ''' </summary>
    Private Sub txt_psy6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_psy6.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_psy8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_psy8.GotFocus
        ' The 8 and 9 fields of each row pass True as the last argument, while the other fields
        ' pass False. Keep that difference when copying or adding handlers.
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", True)
    End Sub

    Private Sub txt_psy9_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_psy9.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", True)
    End Sub

    ''' <summary>
    ''' The re cells use the same arguments as the psy cells. Their KeyPress, MouseUp and
    ''' TextChanged handlers are in the respiratory and psychological partial file of this form.
    ''' </summary>
    Private Sub txt_re1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_re1.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    ''' <summary>
    ''' re3, re4, re6 and re7 differ from re1 only in the control named after Handles. The arguments
    ''' passed are identical.
    ''' </summary>
    Private Sub txt_re3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_re3.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_re4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_re4.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_re6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_re6.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_re7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_re7.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_re8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_re8.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", True)
    End Sub

    Private Sub txt_re9_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_re9.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", True)
    End Sub

    Private Sub lbl_dt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_dt2.Click

    End Sub

    ''' <summary>
    ''' Each numeric field repeats the same three handlers: KeyPress filters typed characters,
    ''' MouseUp clears non-numeric text, and TextChanged recomputes the group summary. A new field
    ''' needs all three to behave like the others.
    ''' </summary>
    Private Sub txt_gsp5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_gsp5.KeyPress
        ' Asc returns an Integer. Under Option Strict Off this assignment narrows it to Short
        ' implicitly, whereas the KeyPress handlers in the other partial file write CShort
        ' explicitly. Either way ValidNumber receives the same Short code.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Backspace and other control keys also arrive through KeyPress. Whether they still edit
        ' the field depends on ValidNumber accepting them.
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            ' Replacing the character with NUL keeps the text box from inserting it. The rejected
            ' keystroke is dropped without changing the text or raising TextChanged.
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' MouseUp fires after the click has placed the caret. Clearing here leaves the field empty and
    ''' ready for typing.
    ''' </summary>
    Private Sub txt_gsp5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_gsp5.MouseUp
        ' Only a mouse click in the field runs this check, so non-numeric text stays until the
        ' next click. IsNumeric follows the current culture, so text with a thousands separator,
        ' such as "1,000" under a culture using the comma, counts as numeric and is kept.
        If Not IsNumeric(sender.text) Then
            ' Clearing the text raises TextChanged, which recomputes the group summary with this
            ' field empty.
            sender.text = ""
        End If
    End Sub

    ''' <summary>
    ''' The gsp fields pass the sp prefix together with the gsp prefix, the same way the goc fields
    ''' pass the oc prefix with the goc prefix.
    ''' </summary>
    Private Sub txt_gsp5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gsp5.TextChanged
        ' This runs on every change, so the summaries are recomputed for each keystroke and for
        ' the clear on mouse-up. That includes moments when the field is empty or only partly
        ' typed.
        Call Load_P1b_summary_values(Me, "txt_sp", "txt_gsp", True, dogroup)
    End Sub

    Private Sub txt_gsp7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_gsp7.KeyPress
        ' The same character filter as the other fields applies here. A new field should keep the
        ' Short conversion and the NUL replacement unchanged so it rejects the same keys.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' ValidNumber is asked once per keystroke, with both the character and its code. Its
        ' answer alone decides whether the box receives the key, since nothing else in the handler
        ' looks at the character.
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' This check runs only on a click, and it empties the box instead of holding focus there. The
    ''' minute check in valid_time is a separate step that runs when the box is left.
    ''' </summary>
    Private Sub txt_gsp7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_gsp7.MouseUp
        ' A box showing N/A is not numeric, so clicking it empties the mark. An empty box fails
        ' IsNumeric as well, so it is simply assigned the empty string again.
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    ''' <summary>
    ''' This uses the same prefix pair as the other gsp field, so both refresh one summary.
    ''' </summary>
    Private Sub txt_gsp7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gsp7.TextChanged
        ' Both gsp cells pass True as the fourth argument and the shared dogroup field as the
        ' fifth. Whatever dogroup holds at the moment of the edit is what the summary call
        ' receives.
        Call Load_P1b_summary_values(Me, "txt_sp", "txt_gsp", True, dogroup)
    End Sub

    ''' <summary>
    ''' The oc cells repeat the same three-handler pattern as gsp5. The only difference is the
    ''' prefix pair handed to the summary call.
    ''' </summary>
    Private Sub txt_oc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_oc1.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_oc1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_oc1.MouseUp
        ' IsNumeric ignores surrounding spaces, so " 12 " is kept exactly as typed, spaces
        ' included. Only text that fails the test is replaced.
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    Private Sub txt_oc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_oc1.TextChanged
        ' Every oc and goc field passes this same prefix pair, so editing either kind refreshes
        ' the same summary.
        Call Load_P1b_summary_values(Me, "txt_oc", "txt_goc", True, dogroup)
    End Sub

    ''' <summary>
    ''' oc3, oc4, oc5 and oc7 repeat oc1. A difference in any one of them would make that cell
    ''' filter or recalculate differently from its neighbours.
    ''' </summary>
    Private Sub txt_oc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_oc3.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_oc3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_oc3.MouseUp
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    Private Sub txt_oc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_oc3.TextChanged
        Call Load_P1b_summary_values(Me, "txt_oc", "txt_goc", True, dogroup)
    End Sub

    Private Sub txt_oc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_oc4.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_oc4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_oc4.MouseUp
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    Private Sub txt_oc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_oc4.TextChanged
        Call Load_P1b_summary_values(Me, "txt_oc", "txt_goc", True, dogroup)
    End Sub

    Private Sub txt_oc5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_oc5.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_oc5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_oc5.MouseUp
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    Private Sub txt_oc5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_oc5.TextChanged
        Call Load_P1b_summary_values(Me, "txt_oc", "txt_goc", True, dogroup)
    End Sub

    Private Sub txt_oc7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_oc7.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_oc7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_oc7.MouseUp
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    Private Sub txt_oc7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_oc7.TextChanged
        Call Load_P1b_summary_values(Me, "txt_oc", "txt_goc", True, dogroup)
    End Sub

    ''' <summary>
    ''' The goc cells use the same filter and mouse-up check as the oc cells, so a typed value and a
    ''' clicked box are treated alike in both rows.
    ''' </summary>
    Private Sub txt_goc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_goc1.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_goc1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_goc1.MouseUp
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    Private Sub txt_goc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_goc1.TextChanged
        ' goc fields call with the same prefixes as the oc fields rather than a pair of their own.
        ' A change to the call must be made in both sets of handlers to keep them in step.
        Call Load_P1b_summary_values(Me, "txt_oc", "txt_goc", True, dogroup)
    End Sub

    Private Sub txt_goc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_goc2.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_goc2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_goc2.MouseUp
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    Private Sub txt_goc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_goc2.TextChanged
        Call Load_P1b_summary_values(Me, "txt_oc", "txt_goc", True, dogroup)
    End Sub

    Private Sub txt_goc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_goc3.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_goc3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_goc3.MouseUp
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    Private Sub txt_goc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_goc3.TextChanged
        Call Load_P1b_summary_values(Me, "txt_oc", "txt_goc", True, dogroup)
    End Sub

    Private Sub txt_goc5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_goc5.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_goc5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_goc5.MouseUp
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    Private Sub txt_goc5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_goc5.TextChanged
        Call Load_P1b_summary_values(Me, "txt_oc", "txt_goc", True, dogroup)
    End Sub

    Private Sub txt_goc6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_goc6.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_goc6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_goc6.MouseUp
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    Private Sub txt_goc6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_goc6.TextChanged
        Call Load_P1b_summary_values(Me, "txt_oc", "txt_goc", True, dogroup)
    End Sub

    ''' <summary>
    ''' goc7 is the last goc cell to get this trio of handlers. Its GotFocus handler appears further
    ''' down with the other focus handlers.
    ''' </summary>
    Private Sub txt_goc7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_goc7.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_goc7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_goc7.MouseUp
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    Private Sub txt_goc7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_goc7.TextChanged
        Call Load_P1b_summary_values(Me, "txt_oc", "txt_goc", True, dogroup)
    End Sub

    Private Sub txt_ph1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_ph1.KeyPress
        ' The ph fields use the same character filter as the oc and gsp fields, so their accepted
        ' keys match.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' The ph MouseUp check comes before any recalculation. A click changes the summary only when
    ''' it empties a non-numeric box, because only then does the text change and raise TextChanged.
    ''' </summary>
    Private Sub txt_ph1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_ph1.MouseUp
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    Private Sub txt_ph1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ph1.TextChanged
        ' The ph fields pass their own prefix pair, separate from the sp and oc groups.
        Call Load_P1b_summary_values(Me, "txt_ph", "txt_gph", True, dogroup)
    End Sub

    ''' <summary>
    ''' ph2 to ph5 repeat ph1 exactly. Keeping the prefix pair identical across them lets an edit in
    ''' any ph cell produce the same summary call.
    ''' </summary>
    Private Sub txt_ph2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_ph2.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_ph2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_ph2.MouseUp
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    Private Sub txt_ph2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ph2.TextChanged
        Call Load_P1b_summary_values(Me, "txt_ph", "txt_gph", True, dogroup)
    End Sub

    Private Sub txt_ph3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_ph3.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_ph3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_ph3.MouseUp
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    Private Sub txt_ph3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ph3.TextChanged
        Call Load_P1b_summary_values(Me, "txt_ph", "txt_gph", True, dogroup)
    End Sub

    Private Sub txt_ph4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_ph4.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_ph4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_ph4.MouseUp
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    Private Sub txt_ph4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ph4.TextChanged
        Call Load_P1b_summary_values(Me, "txt_ph", "txt_gph", True, dogroup)
    End Sub

    Private Sub txt_ph5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_ph5.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    Private Sub txt_ph5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_ph5.MouseUp
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If
    End Sub

    Private Sub txt_ph5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ph5.TextChanged
        Call Load_P1b_summary_values(Me, "txt_ph", "txt_gph", True, dogroup)
    End Sub

    ''' <summary>
    ''' The MouseUp and TextChanged handlers for ph6 sit in the respiratory and psychological
    ''' partial file. Read all three together before changing this cell.
    ''' </summary>
    Private Sub txt_ph6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_ph6.KeyPress
        ' The filter here matches the other ph fields.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If ValidNumber(e.KeyChar, KeyAscii) Then
        Else
            e.KeyChar = Chr(0)
        End If
    End Sub

    ''' <summary>
    ''' The focus handlers are placed after the input handlers. Handles ties each one to its box, so
    ''' their position in the file has no effect on when they run relative to KeyPress or
    ''' TextChanged.
    ''' </summary>
    Private Sub txt_gsp5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gsp5.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_gsp7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gsp7.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_oc1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_oc1.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_oc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_oc3.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_oc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_oc4.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_oc5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_oc5.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_oc7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_oc7.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_goc1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_goc1.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_goc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_goc2.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_goc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_goc3.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_goc5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_goc5.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_goc6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_goc6.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_goc7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_goc7.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_ph1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ph1.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_ph2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ph2.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_ph3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ph3.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_ph4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ph4.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_ph5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ph5.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_ph6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ph6.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_ph7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ph7.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    ''' <summary>
    ''' The gph cells get their KeyPress, MouseUp and TextChanged handlers from the other partial
    ''' file. Only their focus handlers are here.
    ''' </summary>
    Private Sub txt_gph1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gph1.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_gph2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gph2.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_gph3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gph3.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_gph4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gph4.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_gph5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gph5.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_gph6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gph6.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    Private Sub txt_gph7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gph7.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", False)
    End Sub

    ''' <summary>
    ''' oc8, oc9 and ph9 are the only oc, goc, ph or gph focus handlers in this file that pass True
    ''' as the last argument.
    ''' </summary>
    Private Sub txt_oc8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_oc8.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", True)
    End Sub

    Private Sub txt_oc9_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_oc9.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", True)
    End Sub

    Private Sub txt_ph9_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ph9.GotFocus
        Speak_Entry_Item(18, sender.Text, sender.AccessibleName, "", True)
    End Sub
End Class
