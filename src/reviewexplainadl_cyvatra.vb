''' <summary>
''' Shows an original and a review value side by side, each with an Explain button, above two group
''' boxes of fixed labels, and builds spoken text for them. Nothing in the form assigns the public
''' fields. Load copies the two pubfiqc values into text boxes, joins label texts into speak1 and
''' speak2, sets accessible names and resets every font to pubFontSize. It then places controls one
''' below another from each other's Right and Bottom, and sizes and centres the form. The Explain
''' buttons pass pubtype and one assessment string to Get_ADL_Score and show the returned
''' explanation with FuMsg, and focus handlers speak text through SpeakOut.
''' </summary>
Public Class reviewexplainadl_cyvatra
    ''' <summary>
    ''' speak1 and speak2 are filled once in Load and only read by the txt_jaws1 and txt_jaws2 focus
    ''' handlers, so they stay Nothing if focus arrives before Load runs.
    ''' </summary>
    Dim speak1 As String
    Dim speak2 As String

    ''' <summary>
    ''' Load and the Explain buttons read these fields, so whatever opens the form should assign
    ''' them before it is shown.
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

    Private Sub reviewexplainadl_cyvatra_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' The window handle is narrowed to a 32-bit integer and passed to GetGeneralHelp with
        ' IDH_reviewwindow.
        GetGeneralHelp(Me.Handle.ToInt32, IDH_reviewwindow)
    End Sub


    Private Sub reviewexplainadl_cyvatra_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim indent As Integer
        ' Pixel offset for sub-labels, so with lbl1_2.Left at 10 each of lbl1_2_1 to lbl1_2_4
        ' starts at 60.
        indent = 50
        ' FILL IN DATA ITEMS
        txt_explain1.Text = pubfiqc_original_adl
        txt_explain2.Text = pubfiqc_review_adl

        ' fill in jaws speak
        ' ------------------
        speak1 = grp1.Text & ", "
        speak1 = speak1 & lbl1_1.Text & ", "
        ' Each of these four lines speaks one row, repeating the lbl1_2, lbl1_3 and lbl1_4
        ' headings before that row's values so each value is heard with its heading. Replace turns
        ' a hyphen into the word dash, but only lbl1_2_1 and lbl1_3_3 are passed through it.
        speak1 = speak1 & lbl1_2.Text & " " & Replace(lbl1_2_1.Text, "-", "dash") & " " & lbl1_3.Text & " " & lbl1_3_1.Text & " " & lbl1_4.Text & " " & lbl1_4_1.Text & " "
        speak1 = speak1 & lbl1_2.Text & " " & lbl1_2_2.Text & " " & lbl1_3.Text & " " & lbl1_3_2.Text & " " & lbl1_4.Text & " " & lbl1_4_2.Text & " "
        speak1 = speak1 & lbl1_2.Text & " " & lbl1_2_3.Text & " " & lbl1_3.Text & " " & Replace(lbl1_3_3.Text, "-", "dash") & " " & lbl1_4.Text & " " & lbl1_4_3.Text & " "
        speak1 = speak1 & lbl1_2.Text & " " & lbl1_2_4.Text & " " & lbl1_3.Text & " " & lbl1_3_4.Text & " " & lbl1_4.Text & " " & lbl1_4_4.Text & " "

        ' speak2 follows the same pattern: two heading and value pairs, the lbl2_5head text, then
        ' three rows that repeat lbl2_5 and lbl2_6 before each value, with only lbl2_5_1
        ' hyphen-replaced.
        speak2 = grp2.Text & ", "
        speak2 = speak2 & lbl2_1.Text & " " & lbl2_2.Text & " "
        speak2 = speak2 & lbl2_3.Text & " " & lbl2_4.Text & " "
        speak2 = speak2 & lbl2_5head.Text & " "
        speak2 = speak2 & lbl2_5.Text & " " & Replace(lbl2_5_1.Text, "-", "dash") & " " & lbl2_6.Text & " " & lbl2_6_1.Text & " "
        speak2 = speak2 & lbl2_5.Text & " " & lbl2_5_2.Text & " " & lbl2_6.Text & " " & lbl2_6_2.Text & " "
        speak2 = speak2 & lbl2_5.Text & " " & lbl2_5_3.Text & " " & lbl2_6.Text & " " & lbl2_6_3.Text & " "

        ' fill in accessible names
        ' ------------------------
        txt_explain1.AccessibleName = lbl_explain1.Text
        ' Each button's accessible name is its own text followed by the matching label, so it is
        ' announced with the value it explains.
        btn_explain1.AccessibleName = btn_explain1.Text & " " & lbl_explain1.Text
        txt_explain2.AccessibleName = lbl_explain2.Text
        btn_explain2.AccessibleName = btn_explain2.Text & " " & lbl_explain2.Text
        ' The two txt_jaws boxes carry the whole spoken summary of their group as their accessible
        ' name.
        txt_jaws1.AccessibleName = speak1
        txt_jaws2.AccessibleName = speak2
        ' The close button is announced after the lbl3 text that sits above it.
        btn_close.AccessibleName = lbl3.Text & ", " & btn_close.Text

        ' CENTER FORM AND ADJUST SIZE
        ' ***************************
        Dim formheight, formwidth, verticalframesize As Integer

        ' ---------------------------------------------
        ' calculate vertical frame width and form width
        ' ---------------------------------------------
        verticalframesize = (Me.Width - Me.ClientSize.Width) / 2
        formheight = Me.Height - Me.ClientSize.Height - (2 * verticalframesize)

        ' -----------------------------------------
        ' SET FONT SIZE 
        ' change font size of form object
        ' to zoom we must resize           
        ' -----------------------------------------
        lbl_explain1.Font = New Font(lbl_explain1.Font.Name, pubFontSize, FontStyle.Regular)
        ' Each Font is replaced by a new one that keeps the family name but forces pubFontSize and
        ' Regular style, so any bold or italic set on the control is dropped.
        txt_explain1.Font = New Font(txt_explain1.Font.Name, pubFontSize, FontStyle.Regular)
        btn_explain1.Font = New Font(btn_explain1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl_explain2.Font = New Font(lbl_explain2.Font.Name, pubFontSize, FontStyle.Regular)
        txt_explain2.Font = New Font(txt_explain2.Font.Name, pubFontSize, FontStyle.Regular)
        btn_explain2.Font = New Font(btn_explain2.Font.Name, pubFontSize, FontStyle.Regular)

        grp1.Font = New Font(grp1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_1.Font = New Font(lbl1_1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_2.Font = New Font(lbl1_2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_2_1.Font = New Font(lbl1_2_1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_2_2.Font = New Font(lbl1_2_2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_2_3.Font = New Font(lbl1_2_3.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_2_4.Font = New Font(lbl1_2_4.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_3.Font = New Font(lbl1_3.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_3_1.Font = New Font(lbl1_3_1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_3_2.Font = New Font(lbl1_3_2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_3_3.Font = New Font(lbl1_3_3.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_3_4.Font = New Font(lbl1_3_4.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_4.Font = New Font(lbl1_4.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_4_1.Font = New Font(lbl1_4_1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_4_2.Font = New Font(lbl1_4_2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_4_3.Font = New Font(lbl1_4_3.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_4_4.Font = New Font(lbl1_4_4.Font.Name, pubFontSize, FontStyle.Regular)

        grp2.Font = New Font(grp2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_1.Font = New Font(lbl2_1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_2.Font = New Font(lbl2_2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_3.Font = New Font(lbl2_3.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_4.Font = New Font(lbl2_4.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_5head.Font = New Font(lbl2_5head.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_5.Font = New Font(lbl2_5.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_5_1.Font = New Font(lbl2_5_1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_5_2.Font = New Font(lbl2_5_2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_5_3.Font = New Font(lbl2_5_3.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_6.Font = New Font(lbl2_6.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_6_1.Font = New Font(lbl2_6_1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_6_2.Font = New Font(lbl2_6_2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl2_6_3.Font = New Font(lbl2_6_3.Font.Name, pubFontSize, FontStyle.Regular)

        lbl3.Font = New Font(lbl3.Font.Name, pubFontSize, FontStyle.Regular)
        btn_close.Font = New Font(btn_close.Font.Name, pubFontSize, FontStyle.Regular)


        ' SET LEFT, RIGHT POSTIONS
        ' ------------------------
        txt_explain1.Left = lbl_explain1.Right + 1
        ' Controls in the top row are chained left to right with a 1-pixel gap, e.g.
        ' lbl_explain1.Right 120 puts txt_explain1.Left at 121.
        btn_explain1.Left = txt_explain1.Right + 1
        ' EXTRA SPACE IN FRONT OF EXPLAIN 2 TO DISTINGUISH IT MORE FROM EXPLAIN1
        lbl_explain2.Left = btn_explain1.Right + 5
        txt_explain2.Left = lbl_explain2.Right + 1
        btn_explain2.Left = txt_explain2.Right + 1

        ' SET GROUPBOX1 POSTIONS
        ' ------------------------
        grp1.Top = btn_explain1.Bottom + pubvertical_separation

        ' txt_jaws1 and lbl1_1 share one Top, taken from lbl_explain1's height rather than a fixed
        ' number, so the offset grows with the font size.
        txt_jaws1.Top = lbl_explain1.Height
        lbl1_1.Top = lbl_explain1.Height
        lbl1_2.Top = lbl1_1.Bottom + 1
        ' Sub-labels stack with each Top at the previous Bottom and no gap, so the order of these
        ' assignments matters: lbl1_2_1 must be placed before lbl1_2_2 reads its Bottom.
        lbl1_2_1.Top = lbl1_2.Bottom
        lbl1_2_1.Left = lbl1_2.Left + indent
        lbl1_2_2.Top = lbl1_2_1.Bottom
        lbl1_2_2.Left = lbl1_2.Left + indent
        lbl1_2_3.Top = lbl1_2_2.Bottom
        lbl1_2_3.Left = lbl1_2.Left + indent
        lbl1_2_4.Top = lbl1_2_3.Bottom
        lbl1_2_4.Left = lbl1_2.Left + indent

        ' The lbl1_3 and lbl1_4 columns start on lbl1_2's row, each 1 pixel right of the column
        ' before it.
        lbl1_3.Top = lbl1_2.Top
        lbl1_3.Left = lbl1_2.Right + 1
        lbl1_3_1.Top = lbl1_3.Bottom
        lbl1_3_1.Left = lbl1_3.Left + indent
        lbl1_3_2.Top = lbl1_3_1.Bottom
        lbl1_3_2.Left = lbl1_3.Left + indent
        lbl1_3_3.Top = lbl1_3_2.Bottom
        lbl1_3_3.Left = lbl1_3.Left + indent
        lbl1_3_4.Top = lbl1_3_3.Bottom
        lbl1_3_4.Left = lbl1_3.Left + indent

        lbl1_4.Top = lbl1_2.Top
        lbl1_4.Left = lbl1_3.Right + 1
        lbl1_4_1.Top = lbl1_4.Bottom
        ' Unlike the other two columns, the lbl1_4 values are not indented and line up with their
        ' heading.
        lbl1_4_1.Left = lbl1_4.Left
        lbl1_4_2.Top = lbl1_4_1.Bottom
        lbl1_4_2.Left = lbl1_4.Left
        lbl1_4_3.Top = lbl1_4_2.Bottom
        lbl1_4_3.Left = lbl1_4.Left
        lbl1_4_4.Top = lbl1_4_3.Bottom
        lbl1_4_4.Left = lbl1_4.Left


        ' SET GROUPBOX2 POSTIONS
        ' ------------------------
        grp2.Top = grp1.Bottom + pubvertical_separation

        ' Same offset as the first group, again using lbl_explain1's height.
        txt_jaws2.Top = lbl_explain1.Height
        lbl2_1.Top = lbl_explain1.Height
        lbl2_2.Top = lbl2_1.Top
        ' lbl2_3.Right is read before lbl2_3 moves, which holds only because the following lines
        ' change lbl2_3's Top and never its Left or Width.
        lbl2_2.Left = lbl2_3.Right + 1
        lbl2_3.Top = lbl2_2.Bottom + 1
        ' Bottom-aligns lbl2_4 with lbl2_3, e.g. lbl2_3.Bottom 80 and lbl2_4.Height 20 give Top
        ' 60.
        lbl2_4.Top = lbl2_3.Bottom - lbl2_4.Height
        lbl2_4.Left = lbl2_3.Right + 1
        lbl2_5head.Top = lbl2_3.Bottom + 1
        lbl2_5.Top = lbl2_5head.Bottom + 1

        ' Here the stacked sub-labels are 1 pixel apart, where the first group uses no gap.
        lbl2_5_1.Top = lbl2_5.Bottom + 1
        lbl2_5_1.Left = lbl2_5.Left + indent
        lbl2_5_2.Top = lbl2_5_1.Bottom + 1
        lbl2_5_2.Left = lbl2_5.Left + indent
        lbl2_5_3.Top = lbl2_5_2.Bottom + 1
        lbl2_5_3.Left = lbl2_5.Left + indent

        lbl2_6.Top = lbl2_5.Top
        ' lbl2_6 shares lbl2_5's row and sits at the same Left as lbl2_2 and lbl2_4, so the second
        ' group's value column lines up.
        lbl2_6.Left = lbl2_3.Right + 1
        lbl2_6_1.Top = lbl2_6.Bottom + 1
        lbl2_6_1.Left = lbl2_6.Left
        lbl2_6_2.Top = lbl2_6_1.Bottom + 1
        lbl2_6_2.Left = lbl2_6.Left
        lbl2_6_3.Top = lbl2_6_2.Bottom + 1
        lbl2_6_3.Left = lbl2_6.Left


        ' close button in a label
        lbl3.Top = grp2.Bottom + pubvertical_separation
        ' Close comes after grp2, so its Bottom is the lowest point used below for the form
        ' height.
        btn_close.Top = lbl3.Bottom + pubvertical_separation

        ' AJUST BOX WIDTH                     
        ' ********************************   
        ' first make sure that groupboxes are wide enough
        ' ------------------------------------------------
        formwidth = btn_explain2.Right
        ' formwidth becomes the largest Right of these four controls, e.g. rights of 400, 380, 420
        ' and 90 give 420.
        If grp1.Right > formwidth Then formwidth = grp1.Right
        If grp2.Right > formwidth Then formwidth = grp2.Right
        If btn_close.Right > formwidth Then formwidth = btn_close.Right
        ' -------------------------------
        ' set group box and labels widths      
        ' -------------------------------
        grp1.Width = formwidth - grp1.Left
        ' grp2 copies grp1's width rather than computing its own.
        grp2.Width = grp1.Width
        ' Right-aligns the close button with grp2's right edge.
        btn_close.Left = grp2.Right - btn_close.Width

        ' -----------------------------------------------
        ' determine scroll bar status size form           
        ' if form is too big then display scroll bar
        ' -----------------------------------------------
        If (btn_close.Right > Screen.PrimaryScreen.Bounds.Width Or btn_close.Bottom > Screen.PrimaryScreen.Bounds.Height) Then
            ' use whole screen
            Me.Width = Screen.PrimaryScreen.Bounds.Width
            ' Height is the screen height less 50 pixels, and scrolling takes over because the
            ' content no longer fits.
            Me.Height = Screen.PrimaryScreen.Bounds.Height - 50
            Me.AutoSize = False
            Me.AutoScroll = True
        Else
            ' shrink to fit if originally too big
            If Me.Width < Screen.PrimaryScreen.Bounds.Width Then
                ' Both branches set AutoSize on and AutoScroll off.
                Me.AutoSize = True
                Me.AutoScroll = False
            Else
                Me.AutoSize = True
                Me.AutoScroll = False
            End If
            ' REALLY IMPORTANT ! ! !
            ' THE RIGHT NEEDS TO BE SMALLER THAN SCREEN WIDTH
            ' BUT IF ITS EQUAL TO SCREEN WIDTH IT MAKES IT BIG
            Me.Width = btn_close.Right + 1
            ' and set height
            Me.Height = btn_close.Bottom + 1
        End If
        ' Centring runs last so it uses the final width and height.
        CenterForm(Me)

    End Sub


    Private Sub btn_explain1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_explain1.Click
        Dim cyvatra_ADL_Explanation As String
        cyvatra_ADL_Explanation = ""
        Dim adl_score As String
        adl_score = ""
        ' Both Explain buttons run the same steps. They differ only in which assessment string is
        ' passed, original here and review in btn_explain2. The explanation text comes back in
        ' cyvatra_ADL_Explanation.
        Get_ADL_Score(pubtype, adl_score, cyvatra_ADL_Explanation, pubassessment_string_original)
        FuMsg(cyvatra_ADL_Explanation)
    End Sub

    Private Sub btn_explain1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_explain1.GotFocus
        ' The ampersand is removed from the button text so a mnemonic marker is not spoken.
        SpeakOut(Replace(sender.text, "&", "") & " " & lbl_explain1.Text & " press space bar to explain")
    End Sub

    Private Sub btn_explain2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_explain2.Click
        Dim cyvatra_ADL_Explanation As String
        cyvatra_ADL_Explanation = ""
        Dim adl_score As String
        adl_score = ""
        ' Same call as btn_explain1 with the review assessment string.
        Get_ADL_Score(pubtype, adl_score, cyvatra_ADL_Explanation, pubassessment_string_review)
        FuMsg(cyvatra_ADL_Explanation)
    End Sub

    Private Sub btn_explain2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_explain2.GotFocus
        ' Same spoken prompt as btn_explain1, built from the second label.
        SpeakOut(Replace(sender.text, "&", "") & " " & lbl_explain2.Text & " press space bar to explain")
    End Sub

    Private Sub txt_explain1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_explain1.GotFocus
        ' Speaks the current text of the box with its label and a trailing space as the prefix.
        Speak_Entry_Item(18, txt_explain1.Text, lbl_explain1.Text & " ", "", True)
    End Sub

    Private Sub txt_explain1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_explain1.TextChanged

    End Sub

    Private Sub txt_explain2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_explain2.GotFocus
        Speak_Entry_Item(18, txt_explain2.Text, lbl_explain2.Text & " ", "", True)
    End Sub

    Private Sub txt_explain2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_explain2.TextChanged

    End Sub

    Private Sub txt_jaws1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_jaws1.GotFocus
        ' Speaks the summary Load built for the first group.
        SpeakOut(speak1)
    End Sub
    Private Sub txt_jaws2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_jaws2.GotFocus
        SpeakOut(speak2)
    End Sub

    Private Sub btn_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_close.Click
        ' Close ends the form. The Explain buttons have only shown a message through FuMsg and set
        ' nothing on the form, so there is nothing to save.
        Me.Close()
    End Sub

    Private Sub btn_close_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_close.GotFocus
        ' The button text loses its ampersand and is spoken after lbl3's text as part of the
        ' prompt.
        SpeakOut(lbl3.Text & ", press space bar to " & Replace(sender.text, "&", "") & " window")
    End Sub
End Class
