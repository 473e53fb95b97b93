''' <summary>
''' A Windows form that shows two ADL explanation texts, one original and one review, each with an
''' Explain button. Each button passes pubtype and its own assessment string to
''' basreview.Get_ADL_Score and hands the message it produces to basSpeak.FuMsg. The caller must
''' fill the public fields before the form loads, because Load copies the two fiqc strings into the
''' text boxes. Load also builds spoken summaries of two label grids, applies pubFontSize to every
''' control and positions each control relative to others already placed. The GotFocus handlers read
''' captions, labels and instructions aloud through basSpeak, and F1 opens general help.
''' </summary>
Public Class reviewexplainadl_swb
    ''' <summary>
    ''' Filled in by Load and spoken by the txt_jaws GotFocus handlers. They are also copied into
    ''' those boxes' AccessibleName, so they stay Nothing until Load has run.
    ''' </summary>
    Dim speak1, speak2 As String

    ''' <summary>
    ''' Caller-set inputs. pubtype goes to both Explain calls. The two assessment strings choose
    ''' which score gets explained, and the two fiqc strings are only read once, in Load.
    ''' </summary>
    Public pubtype As String
    Public pubassessment_string_original As String
    Public pubassessment_string_review As String
    Public pubfiqc_original_adl As String
    Public pubfiqc_review_adl As String

    Private Sub grp1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grp1.Enter

    End Sub

    Private Sub lbl2_5_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl2_5_3.Click

    End Sub

    Private Sub grp2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grp2.Enter

    End Sub

    ''' <summary>
    ''' Explains the original assessment. Only msg is used after the call; adl_score is never read
    ''' in this handler.
    ''' </summary>
    Private Sub btn_explain1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_explain1.Click
        Dim msg As String = ""
        Dim adl_score As String = ""

        basreview.Get_ADL_Score(pubtype, adl_score, msg, pubassessment_string_original)

        basSpeak.FuMsg(msg)

    End Sub

    Private Sub btn_explain1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_explain1.GotFocus
        ' sender is typed Object, so .text is late-bound. Replace removes the "&" mnemonic marker
        ' so it is not spoken, e.g. "&Explain" becomes "Explain".
        basSpeak.SpeakOut(Replace(sender.text, "&", "") & " " & lbl_explain1.Text & " press space bar to explain")

    End Sub

    ''' <summary>
    ''' Same as btn_explain1_Click, but it explains the review assessment string.
    ''' </summary>
    Private Sub btn_explain2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_explain2.Click
        Dim msg As String = ""
        Dim adl_score As String = ""

        basreview.Get_ADL_Score(pubtype, adl_score, msg, pubassessment_string_review)

        basSpeak.FuMsg(msg)

    End Sub

    Private Sub btn_explain2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_explain2.GotFocus
        basSpeak.SpeakOut(Replace(sender.text, "&", "") & " " & lbl_explain2.Text & " press space bar to explain")

    End Sub

    Private Sub txt_explain1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_explain1.GotFocus
        ' Speaks the box's current contents with its label as a prefix. txt_explain2 passes the
        ' same fixed arguments.
        basSpeak.Speak_Entry_Item(18, txt_explain1.Text, lbl_explain1.Text & " ", "", True)

    End Sub

    Private Sub txt_explain1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_explain1.TextChanged

    End Sub

    Private Sub txt_explain2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_explain2.GotFocus
        basSpeak.Speak_Entry_Item(18, txt_explain2.Text, lbl_explain2.Text & " ", "", True)

    End Sub

    Private Sub txt_explain2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_explain2.TextChanged

    End Sub

    Private Sub txt_jaws1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_jaws1.GotFocus
        ' Speaks the whole first-group summary that Load built, not the box's own text.
        basSpeak.SpeakOut(speak1)

    End Sub

    Private Sub txt_jaws2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_jaws2.GotFocus
        basSpeak.SpeakOut(speak2)

    End Sub

    Private Sub btn_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_close.Click
        Me.Close()

    End Sub

    Private Sub btn_close_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_close.GotFocus
        ' Builds a phrase from lbl3's text, an instruction and the button caption with its "&"
        ' marker removed.
        basSpeak.SpeakOut(lbl3.Text & ", press space bar to " & Replace(sender.text, "&", "") & " window")

    End Sub

    Private Sub reviewexplainadl_swb_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' F1 on the form always opens the review-window help topic, passing this window's handle
        ' as an integer.
        Call basShare.GetGeneralHelp(Me.Handle.ToInt32(), IDH_reviewwindow)

    End Sub

    ''' <summary>
    ''' Runs in a fixed order: copy texts, build speech strings, set accessible names, resize fonts,
    ''' then lay out. The layout reads Right, Bottom and Height, so it uses whatever sizes the
    ''' controls have after the font changes.
    ''' </summary>
    Private Sub reviewexplainadl_swb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim maxright As Integer
        Dim delta As Integer = 50

        txt_explain1.Text = pubfiqc_original_adl
        txt_explain2.Text = pubfiqc_review_adl

        ' Reads the first grid row by row. Each of the four rows repeats the three column headers
        ' (lbl1_2, lbl1_3, lbl1_4) before that row's value, so every row can be understood on its
        ' own. In the marked cells "-" becomes "dash" so the hyphen is actually spoken.
        speak1 = grp1.Text & ", "
        speak1 = speak1 & lbl1_1.Text & ", "
        speak1 = speak1 & lbl1_2.Text & " " & Replace(lbl1_2_1.Text, "-", "dash") & " " & lbl1_3.Text & " " & lbl1_3_1.Text & " " & lbl1_4.Text & " " & lbl1_4_1.Text & " "
        speak1 = speak1 & lbl1_2.Text & " " & lbl1_2_2.Text & " " & lbl1_3.Text & " " & lbl1_3_2.Text & " " & lbl1_4.Text & " " & lbl1_4_2.Text & " "
        speak1 = speak1 & lbl1_2.Text & " " & lbl1_2_3.Text & " " & lbl1_3.Text & " " & Replace(lbl1_3_3.Text, "-", "dash") & " " & lbl1_4.Text & " " & lbl1_4_3.Text & " "
        speak1 = speak1 & lbl1_2.Text & " " & lbl1_2_4.Text & " " & lbl1_3.Text & " " & lbl1_3_4.Text & " " & lbl1_4.Text & " " & lbl1_4_4.Text & " "


        ' Same approach for the second group: two header pairs, lbl2_5head, then three rows, each
        ' prefixed by the lbl2_5 and lbl2_6 headers.
        speak2 = grp2.Text & ", "
        speak2 = speak2 & lbl2_1.Text & " " & lbl2_2.Text & " "
        speak2 = speak2 & lbl2_3.Text & " " & lbl2_4.Text & " "
        speak2 = speak2 & lbl2_5head.Text & " "
        speak2 = speak2 & lbl2_5.Text & " " & Replace(lbl2_5_1.Text, "-", "dash") & " " & lbl2_6.Text & " " & lbl2_6_1.Text & " "
        speak2 = speak2 & lbl2_5.Text & " " & lbl2_5_2.Text & " " & lbl2_6.Text & " " & lbl2_6_2.Text & " "
        speak2 = speak2 & lbl2_5.Text & " " & lbl2_5_3.Text & " " & lbl2_6.Text & " " & lbl2_6_3.Text & " "

        txt_explain1.AccessibleName = lbl_explain1.Text
        btn_explain1.AccessibleName = btn_explain1.Text & " " & lbl_explain1.Text
        txt_explain2.AccessibleName = lbl_explain2.Text
        btn_explain2.AccessibleName = btn_explain2.Text & " " & lbl_explain2.Text

        ' Each jaws box carries its whole group summary as its accessible name, so a screen reader
        ' that announces the name hears the full grid.
        txt_jaws1.AccessibleName = speak1
        txt_jaws2.AccessibleName = speak2
        btn_close.AccessibleName = lbl3.Text & ", " & btn_close.Text

        Dim window_border_width As Integer = (Me.Width - Me.ClientSize.Width) / 2
        Dim window_title_height As Integer = (Me.Height - Me.ClientSize.Height) - (2 * window_border_width)

        ' Each new Font keeps the control's font family but replaces the size with pubFontSize and
        ' forces Regular style, which drops any bold or italic set in the designer.
        lbl_explain1.Font = New System.Drawing.Font(lbl_explain1.Font.Name, pubFontSize, FontStyle.Regular)
        txt_explain1.Font = New System.Drawing.Font(txt_explain1.Font.Name, pubFontSize, FontStyle.Regular)
        btn_explain1.Font = New System.Drawing.Font(btn_explain1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl_explain2.Font = New System.Drawing.Font(lbl_explain2.Font.Name, pubFontSize, FontStyle.Regular)
        txt_explain2.Font = New System.Drawing.Font(txt_explain2.Font.Name, pubFontSize, FontStyle.Regular)
        btn_explain2.Font = New System.Drawing.Font(btn_explain2.Font.Name, pubFontSize, FontStyle.Regular)

        grp1.Font = New System.Drawing.Font(grp1.Font.Name, pubFontSize, FontStyle.Regular)

        lbl1_1.Font = New System.Drawing.Font(lbl1_1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_2.Font = New System.Drawing.Font(lbl1_2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_2_1.Font = New System.Drawing.Font(lbl1_2_1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_2_2.Font = New System.Drawing.Font(lbl1_2_2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_2_3.Font = New System.Drawing.Font(lbl1_2_3.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_2_4.Font = New System.Drawing.Font(lbl1_2_4.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_3.Font = New System.Drawing.Font(lbl1_3.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_3_1.Font = New System.Drawing.Font(lbl1_3_1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_3_2.Font = New System.Drawing.Font(lbl1_3_2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_3_3.Font = New System.Drawing.Font(lbl1_3_3.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_3_4.Font = New System.Drawing.Font(lbl1_3_4.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_4.Font = New System.Drawing.Font(lbl1_4.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_4_1.Font = New System.Drawing.Font(lbl1_4_1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_4_2.Font = New System.Drawing.Font(lbl1_4_2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_4_3.Font = New System.Drawing.Font(lbl1_4_3.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_4_4.Font = New System.Drawing.Font(lbl1_4_4.Font.Name, pubFontSize, FontStyle.Regular)


        grp2.Font = New System.Drawing.Font(grp2.Font.Name, pubFontSize, FontStyle.Regular)

        lbl2_1.Font = New System.Drawing.Font(lbl2_1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_2.Font = New System.Drawing.Font(lbl2_2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_3.Font = New System.Drawing.Font(lbl2_3.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_4.Font = New System.Drawing.Font(lbl2_4.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_5head.Font = New System.Drawing.Font(lbl2_5head.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_5.Font = New System.Drawing.Font(lbl2_5.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_5_1.Font = New System.Drawing.Font(lbl2_5_1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_5_2.Font = New System.Drawing.Font(lbl2_5_2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_5_3.Font = New System.Drawing.Font(lbl2_5_3.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_6.Font = New System.Drawing.Font(lbl2_6.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_6_1.Font = New System.Drawing.Font(lbl2_6_1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_6_2.Font = New System.Drawing.Font(lbl2_6_2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_6_3.Font = New System.Drawing.Font(lbl2_6_3.Font.Name, pubFontSize, FontStyle.Regular)

        lbl3.Font = New System.Drawing.Font(lbl3.Font.Name, pubFontSize, FontStyle.Regular)
        btn_close.Font = New System.Drawing.Font(btn_close.Font.Name, pubFontSize, FontStyle.Regular)


        ' Chains the top row left to right with 1-pixel gaps inside each label/box/button set and
        ' a 5-pixel gap between the two sets.
        txt_explain1.Left = lbl_explain1.Right + 1
        btn_explain1.Left = txt_explain1.Right + 1

        lbl_explain2.Left = btn_explain1.Right + 5
        txt_explain2.Left = lbl_explain2.Right + 1
        btn_explain2.Left = txt_explain2.Right + 1

        ' Each later block is placed below the previous one, separated by pubvertical_separation.
        grp1.Top = btn_explain1.Bottom + pubvertical_separation

        txt_jaws1.Top = lbl_explain1.Height
        lbl1_1.Top = lbl_explain1.Height
        lbl1_2.Top = lbl1_1.Bottom + 1


        ' The four sub-labels stack directly under their header with no gap and are indented by
        ' delta (50 px). The third column (lbl1_4_x) is not indented.
        lbl1_2_1.Top = lbl1_2.Bottom
        lbl1_2_1.Left = lbl1_2.Left + delta
        lbl1_2_2.Top = lbl1_2_1.Bottom
        lbl1_2_2.Left = lbl1_2.Left + delta
        lbl1_2_3.Top = lbl1_2_2.Bottom
        lbl1_2_3.Left = lbl1_2.Left + delta
        lbl1_2_4.Top = lbl1_2_3.Bottom
        lbl1_2_4.Left = lbl1_2.Left + delta

        ' Column headers share lbl1_2's Top and each starts 1 pixel right of the previous header.
        ' lbl1_3 must be placed before lbl1_4, which reads lbl1_3.Right.
        lbl1_3.Top = lbl1_2.Top
        lbl1_3.Left = lbl1_2.Right + 1

        lbl1_3_1.Top = lbl1_3.Bottom
        lbl1_3_1.Left = lbl1_3.Left + delta
        lbl1_3_2.Top = lbl1_3_1.Bottom
        lbl1_3_2.Left = lbl1_3.Left + delta
        lbl1_3_3.Top = lbl1_3_2.Bottom
        lbl1_3_3.Left = lbl1_3.Left + delta
        lbl1_3_4.Top = lbl1_3_3.Bottom
        lbl1_3_4.Left = lbl1_3.Left + delta

        lbl1_4.Top = lbl1_2.Top
        lbl1_4.Left = lbl1_3.Right + 1

        lbl1_4_1.Top = lbl1_4.Bottom
        lbl1_4_1.Left = lbl1_4.Left
        lbl1_4_2.Top = lbl1_4_1.Bottom
        lbl1_4_2.Left = lbl1_4.Left
        lbl1_4_3.Top = lbl1_4_2.Bottom
        lbl1_4_3.Left = lbl1_4.Left
        lbl1_4_4.Top = lbl1_4_3.Bottom
        lbl1_4_4.Left = lbl1_4.Left


        grp2.Top = grp1.Bottom + pubvertical_separation

        txt_jaws2.Top = lbl_explain1.Height
        lbl2_1.Top = lbl_explain1.Height

        ' lbl2_3.Right is read before lbl2_3 is moved. That is still correct, because the move
        ' only changes its Top.
        lbl2_2.Top = lbl2_1.Top
        lbl2_2.Left = lbl2_3.Right + 1

        lbl2_3.Top = lbl2_2.Bottom + 1

        ' Bottom-aligns lbl2_4 with lbl2_3. For example, if lbl2_3.Bottom is 60 and lbl2_4.Height
        ' is 20, the Top is 40.
        lbl2_4.Top = lbl2_3.Bottom - lbl2_4.Height
        lbl2_4.Left = lbl2_3.Right + 1

        lbl2_5head.Top = lbl2_3.Bottom + 1

        lbl2_5.Top = lbl2_5head.Bottom + 1
        lbl2_5_1.Top = lbl2_5.Bottom + 1
        lbl2_5_1.Left = lbl2_5.Left + delta

        lbl2_5_2.Top = lbl2_5_1.Bottom + 1
        lbl2_5_2.Left = lbl2_5.Left + delta
        lbl2_5_3.Top = lbl2_5_2.Bottom + 1
        lbl2_5_3.Left = lbl2_5.Left + delta

        ' The second column lines up with lbl2_3's right edge, not lbl2_5's, so it matches the
        ' lbl2_4 column above it.
        lbl2_6.Top = lbl2_5.Top
        lbl2_6.Left = lbl2_3.Right + 1

        ' Unlike the first group, these stacks keep 1-pixel gaps between items.
        lbl2_6_1.Top = lbl2_6.Bottom + 1
        lbl2_6_1.Left = lbl2_6.Left
        lbl2_6_2.Top = lbl2_6_1.Bottom + 1
        lbl2_6_2.Left = lbl2_6.Left
        lbl2_6_3.Top = lbl2_6_2.Bottom + 1
        lbl2_6_3.Left = lbl2_6.Left

        lbl3.Top = grp2.Bottom + pubvertical_separation
        btn_close.Top = lbl3.Bottom + pubvertical_separation

        ' maxright becomes the right-most edge of any top-level control. Both groups are stretched to it
        ' so their right borders match, and Close is right-aligned to that edge.
        maxright = btn_explain2.Right
        If grp1.Right > maxright Then maxright = grp1.Right
        If grp2.Right > maxright Then maxright = grp2.Right
        If btn_close.Right > maxright Then maxright = btn_close.Right

        ' For example, if grp1.Left is 10 and maxright is 610, grp1 becomes 600 wide. grp2 copies
        ' that width, so the right edges match only while both groups share the same Left.
        grp1.Width = maxright - grp1.Left
        grp2.Width = grp1.Width

        ' Right-aligns Close with grp2, which after the widening ends at maxright.
        btn_close.Left = grp2.Right - btn_close.Width

        ' If Close would fall beyond the primary screen, the form takes the full screen width and
        ' 50 px less than the screen height, and scrolls instead of growing.
        If btn_close.Right > Screen.PrimaryScreen.Bounds.Width Or _
           btn_close.Bottom > Screen.PrimaryScreen.Bounds.Height Then
            Me.Width = Screen.PrimaryScreen.Bounds.Width
            Me.Height = Screen.PrimaryScreen.Bounds.Height - 50
            Me.AutoSize = False
            Me.AutoScroll = True
        Else
            If Me.Width < Screen.PrimaryScreen.Bounds.Width Then
                Me.AutoSize = True
                Me.AutoScroll = False
            Else
                Me.AutoSize = True
                Me.AutoScroll = False
            End If
            ' Otherwise the form is sized to just past Close's bottom-right corner.
            Me.Width = btn_close.Right + 1
            Me.Height = btn_close.Bottom + 1
        End If


        ' Centered last, so the calculation uses the final size.
        basShare.CenterForm(Me)

    End Sub

End Class
