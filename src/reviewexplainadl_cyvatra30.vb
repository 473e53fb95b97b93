''' <summary>
''' Shows two scores side by side, one for an original assessment and one for its review, each with
''' a button that turns the matching assessment string into an explanation message. The caller must
''' set the public fields before the form loads: Load places the two pubfiqc values into the text
''' boxes, and each explain click passes pubtype and one assessment string to Get_ADL_Score30, then
''' shows the result with FuMsg. Load also builds a spoken summary of each group's table from its
''' label texts and gives every control the font size pubFontSize. It then positions every control
''' relative to the ones before it and sizes the form to fit. The GotFocus handlers read prompts
''' aloud through SpeakOut and Speak_Entry_Item, using the summaries and label texts prepared in
''' Load.
''' </summary>
Public Class reviewexplainadl_cyvatra30
    ''' <summary>
    ''' Passes this form's window handle, converted to Int32, and the IDH_reviewwindow constant to
    ''' GetGeneralHelp.
    ''' </summary>
    Private Sub reviewexplainadl_cyvatra30_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        GetGeneralHelp(Me.Handle.ToInt32, IDH_reviewwindow)


    End Sub
    ''' <summary>
    ''' speak1 and speak2 are built once in Load and replayed whenever txt_jaws1 or txt_jaws2 gains
    ''' focus. They stay Nothing until Load has run.
    ''' </summary>
    Private speak1 As String
    Private speak2 As String
    ''' <summary>
    ''' Inputs set by the caller. pubtype and the two assessment strings are read on every explain
    ''' click. The pubfiqc values are only read in Load, so changing them later does not refresh the
    ''' text boxes.
    ''' </summary>
    Public pubtype As String
    Public pubassessment_string_original As String
    Public pubassessment_string_review As String
    Public pubfiqc_original_adl As String
    Public pubfiqc_review_adl As String

    Private Sub reviewexplainadl_cyvatra30_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Pixel indent for the value labels under the _2 and _3 headings. Values under the _4
        ' headings line up with their heading and get no indent.
        Dim intLeftIndent As Integer = 50

        'fill the explanation textboxes with the scores calculated from their respective assessments
        txt_explain1.Text = pubfiqc_original_adl
        txt_explain2.Text = pubfiqc_review_adl


        ' set up speak options variables
        speak1 = grp1.Text & ", "
        speak1 = speak1 & lbl1_1.Text & ", "
        speak1 = speak1 & lbl1_2.Text & " " & Replace(lbl1_2_1.Text, "-", "dash") & " " & lbl1_3.Text & " " & lbl1_3_1.Text & " " & lbl1_4.Text & " " & lbl1_4_1.Text & " "
        speak1 = speak1 & lbl1_2.Text & " " & lbl1_2_2.Text & " " & lbl1_3.Text & " " & lbl1_3_2.Text & " " & lbl1_4.Text & " " & lbl1_4_2.Text & " "
        speak1 = speak1 & lbl1_2.Text & " " & lbl1_2_3.Text & " " & lbl1_3.Text & " " & Replace(lbl1_3_3.Text, "-", "dash") & " " & lbl1_4.Text & " " & lbl1_4_3.Text & " "
        speak1 = speak1 & lbl1_2.Text & " " & lbl1_2_4.Text & " " & lbl1_3.Text & " " & lbl1_3_4.Text & " " & lbl1_4.Text & " " & lbl1_4_4.Text & " "
        speak1 = speak1 & lbl1_2.Text & " " & lbl1_2_5.Text & " " & lbl1_3.Text & " " & lbl1_3_5.Text & " " & lbl1_4.Text & " " & lbl1_4_5.Text & " "

        ' Same pattern for grp2, which has six rows (lble1_*_1 to lble1_*_6) where grp1 has five.
        speak2 = grp2.Text & ", "
        speak2 = speak2 & lble1_1.Text & ", "
        speak2 = speak2 & lble1_2.Text & " " & Replace(lble1_2_1.Text, "-", "dash") & " " & lble1_3.Text & " " & Replace(lble1_3_1.Text, "-", "dash") & " " & lble1_4.Text & " " & lble1_4_1.Text & " "
        speak2 = speak2 & lble1_2.Text & " " & Replace(lble1_2_2.Text, "-", "dash") & " " & lble1_3.Text & " " & lble1_3_2.Text & " " & lble1_4.Text & " " & lble1_4_2.Text & " "
        speak2 = speak2 & lble1_2.Text & " " & lble1_2_3.Text & " " & lble1_3.Text & " " & Replace(lble1_3_3.Text, "-", "dash") & " " & lble1_4.Text & " " & lble1_4_3.Text & " "
        speak2 = speak2 & lble1_2.Text & " " & lble1_2_4.Text & " " & lble1_3.Text & " " & lble1_3_4.Text & " " & lble1_4.Text & " " & lble1_4_4.Text & " "
        speak2 = speak2 & lble1_2.Text & " " & lble1_2_5.Text & " " & lble1_3.Text & " " & Replace(lble1_3_5.Text, "-", "dash") & " " & lble1_4.Text & " " & lble1_4_5.Text & " "
        speak2 = speak2 & lble1_2.Text & " " & lble1_2_6.Text & " " & lble1_3.Text & " " & lble1_3_6.Text & " " & lble1_4.Text & " " & lble1_4_6.Text & " "

        ' The button names join the button caption with the nearby label, so a screen reader can
        ' tell which of the two scores each explain button belongs to.
        txt_explain1.AccessibleName = lbl_explain1.Text
        btn_explain1.AccessibleName = btn_explain1.Text & " " & lbl_explain1.Text
        txt_explain2.AccessibleName = lbl_explain2.Text
        btn_explain2.AccessibleName = btn_explain2.Text & " " & lbl_explain2.Text

        ' The txt_jaws boxes carry each whole table summary as their accessible name, so the table
        ' can be read from one focus stop.
        txt_jaws1.AccessibleName = speak1
        txt_jaws2.AccessibleName = speak2
        btn_close.AccessibleName = lbl3.Text & ", " & btn_close.Text

        'set up screen scaling
        Dim intMaxRight As Integer
        Dim intLeftMargin As Integer = ((Me.Width - Me.ClientSize.Width) / 2)
        Dim intBottomMargin As Integer = ((Me.Height - Me.ClientSize.Height) - (2 * intLeftMargin))     'bottom margin = left margin = right margin

        'set the fonts for various windows items
        lbl_explain1.Font = New Font(lbl_explain1.Font.Name, pubFontSize, FontStyle.Regular)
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
        lbl1_2_5.Font = New Font(lbl1_2_5.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_3.Font = New Font(lbl1_3.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_3_1.Font = New Font(lbl1_3_1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_3_2.Font = New Font(lbl1_3_2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_3_3.Font = New Font(lbl1_3_3.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_3_4.Font = New Font(lbl1_3_4.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_3_5.Font = New Font(lbl1_3_5.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_4.Font = New Font(lbl1_4.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_4_1.Font = New Font(lbl1_4_1.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_4_2.Font = New Font(lbl1_4_2.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_4_3.Font = New Font(lbl1_4_3.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_4_4.Font = New Font(lbl1_4_4.Font.Name, pubFontSize, FontStyle.Regular)
        lbl1_4_5.Font = New Font(lbl1_4_5.Font.Name, pubFontSize, FontStyle.Regular)

        grp2.Font = New Font(grp2.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_1.Font = New Font(lble1_1.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_2.Font = New Font(lble1_2.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_2_1.Font = New Font(lble1_2_1.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_2_2.Font = New Font(lble1_2_2.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_2_3.Font = New Font(lble1_2_3.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_2_4.Font = New Font(lble1_2_4.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_2_5.Font = New Font(lble1_2_5.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_2_6.Font = New Font(lble1_2_6.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_3.Font = New Font(lble1_3.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_3_1.Font = New Font(lble1_3_1.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_3_2.Font = New Font(lble1_3_2.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_3_3.Font = New Font(lble1_3_3.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_3_4.Font = New Font(lble1_3_4.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_3_5.Font = New Font(lble1_3_5.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_3_6.Font = New Font(lble1_3_6.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_4.Font = New Font(lble1_4.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_4_1.Font = New Font(lble1_4_1.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_4_2.Font = New Font(lble1_4_2.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_4_3.Font = New Font(lble1_4_3.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_4_4.Font = New Font(lble1_4_4.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_4_5.Font = New Font(lble1_4_5.Font.Name, pubFontSize, FontStyle.Regular)
        lble1_4_6.Font = New Font(lble1_4_6.Font.Name, pubFontSize, FontStyle.Regular)

        lbl3.Font = New Font(lbl3.Font.Name, pubFontSize, FontStyle.Regular)

        btn_close.Font = New Font(btn_close.Font.Name, pubFontSize, FontStyle.Regular)

        'set the locations for the various window items
        txt_explain1.Left = lbl_explain1.Right + 1
        btn_explain1.Left = txt_explain1.Right + 1
        lbl_explain2.Left = btn_explain1.Right + 5
        txt_explain2.Left = lbl_explain2.Right + 1
        btn_explain2.Left = txt_explain2.Right + 1

        grp1.Top = btn_explain1.Bottom + pubvertical_separation
        txt_jaws1.Top = lbl_explain1.Height
        lbl1_1.Top = lbl_explain1.Height
        ' Value labels stack with no gap, each Top being the previous Bottom, and are indented
        ' from their heading. For example, with lbl1_2 at Left 10 and Bottom 40, lbl1_2_1 is
        ' placed at Left 60, Top 40.
        lbl1_2.Top = lbl1_1.Bottom + 1
        lbl1_2_1.Top = lbl1_2.Bottom
        lbl1_2_1.Left = lbl1_2.Left + intLeftIndent
        lbl1_2_2.Top = lbl1_2_1.Bottom
        lbl1_2_2.Left = lbl1_2.Left + intLeftIndent
        lbl1_2_3.Top = lbl1_2_2.Bottom
        lbl1_2_3.Left = lbl1_2.Left + intLeftIndent
        lbl1_2_4.Top = lbl1_2_3.Bottom
        lbl1_2_4.Left = lbl1_2.Left + intLeftIndent
        lbl1_2_5.Top = lbl1_2_4.Bottom
        lbl1_2_5.Left = lbl1_2.Left + intLeftIndent

        ' The three headings share lbl1_2's Top to form one header line. Each column starts 1
        ' pixel after the previous heading's Right, so column spacing comes from the heading
        ' widths, not from the values below them.
        lbl1_3.Top = lbl1_2.Top
        lbl1_3.Left = lbl1_2.Right + 1
        lbl1_3_1.Top = lbl1_3.Bottom
        lbl1_3_1.Left = lbl1_3.Left + intLeftIndent
        lbl1_3_2.Top = lbl1_3_1.Bottom
        lbl1_3_2.Left = lbl1_3.Left + intLeftIndent
        lbl1_3_3.Top = lbl1_3_2.Bottom
        lbl1_3_3.Left = lbl1_3.Left + intLeftIndent
        lbl1_3_4.Top = lbl1_3_3.Bottom
        lbl1_3_4.Left = lbl1_3.Left + intLeftIndent
        lbl1_3_5.Top = lbl1_3_4.Bottom
        lbl1_3_5.Left = lbl1_3.Left + intLeftIndent

        ' Values in the third column are not indented.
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
        lbl1_4_5.Top = lbl1_4_4.Bottom
        lbl1_4_5.Left = lbl1_4.Left

        ' grp2 repeats grp1's layout with one extra row in each column and sits below grp1,
        ' separated by the same gap.
        grp2.Top = grp1.Bottom + pubvertical_separation
        txt_jaws2.Top = lbl_explain1.Height
        lble1_1.Top = lbl_explain1.Height
        lble1_2.Top = lble1_1.Bottom + 1
        lble1_2_1.Top = lble1_2.Bottom
        lble1_2_1.Left = lble1_2.Left + intLeftIndent
        lble1_2_2.Top = lble1_2_1.Bottom
        lble1_2_2.Left = lble1_2.Left + intLeftIndent
        lble1_2_3.Top = lble1_2_2.Bottom
        lble1_2_3.Left = lble1_2.Left + intLeftIndent
        lble1_2_4.Top = lble1_2_3.Bottom
        lble1_2_4.Left = lble1_2.Left + intLeftIndent
        lble1_2_5.Top = lble1_2_4.Bottom
        lble1_2_5.Left = lble1_2.Left + intLeftIndent
        lble1_2_6.Top = lble1_2_5.Bottom
        lble1_2_6.Left = lble1_2.Left + intLeftIndent

        lble1_3.Top = lble1_2.Top
        lble1_3.Left = lble1_2.Right + 1
        lble1_3_1.Top = lble1_3.Bottom
        lble1_3_1.Left = lble1_3.Left + intLeftIndent
        lble1_3_2.Top = lble1_3_1.Bottom
        lble1_3_2.Left = lble1_3.Left + intLeftIndent
        lble1_3_3.Top = lble1_3_2.Bottom
        lble1_3_3.Left = lble1_3.Left + intLeftIndent
        lble1_3_4.Top = lble1_3_3.Bottom
        lble1_3_4.Left = lble1_3.Left + intLeftIndent
        lble1_3_5.Top = lble1_3_4.Bottom
        lble1_3_5.Left = lble1_3.Left + intLeftIndent
        lble1_3_6.Top = lble1_3_5.Bottom
        lble1_3_6.Left = lble1_3.Left + intLeftIndent

        lble1_4.Top = lble1_2.Top
        lble1_4.Left = lble1_3.Right + 1
        lble1_4_1.Top = lble1_4.Bottom
        lble1_4_1.Left = lble1_4.Left
        lble1_4_2.Top = lble1_4_1.Bottom
        lble1_4_2.Left = lble1_4.Left
        lble1_4_3.Top = lble1_4_2.Bottom
        lble1_4_3.Left = lble1_4.Left
        lble1_4_4.Top = lble1_4_3.Bottom
        lble1_4_4.Left = lble1_4.Left
        lble1_4_5.Top = lble1_4_4.Bottom
        lble1_4_5.Left = lble1_4.Left
        lble1_4_6.Top = lble1_4_5.Bottom
        lble1_4_6.Left = lble1_4.Left

        ' lbl3 and the close button come last, so btn_close's Bottom is the lowest edge that the
        ' form sizing below uses.
        lbl3.Top = grp2.Bottom + pubvertical_separation
        btn_close.Top = lbl3.Bottom + pubvertical_separation

        'find the maximum right value on the form as we wish to set the right margin to be the same
        'as the left bargin (or can be left alone if right bottom is the biggest value
        intMaxRight = btn_explain2.Right
        If grp1.Right > intMaxRight Then intMaxRight = grp1.Right
        If grp2.Right > intMaxRight Then intMaxRight = grp2.Right
        If btn_close.Right > intMaxRight Then intMaxRight = btn_close.Right


        'resize the group boxes to allow for proportional right margins
        grp1.Width = intMaxRight - grp1.Left
        grp2.Width = grp1.Width
        'align the close button with the right edge of group 2
        btn_close.Left = (grp2.Right - btn_close.Width)


        ' If the content reaches past the primary screen's width or height, the form takes the
        ' full screen width and the screen height minus 50, and scrolls instead of growing.
        If btn_close.Right > Screen.PrimaryScreen.Bounds.Width Or btn_close.Bottom > Screen.PrimaryScreen.Bounds.Height Then
            'set size of form to largest possible value
            Me.Width = Screen.PrimaryScreen.Bounds.Width
            Me.Height = Screen.PrimaryScreen.Bounds.Height - 50
            'turn on scroll bars
            Me.AutoSize = False
            Me.AutoScroll = True
        Else
            ' Both branches set the same flags, so the screen width test changes nothing here.
            If Me.Width < Screen.PrimaryScreen.Bounds.Width Then
                Me.AutoSize = True
                Me.AutoScroll = False
            Else
                Me.AutoSize = True
                Me.AutoScroll = False
            End If
            ' The form is fitted to 1 pixel beyond btn_close's right and bottom edges. This
            ' depends on btn_close being aligned to grp2's right edge and placed below everything
            ' else.
            Me.Width = btn_close.Right + 1
            Me.Height = btn_close.Bottom + 1
        End If


        ' Runs after the final size is set, so centring uses the form's final dimensions.
        CenterForm(Me)
    End Sub

    Private Sub btn_explain1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_explain1.Click
        ' Both locals start empty and go to Get_ADL_Score30 along with pubtype and the original
        ' assessment string. Whatever stroutstr holds afterwards is shown, and adl_score is not
        ' displayed.
        Dim stroutstr As String = ""
        Dim adl_score As String = ""
        Get_ADL_Score30(pubtype, adl_score, stroutstr, pubassessment_string_original)
        'show the explanation
        FuMsg(stroutstr)
    End Sub
    Private Sub btn_explain1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_explain1.GotFocus
        ' Removing "&" keeps the access-key marker in the caption from being spoken. sender is
        ' used late-bound through its text member.
        SpeakOut(Replace(sender.text, "&", "") & " " & lbl_explain1.Text & " press space bar to explain")
    End Sub
    ''' <summary>
    ''' Same as the first explain button, but uses the review assessment string.
    ''' </summary>
    Private Sub btn_explain2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_explain2.Click
        Dim stroutstr As String = ""
        Dim adl_score As String = ""
        Get_ADL_Score30(pubtype, adl_score, stroutstr, pubassessment_string_review)
        'show the explanation
        FuMsg(stroutstr)
    End Sub
    Private Sub btn_explain2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_explain2.GotFocus
        SpeakOut(Replace(sender.text, "&", "") & " " & lbl_explain2.Text & " press space bar to explain")
    End Sub
    Private Sub txt_explain1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_explain1.GotFocus
        ' Reads the first score aloud through Speak_Entry_Item, with its label as the spoken
        ' prefix.
        Speak_Entry_Item(18, txt_explain1.Text, lbl_explain1.Text & " ", "", True)
    End Sub
    Private Sub txt_explain2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_explain2.GotFocus
        Speak_Entry_Item(18, txt_explain2.Text, lbl_explain2.Text & " ", "", True)
    End Sub
    Private Sub txt_jaws1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_jaws1.GotFocus
        ' Reads grp1's table summary built in Load.
        SpeakOut(speak1)
    End Sub
    Private Sub txt_jaws2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_jaws2.GotFocus
        ' Reads grp2's six-row table summary built in Load.
        SpeakOut(speak2)
    End Sub
    Private Sub btn_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_close.Click
        Me.Close()
    End Sub
    Private Sub btn_close_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_close.GotFocus
        ' The spoken prompt puts lbl3's text first and strips the "&" from the caption, as the
        ' explain buttons do.
        SpeakOut(lbl3.Text & ", press space bar to " & Replace(sender.text, "&", "") & " window")
    End Sub
End Class
