Partial Public Class frmreviewp1b_calculator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Supplies the remaining input handlers for the ph, gph, re and psy cells, and the minute
    ''' check run when any sp, gsp, oc, goc, ph, gph, re or psy box is left. KeyPress handlers pass
    ''' each typed character and its Short code to ValidNumber and blank rejected keys. MouseUp
    ''' handlers empty a non-numeric box. TextChanged handlers call Load_P1b_summary_values with the
    ''' group's prefixes: ph and gph pass both prefixes and dogroup, while re and psy pass one
    ''' prefix and False. Every Validating handler sends the box's text to valid_time and sets
    ''' e.Cancel on failure, so focus stays until the text is blank, N/A, or a number not above
    ''' 1440.
    ''' </summary>
    Private Sub txt_ph6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_ph6.MouseUp
        ' This catches text that reached the box without passing a KeyPress filter, such as text
        ' pasted from the context menu. A non-number is wiped rather than corrected, and an empty
        ' box stays empty. Clearing the text raises TextChanged, so the summary is recalculated
        ' without the bad value.
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub
    Private Sub txt_ph6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ph6.TextChanged
        ' This runs on every change to the box, including each keystroke and the blanking done on
        ' MouseUp. The ph and gph boxes all make this same call with both prefixes and True, so an
        ' edit in either set gives the same recalculation.
        Load_P1b_summary_values(Me, "txt_ph", "txt_gph", True, Me.dogroup)
    End Sub

    ''' <summary>
    ''' This handler converts with CShort and compares the result with True explicitly, unlike the
    ''' KeyPress handlers in the occupational and physical partial file. The outcome of the filter
    ''' is used the same way in both.
    ''' </summary>
    Private Sub txt_ph7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_ph7.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        ' ValidNumber gets both the character and its code from Asc. The code is narrowed to Short
        ' first, so a character whose code does not fit in Short would fail at CShort before this
        ' call.
        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            ' The empty string converts to the null character. Putting that into KeyChar before
            ' the box handles the press keeps the rejected key out of the text. Keys that
            ' ValidNumber accepts fall through the empty Then branch unchanged.
            e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Here the If and the assignment are written on one line. That single-line form behaves the
    ''' same as the block If used in the other partial file.
    ''' </summary>
    Private Sub txt_ph7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_ph7.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub
    Private Sub txt_ph7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ph7.TextChanged
        Load_P1b_summary_values(Me, "txt_ph", "txt_gph", True, Me.dogroup)
    End Sub

    ''' <summary>
    ''' The re and psy cells share the ph filter code exactly. Only their TextChanged calls differ,
    ''' as shown below.
    ''' </summary>
    Private Sub txt_re1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_re1.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub txt_re1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_re1.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub
    Private Sub txt_re1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_re1.TextChanged
        ' The re boxes pass no second prefix and False for both flags, so only the re set is
        ' recalculated and dogroup plays no part. The psy handlers follow the same pattern with
        ' their own prefix.
        Load_P1b_summary_values(Me, "txt_re", "", False, False)
    End Sub

    Private Sub txt_re3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_re3.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' A click on a box holding a decimal such as "2.5" keeps the text, since IsNumeric accepts it.
    ''' valid_time later accepts it too, because Val gives 2.5, which is below 1440.
    ''' </summary>
    Private Sub txt_re3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_re3.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""

    End Sub
    Private Sub txt_re3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_re3.TextChanged
        Load_P1b_summary_values(Me, "txt_re", "", False, False)

    End Sub

    Private Sub txt_re4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_re4.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub txt_re4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_re4.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""

    End Sub
    ''' <summary>
    ''' The re TextChanged handlers here (re1, re3, re4, re6 and re7) all make this identical call,
    ''' so the result does not depend on which re cell was edited.
    ''' </summary>
    Private Sub txt_re4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_re4.TextChanged
        Load_P1b_summary_values(Me, "txt_re", "", False, False)

    End Sub

    Private Sub txt_re6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_re6.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub txt_re6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_re6.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""

    End Sub
    Private Sub txt_re6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_re6.TextChanged
        Load_P1b_summary_values(Me, "txt_re", "", False, False)

    End Sub

    Private Sub txt_re7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_re7.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub txt_re7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_re7.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""

    End Sub
    Private Sub txt_re7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_re7.TextChanged
        Load_P1b_summary_values(Me, "txt_re", "", False, False)

    End Sub

    ''' <summary>
    ''' The psy cells follow the same KeyPress code as the re cells. Only their summary prefix
    ''' differs.
    ''' </summary>
    Private Sub txt_psy1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_psy1.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub txt_psy1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_psy1.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""

    End Sub
    Private Sub txt_psy1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_psy1.TextChanged
        ' This is the same pattern as the re boxes: no second prefix and both flags False, so an
        ' edit here recalculates only the psy set.
        Load_P1b_summary_values(Me, "txt_psy", "", False, False)

    End Sub

    Private Sub txt_psy2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_psy2.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub txt_psy2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_psy2.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""

    End Sub
    Private Sub txt_psy2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_psy2.TextChanged
        Load_P1b_summary_values(Me, "txt_psy", "", False, False)

    End Sub

    Private Sub txt_psy4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_psy4.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' A box that MouseUp has emptied counts as blank in valid_time as well, so clearing a box
    ''' never traps focus in it.
    ''' </summary>
    Private Sub txt_psy4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_psy4.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""

    End Sub
    Private Sub txt_psy4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_psy4.TextChanged
        Load_P1b_summary_values(Me, "txt_psy", "", False, False)

    End Sub

    Private Sub txt_psy5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_psy5.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub txt_psy5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_psy5.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""

    End Sub
    Private Sub txt_psy5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_psy5.TextChanged
        Load_P1b_summary_values(Me, "txt_psy", "", False, False)

    End Sub

    Private Sub txt_psy6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_psy6.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub txt_psy6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_psy6.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""

    End Sub
    Private Sub txt_psy6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_psy6.TextChanged
        Load_P1b_summary_values(Me, "txt_psy", "", False, False)

    End Sub

    ''' <summary>
    ''' The gph cells carry the full KeyPress, MouseUp and TextChanged set here. Together with the
    ''' ph cells, they make up the one group whose TextChanged passes the txt_ph and txt_gph pair.
    ''' </summary>
    Private Sub txt_gph1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_gph1.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub txt_gph1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_gph1.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub
    Private Sub txt_gph1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gph1.TextChanged
        ' A gph box still passes "txt_ph" first and "txt_gph" second, exactly like the ph
        ' handlers. If the arguments change in one set, change them in the other as well, or the
        ' two sets will total differently.
        Load_P1b_summary_values(Me, "txt_ph", "txt_gph", True, Me.dogroup)
    End Sub

    Private Sub txt_gph2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_gph2.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub txt_gph2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_gph2.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub
    Private Sub txt_gph2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gph2.TextChanged
        Load_P1b_summary_values(Me, "txt_ph", "txt_gph", True, Me.dogroup)
    End Sub

    Private Sub txt_gph3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_gph3.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub txt_gph3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_gph3.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub
    Private Sub txt_gph3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gph3.TextChanged
        Load_P1b_summary_values(Me, "txt_ph", "txt_gph", True, Me.dogroup)

    End Sub

    Private Sub txt_gph4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_gph4.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub txt_gph4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_gph4.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""

    End Sub
    Private Sub txt_gph4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gph4.TextChanged
        Load_P1b_summary_values(Me, "txt_ph", "txt_gph", True, Me.dogroup)

    End Sub

    Private Sub txt_gph5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_gph5.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub txt_gph5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_gph5.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""

    End Sub
    Private Sub txt_gph5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gph5.TextChanged
        Load_P1b_summary_values(Me, "txt_ph", "txt_gph", True, Me.dogroup)

    End Sub

    Private Sub txt_gph6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_gph6.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub txt_gph6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_gph6.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""

    End Sub
    Private Sub txt_gph6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gph6.TextChanged
        Load_P1b_summary_values(Me, "txt_ph", "txt_gph", True, Me.dogroup)

    End Sub

    Private Sub txt_gph7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_gph7.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If ValidNumber(e.KeyChar, KeyAscii) = True Then
        Else
            e.KeyChar = ""
        End If
    End Sub
    Private Sub txt_gph7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_gph7.MouseUp
        If Not IsNumeric(sender.text) Then sender.text = ""
    End Sub
    ''' <summary>
    ''' gph7 closes the set of summary handlers. Every ph and gph TextChanged in both partial files
    ''' passes dogroup, while re and psy pass False in its place.
    ''' </summary>
    Private Sub txt_gph7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_gph7.TextChanged
        Load_P1b_summary_values(Me, "txt_ph", "txt_gph", True, Me.dogroup)
    End Sub

    Private Sub txt_sp1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_sp1.Validated


    End Sub
    ''' <summary>
    ''' Setting Cancel keeps focus in this box until valid_time accepts its text, so the user cannot
    ''' move to another control while it holds a bad minute value. These time boxes are checked only
    ''' when they are left, not keystroke by keystroke.
    ''' </summary>
    Private Sub txt_sp1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_sp1.Validating
        ' Cancel is only ever set here, never cleared. A box whose text passes keeps the default
        ' False that WinForms supplies, and focus moves on.
        If valid_time(sender.text) = False Then
            ' WinForms does not raise Validated for this box while Cancel is True. The empty
            ' txt_sp1_Validated handler above therefore runs only after a value passes.
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Shared by the Validating handler of every minutes box, so changing it changes all of those
    ''' boxes at once. It returns True for a blank box or a number no greater than 1440, the minutes
    ''' in one day (24 × 60 = 1440).
    ''' </summary>
    Function valid_time(ByVal loctime As String) As Boolean
        ' Appending "" turns a Nothing text into an empty string, so a cleared or untouched box
        ' passes. IsNumeric also accepts decimal and exponent forms, so "2.5" and "1e3" get past
        ' this check and are left to the range check below.
        ' "N/A" marks the disabled boxes of items outside the item set; Mono validates those too
        ' when the form closes, so the mark passes here.
        If loctime & "" <> "" And loctime & "" <> "N/A" And Not IsNumeric(loctime & "") Then
            ' The message is shown before returning False, so it appears again on each rejected
            ' attempt to leave the box.
            FuMsg("Must be a number.")
            ' Returning here skips the range check, so an entry such as "abc" shows only the first
            ' message, never both.
            Return False
        End If
        ' Val of an empty string is 0, so a blank box passes. The limit is inclusive: "1440" is
        ' accepted and "1441" is rejected. Val reads "1e3" as 1000, so that entry is rejected
        ' here.
        If Val(loctime & "") > 1440 Then
            ' For "1500", IsNumeric is True and Val gives 1500, which is above 1440, so this
            ' message is shown. Val stops at the first character it cannot read, so "1,500" reads
            ' as 1 here and passes, even where IsNumeric accepted the thousands separator.
            FuMsg("There are only 1440 Minutes in a Day.")
            Return False
        End If

        ' This is reached for blank text, for "N/A" (Val reads it as 0), and for any number up to
        ' 1440, such as "90". A negative entry such as "-30" also reaches it, because Val gives
        ' -30, which is not above the limit.
        Return True
    End Function
    ''' <summary>
    ''' The handlers from here to the end repeat the txt_sp1 pattern for each minutes box. Each one
    ''' only forwards its own text to valid_time and cancels on failure.
    ''' </summary>
    Private Sub txt_sp2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_sp2.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub
    Private Sub txt_sp3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_sp3.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub
    Private Sub txt_sp4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_sp4.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_sp5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_sp5.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_sp6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_sp6.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_sp7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_sp7.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The gsp boxes use the same 1440 limit as the sp boxes. The g-prefixed rows have no separate
    ''' rule.
    ''' </summary>
    Private Sub txt_gsp1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_gsp1.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_gsp2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_gsp2.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_gsp3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_gsp3.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_gsp4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_gsp4.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_gsp5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_gsp5.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_gsp6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_gsp6.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_gsp7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_gsp7.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' oc1 to oc7 each get this same check.
    ''' </summary>
    Private Sub txt_oc1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_oc1.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_oc2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_oc2.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_oc3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_oc3.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_oc4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_oc4.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_oc5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_oc5.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_oc6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_oc6.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_oc7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_oc7.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' As with every handler of this kind, a failing goc value shows FuMsg's message and keeps
    ''' focus. The box's text is left as typed, not cleared.
    ''' </summary>
    Private Sub txt_goc1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_goc1.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub
    Private Sub txt_goc2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_goc2.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_goc3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_goc3.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_goc4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_goc4.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_goc5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_goc5.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_goc6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_goc6.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_goc7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_goc7.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The ph cells are also filtered keystroke by keystroke and cleared on MouseUp. The filter
    ''' acts on each character, while this check judges the whole text only when focus leaves.
    ''' </summary>
    Private Sub txt_ph1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_ph1.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_ph2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_ph2.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_ph3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_ph3.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_ph4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_ph4.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_ph5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_ph5.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_ph6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_ph6.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_ph7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_ph7.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' gph boxes are filtered per keystroke above and range-checked here on leave. A gph value
    ''' therefore passes through ValidNumber and valid_time both.
    ''' </summary>
    Private Sub txt_gph1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_gph1.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_gph2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_gph2.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_gph3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_gph3.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_gph4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_gph4.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_gph5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_gph5.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_gph6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_gph6.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_gph7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_gph7.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Validation does not call Load_P1b_summary_values again. The re summary already reflects the
    ''' text through TextChanged, whether or not the value passes here.
    ''' </summary>
    Private Sub txt_re1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_re1.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_re2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_re2.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_re3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_re3.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_re4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_re4.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_re5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_re5.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_re6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_re6.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_re7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_re7.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The psy boxes are checked against the same 1440 limit as the time boxes of every other
    ''' group.
    ''' </summary>
    Private Sub txt_psy1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_psy1.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_psy2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_psy2.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_psy3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_psy3.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_psy4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_psy4.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_psy5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_psy5.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub txt_psy6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_psy6.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' psy7 is the last box wired to valid_time. A new minutes box needs its own handler like this
    ''' one, or its text is never range-checked.
    ''' </summary>
    Private Sub txt_psy7_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_psy7.Validating
        If valid_time(sender.text) = False Then
            e.Cancel = True
        End If
    End Sub
End Class
