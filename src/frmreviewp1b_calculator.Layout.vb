' Lays out a fixed grid of labels, text boxes and buttons entirely in code, then sizes and centers
' the window around it. A full rebuild first gives every control a new regular-style font at the
' shared pubFontSize; a resize-only pass skips that step and the window sizing. Rows are stacked
' top to bottom and columns placed left to right, and each position is taken from the edge of a
' control placed just before it, so the order of the assignments is part of the logic. The final
' bottom-right button sets the window size, or switches the form to scrolling when the grid
' exceeds the primary screen, and CenterForm runs last.
#Region "Compile Options"

Option Explicit On

#End Region

Partial Public Class frmreviewp1b_calculator
    Inherits System.Windows.Forms.Form
#Region "Local Variables"

#End Region
#Region "Form Handlers"
#Region "Form Sizing"

    ''' <summary>
    ''' Recomputes every control's position and most widths on each call. When resizeonly is True it
    ''' keeps the current fonts and the current window size and only re-runs the placement, then
    ''' re-centers. The shared values pubFontSize and pubvertical_separation must be set before
    ''' calling, because both are read here.
    ''' </summary>
    Private Sub RebuildForm(ByVal resizeonly As Boolean)
        Dim buffer As Integer
        Dim titlebar As Integer
        Dim maxright As Integer
        Dim maxcontentwidth As Integer

        ' Half the difference between the outer width and the client width gives the border
        ' thickness on one side. For example, Width 816 and ClientSize.Width 800 give (816 - 800)
        ' / 2 = 8. CInt rounds a half value to the nearest even number, so a difference of 17
        ' gives 8.
        buffer = CInt((Me.Width - Me.ClientSize.Width) / 2)
        ' The outer height minus the client height minus both borders gives the title bar height.
        ' For example, Height 639, ClientSize.Height 600 and buffer 8 give 639 - 600 - 16 = 23.
        titlebar = Me.Height - Me.ClientSize.Height - (2 * buffer)
        ' Fonts are replaced only on a full rebuild. Each control keeps its font family name, but
        ' its size becomes pubFontSize, measured in points by this Font constructor. Its style is
        ' forced to Regular, so any bold or italic set in the designer is lost.
        If Not resizeonly Then
            lbl_p1b.Font = New Font(lbl_p1b.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_dt.Font = New Font(lbl_dt.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_dt1.Font = New Font(lbl_dt1.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_dt2.Font = New Font(lbl_dt2.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_dt3.Font = New Font(lbl_dt3.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_dt4.Font = New Font(lbl_dt4.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_dt5.Font = New Font(lbl_dt5.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_dt6.Font = New Font(lbl_dt6.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_dt7.Font = New Font(lbl_dt7.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_dt8.Font = New Font(lbl_dt8.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_dt9.Font = New Font(lbl_dt9.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_sp1.Font = New Font(lbl_sp1.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_sp2.Font = New Font(lbl_sp2.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_sp3.Font = New Font(lbl_sp3.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_sp4.Font = New Font(lbl_sp4.Font.Name, pubFontSize, FontStyle.Regular)
            txt_sp1.Font = New Font(txt_sp1.Font.Name, pubFontSize, FontStyle.Regular)
            txt_sp2.Font = New Font(txt_sp2.Font.Name, pubFontSize, FontStyle.Regular)
            txt_sp3.Font = New Font(txt_sp3.Font.Name, pubFontSize, FontStyle.Regular)
            txt_sp4.Font = New Font(txt_sp4.Font.Name, pubFontSize, FontStyle.Regular)
            txt_sp5.Font = New Font(txt_sp5.Font.Name, pubFontSize, FontStyle.Regular)
            txt_sp6.Font = New Font(txt_sp6.Font.Name, pubFontSize, FontStyle.Regular)
            txt_sp7.Font = New Font(txt_sp7.Font.Name, pubFontSize, FontStyle.Regular)
            txt_sp8.Font = New Font(txt_sp8.Font.Name, pubFontSize, FontStyle.Regular)
            txt_sp9.Font = New Font(txt_sp9.Font.Name, pubFontSize, FontStyle.Regular)
            btn_sp.Font = New Font(btn_sp.Font.Name, pubFontSize, FontStyle.Regular)
            txt_gsp1.Font = New Font(txt_gsp1.Font.Name, pubFontSize, FontStyle.Regular)
            txt_gsp2.Font = New Font(txt_gsp2.Font.Name, pubFontSize, FontStyle.Regular)
            txt_gsp3.Font = New Font(txt_gsp3.Font.Name, pubFontSize, FontStyle.Regular)
            txt_gsp4.Font = New Font(txt_gsp4.Font.Name, pubFontSize, FontStyle.Regular)
            txt_gsp5.Font = New Font(txt_gsp5.Font.Name, pubFontSize, FontStyle.Regular)
            txt_gsp6.Font = New Font(txt_gsp6.Font.Name, pubFontSize, FontStyle.Regular)
            txt_gsp7.Font = New Font(txt_gsp7.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_oc1.Font = New Font(lbl_oc1.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_oc2.Font = New Font(lbl_oc2.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_oc3.Font = New Font(lbl_oc3.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_oc4.Font = New Font(lbl_oc4.Font.Name, pubFontSize, FontStyle.Regular)
            txt_oc1.Font = New Font(txt_oc1.Font.Name, pubFontSize, FontStyle.Regular)
            txt_oc2.Font = New Font(txt_oc2.Font.Name, pubFontSize, FontStyle.Regular)
            txt_oc3.Font = New Font(txt_oc3.Font.Name, pubFontSize, FontStyle.Regular)
            txt_oc4.Font = New Font(txt_oc4.Font.Name, pubFontSize, FontStyle.Regular)
            txt_oc5.Font = New Font(txt_oc5.Font.Name, pubFontSize, FontStyle.Regular)
            txt_oc6.Font = New Font(txt_oc6.Font.Name, pubFontSize, FontStyle.Regular)
            txt_oc7.Font = New Font(txt_oc7.Font.Name, pubFontSize, FontStyle.Regular)
            txt_oc8.Font = New Font(txt_oc8.Font.Name, pubFontSize, FontStyle.Regular)
            txt_oc9.Font = New Font(txt_oc9.Font.Name, pubFontSize, FontStyle.Regular)
            btn_oc.Font = New Font(btn_oc.Font.Name, pubFontSize, FontStyle.Regular)
            txt_goc1.Font = New Font(txt_goc1.Font.Name, pubFontSize, FontStyle.Regular)
            txt_goc2.Font = New Font(txt_goc2.Font.Name, pubFontSize, FontStyle.Regular)
            txt_goc3.Font = New Font(txt_goc3.Font.Name, pubFontSize, FontStyle.Regular)
            txt_goc4.Font = New Font(txt_goc4.Font.Name, pubFontSize, FontStyle.Regular)
            txt_goc5.Font = New Font(txt_goc5.Font.Name, pubFontSize, FontStyle.Regular)
            txt_goc6.Font = New Font(txt_goc6.Font.Name, pubFontSize, FontStyle.Regular)
            txt_goc7.Font = New Font(txt_goc7.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_ph1.Font = New Font(lbl_ph1.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_ph2.Font = New Font(lbl_ph2.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_ph3.Font = New Font(lbl_ph3.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_ph4.Font = New Font(lbl_ph4.Font.Name, pubFontSize, FontStyle.Regular)
            txt_ph1.Font = New Font(txt_ph1.Font.Name, pubFontSize, FontStyle.Regular)
            txt_ph2.Font = New Font(txt_ph2.Font.Name, pubFontSize, FontStyle.Regular)
            txt_ph3.Font = New Font(txt_ph3.Font.Name, pubFontSize, FontStyle.Regular)
            txt_ph4.Font = New Font(txt_ph4.Font.Name, pubFontSize, FontStyle.Regular)
            txt_ph5.Font = New Font(txt_ph5.Font.Name, pubFontSize, FontStyle.Regular)
            txt_ph6.Font = New Font(txt_ph6.Font.Name, pubFontSize, FontStyle.Regular)
            txt_ph7.Font = New Font(txt_ph7.Font.Name, pubFontSize, FontStyle.Regular)
            txt_ph8.Font = New Font(txt_ph8.Font.Name, pubFontSize, FontStyle.Regular)
            txt_ph9.Font = New Font(txt_ph9.Font.Name, pubFontSize, FontStyle.Regular)
            btn_ph.Font = New Font(btn_ph.Font.Name, pubFontSize, FontStyle.Regular)
            txt_gph1.Font = New Font(txt_gph1.Font.Name, pubFontSize, FontStyle.Regular)
            txt_gph2.Font = New Font(txt_gph2.Font.Name, pubFontSize, FontStyle.Regular)
            txt_gph3.Font = New Font(txt_gph3.Font.Name, pubFontSize, FontStyle.Regular)
            txt_gph4.Font = New Font(txt_gph4.Font.Name, pubFontSize, FontStyle.Regular)
            txt_gph5.Font = New Font(txt_gph5.Font.Name, pubFontSize, FontStyle.Regular)
            txt_gph6.Font = New Font(txt_gph6.Font.Name, pubFontSize, FontStyle.Regular)
            txt_gph7.Font = New Font(txt_gph7.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_re1.Font = New Font(lbl_re1.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_re2.Font = New Font(lbl_re2.Font.Name, pubFontSize, FontStyle.Regular)
            txt_re1.Font = New Font(txt_re1.Font.Name, pubFontSize, FontStyle.Regular)
            txt_re2.Font = New Font(txt_re2.Font.Name, pubFontSize, FontStyle.Regular)
            txt_re3.Font = New Font(txt_re3.Font.Name, pubFontSize, FontStyle.Regular)
            txt_re4.Font = New Font(txt_re4.Font.Name, pubFontSize, FontStyle.Regular)
            txt_re5.Font = New Font(txt_re5.Font.Name, pubFontSize, FontStyle.Regular)
            txt_re6.Font = New Font(txt_re6.Font.Name, pubFontSize, FontStyle.Regular)
            txt_re7.Font = New Font(txt_re7.Font.Name, pubFontSize, FontStyle.Regular)
            txt_re8.Font = New Font(txt_re8.Font.Name, pubFontSize, FontStyle.Regular)
            txt_re9.Font = New Font(txt_re9.Font.Name, pubFontSize, FontStyle.Regular)
            btn_re.Font = New Font(btn_re.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_psy1.Font = New Font(lbl_psy1.Font.Name, pubFontSize, FontStyle.Regular)
            lbl_psy2.Font = New Font(lbl_psy2.Font.Name, pubFontSize, FontStyle.Regular)
            txt_psy1.Font = New Font(txt_psy1.Font.Name, pubFontSize, FontStyle.Regular)
            txt_psy2.Font = New Font(txt_psy2.Font.Name, pubFontSize, FontStyle.Regular)
            txt_psy3.Font = New Font(txt_psy3.Font.Name, pubFontSize, FontStyle.Regular)
            txt_psy4.Font = New Font(txt_psy4.Font.Name, pubFontSize, FontStyle.Regular)
            txt_psy5.Font = New Font(txt_psy5.Font.Name, pubFontSize, FontStyle.Regular)
            txt_psy6.Font = New Font(txt_psy6.Font.Name, pubFontSize, FontStyle.Regular)
            txt_psy7.Font = New Font(txt_psy7.Font.Name, pubFontSize, FontStyle.Regular)
            txt_psy8.Font = New Font(txt_psy8.Font.Name, pubFontSize, FontStyle.Regular)
            txt_psy9.Font = New Font(txt_psy9.Font.Name, pubFontSize, FontStyle.Regular)
            btn_psy.Font = New Font(btn_psy.Font.Name, pubFontSize, FontStyle.Regular)
            ' The lower heading label and the three bottom buttons receive the same font as the
            ' grid, so the bottom row scales with it.
            lbl_p1b2.Font = New Font(lbl_p1b2.Font.Name, pubFontSize, FontStyle.Regular)
            btn_clear.Font = New Font(btn_clear.Font.Name, pubFontSize, FontStyle.Regular)
            btnOK.Font = New Font(btnOK.Font.Name, pubFontSize, FontStyle.Regular)
            btnCancel.Font = New Font(btnCancel.Font.Name, pubFontSize, FontStyle.Regular)
        End If

        ' Both heading labels are sized before any row is placed, because the first data row hangs
        ' from lbl_p1b.Bottom and the bottom heading's height pushes the button row down. The
        ' appended "aa" makes the passed string two characters longer than the label text.
        AutoSizeControl(lbl_p1b, 0, lbl_p1b.Text & "aa")
        AutoSizeControl(lbl_p1b2, 0, lbl_p1b2.Text & "aa")

        'first row
        lbl_dt.Top = lbl_p1b.Bottom + pubvertical_separation
        ' Every column's first heading label shares one top edge, so all the column headings start
        ' on the same line.
        lbl_sp1.Top = lbl_dt.Top
        lbl_oc1.Top = lbl_dt.Top
        lbl_ph1.Top = lbl_dt.Top
        lbl_re1.Top = lbl_dt.Top
        lbl_psy1.Top = lbl_dt.Top
        ' Each heading row starts 3 pixels above the bottom of the one before it, which overlaps
        ' the stacked labels slightly. For example, lbl_sp1 with Top 40 and Height 20 gives Bottom
        ' 60, so the second row sits at 57.
        lbl_sp2.Top = lbl_sp1.Bottom - 3
        lbl_oc2.Top = lbl_sp2.Top
        lbl_ph2.Top = lbl_sp2.Top
        lbl_re2.Top = lbl_sp2.Top
        lbl_psy2.Top = lbl_sp2.Top
        ' Only the first three column pairs have a third heading row. Here lbl_sp4, lbl_oc4 and
        ' lbl_ph4 head the second column of each pair, while the re and psy columns have just two
        ' heading labels.
        lbl_sp3.Top = lbl_sp2.Bottom - 3
        lbl_oc3.Top = lbl_sp3.Top
        lbl_ph3.Top = lbl_sp3.Top
        lbl_sp4.Top = lbl_sp3.Top
        lbl_oc4.Top = lbl_sp3.Top
        lbl_ph4.Top = lbl_sp3.Top
        ' The data rows begin 1 pixel below the third heading row. Each later row's top comes only
        ' from the height of the first column's text box in the row above, so the spacing of every
        ' column follows txt_sp.
        lbl_dt1.Top = lbl_sp3.Bottom + 1
        txt_sp1.Top = lbl_dt1.Top
        txt_gsp1.Top = lbl_dt1.Top
        txt_oc1.Top = lbl_dt1.Top
        txt_goc1.Top = lbl_dt1.Top
        txt_ph1.Top = lbl_dt1.Top
        txt_gph1.Top = lbl_dt1.Top
        txt_re1.Top = lbl_dt1.Top
        txt_psy1.Top = lbl_dt1.Top
        ' For example, txt_sp1 at Top 100 with Height 20 has Bottom 120, so row two starts at 121.
        lbl_dt2.Top = txt_sp1.Bottom + 1
        txt_sp2.Top = lbl_dt2.Top
        txt_gsp2.Top = lbl_dt2.Top
        txt_oc2.Top = lbl_dt2.Top
        txt_goc2.Top = lbl_dt2.Top
        txt_ph2.Top = lbl_dt2.Top
        txt_gph2.Top = lbl_dt2.Top
        txt_re2.Top = lbl_dt2.Top
        txt_psy2.Top = lbl_dt2.Top
        lbl_dt3.Top = txt_sp2.Bottom + 1
        txt_sp3.Top = lbl_dt3.Top
        txt_gsp3.Top = lbl_dt3.Top
        txt_oc3.Top = lbl_dt3.Top
        txt_goc3.Top = lbl_dt3.Top
        txt_ph3.Top = lbl_dt3.Top
        txt_gph3.Top = lbl_dt3.Top
        txt_re3.Top = lbl_dt3.Top
        txt_psy3.Top = lbl_dt3.Top
        lbl_dt4.Top = txt_sp3.Bottom + 1
        txt_sp4.Top = lbl_dt4.Top
        txt_gsp4.Top = lbl_dt4.Top
        txt_oc4.Top = lbl_dt4.Top
        txt_goc4.Top = lbl_dt4.Top
        txt_ph4.Top = lbl_dt4.Top
        txt_gph4.Top = lbl_dt4.Top
        txt_re4.Top = lbl_dt4.Top
        txt_psy4.Top = lbl_dt4.Top
        lbl_dt5.Top = txt_sp4.Bottom + 1
        txt_sp5.Top = lbl_dt5.Top
        txt_gsp5.Top = lbl_dt5.Top
        txt_oc5.Top = lbl_dt5.Top
        txt_goc5.Top = lbl_dt5.Top
        txt_ph5.Top = lbl_dt5.Top
        txt_gph5.Top = lbl_dt5.Top
        txt_re5.Top = lbl_dt5.Top
        txt_psy5.Top = lbl_dt5.Top
        lbl_dt6.Top = txt_sp5.Bottom + 1
        txt_sp6.Top = lbl_dt6.Top
        txt_gsp6.Top = lbl_dt6.Top
        txt_oc6.Top = lbl_dt6.Top
        txt_goc6.Top = lbl_dt6.Top
        txt_ph6.Top = lbl_dt6.Top
        txt_gph6.Top = lbl_dt6.Top
        txt_re6.Top = lbl_dt6.Top
        txt_psy6.Top = lbl_dt6.Top
        lbl_dt7.Top = txt_sp6.Bottom + 1
        txt_sp7.Top = lbl_dt7.Top
        txt_gsp7.Top = lbl_dt7.Top
        txt_oc7.Top = lbl_dt7.Top
        txt_goc7.Top = lbl_dt7.Top
        txt_ph7.Top = lbl_dt7.Top
        txt_gph7.Top = lbl_dt7.Top
        txt_re7.Top = lbl_dt7.Top
        txt_psy7.Top = lbl_dt7.Top
        ' A 4-pixel gap, instead of 1, sets rows eight and nine apart from the first seven. The
        ' txt_g* columns have only seven boxes each, so these last two rows fill only the main
        ' columns.
        lbl_dt8.Top = txt_sp7.Bottom + 4
        txt_sp8.Top = lbl_dt8.Top
        txt_oc8.Top = lbl_dt8.Top
        txt_ph8.Top = lbl_dt8.Top
        txt_re8.Top = lbl_dt8.Top
        txt_psy8.Top = lbl_dt8.Top
        lbl_dt9.Top = txt_sp8.Bottom + 1
        txt_sp9.Top = lbl_dt9.Top
        txt_oc9.Top = lbl_dt9.Top
        txt_ph9.Top = lbl_dt9.Top
        txt_re9.Top = lbl_dt9.Top
        txt_psy9.Top = lbl_dt9.Top
        'fifth row
        btn_sp.Top = txt_sp9.Bottom + 1
        btn_oc.Top = btn_sp.Top
        btn_ph.Top = btn_sp.Top
        btn_re.Top = btn_sp.Top
        btn_psy.Top = btn_sp.Top

        'sixth row
        lbl_p1b2.Top = btn_sp.Bottom + pubvertical_separation

        'seventh row
        btn_clear.Top = lbl_p1b2.Bottom + 1
        btnOK.Top = btn_clear.Top
        btnCancel.Top = btn_clear.Top

        'set horizontal position of rowsets
        'first column
        lbl_sp1.Left = lbl_dt9.Right + 1
        lbl_sp2.Left = lbl_sp1.Left
        lbl_sp3.Left = lbl_sp1.Left
        txt_sp1.Left = lbl_sp1.Left
        txt_sp2.Left = lbl_sp1.Left
        txt_sp3.Left = lbl_sp1.Left
        txt_sp4.Left = lbl_sp1.Left
        txt_sp5.Left = lbl_sp1.Left
        txt_sp6.Left = lbl_sp1.Left
        txt_sp7.Left = lbl_sp1.Left
        txt_sp8.Left = lbl_sp1.Left
        txt_sp9.Left = lbl_sp1.Left
        btn_sp.Left = lbl_sp1.Left
        ' The common width is the larger of the first text box and the third heading label. For
        ' example, txt_sp1 at 60 and lbl_sp3 at 75 give 75. Because txt_sp1 still holds the width
        ' set by an earlier call, this value can grow between calls but never shrink.
        maxcontentwidth = txt_sp1.Width
        If maxcontentwidth < lbl_sp3.Width Then maxcontentwidth = lbl_sp3.Width
        txt_sp1.Width = maxcontentwidth
        txt_sp2.Width = maxcontentwidth
        txt_sp3.Width = maxcontentwidth
        txt_sp4.Width = maxcontentwidth
        txt_sp5.Width = maxcontentwidth
        txt_sp6.Width = maxcontentwidth
        txt_sp7.Width = maxcontentwidth
        txt_sp8.Width = maxcontentwidth
        txt_sp9.Width = maxcontentwidth
        btn_sp.Width = maxcontentwidth
        'second column
        lbl_sp4.Left = txt_sp1.Right
        txt_gsp1.Left = txt_sp1.Right
        txt_gsp2.Left = txt_sp1.Right
        txt_gsp3.Left = txt_sp1.Right
        txt_gsp4.Left = txt_sp1.Right
        txt_gsp5.Left = txt_sp1.Right
        txt_gsp6.Left = txt_sp1.Right
        txt_gsp7.Left = txt_sp1.Right
        ' The first six columns all reuse the width measured from the first column, whatever the
        ' widths of their own labels.
        txt_gsp1.Width = maxcontentwidth
        txt_gsp2.Width = maxcontentwidth
        txt_gsp3.Width = maxcontentwidth
        txt_gsp4.Width = maxcontentwidth
        txt_gsp5.Width = maxcontentwidth
        txt_gsp6.Width = maxcontentwidth
        txt_gsp7.Width = maxcontentwidth
        'third column
        lbl_oc1.Left = txt_gsp1.Right + 4
        lbl_oc2.Left = lbl_oc1.Left
        lbl_oc3.Left = lbl_oc1.Left
        txt_oc1.Left = lbl_oc1.Left
        txt_oc2.Left = lbl_oc1.Left
        txt_oc3.Left = lbl_oc1.Left
        txt_oc4.Left = lbl_oc1.Left
        txt_oc5.Left = lbl_oc1.Left
        txt_oc6.Left = lbl_oc1.Left
        txt_oc7.Left = lbl_oc1.Left
        txt_oc8.Left = lbl_oc1.Left
        txt_oc9.Left = lbl_oc1.Left
        btn_oc.Left = lbl_oc1.Left
        ' The oc boxes take the first column's width rather than a width measured from their own
        ' headings.
        txt_oc1.Width = maxcontentwidth
        txt_oc2.Width = maxcontentwidth
        txt_oc3.Width = maxcontentwidth
        txt_oc4.Width = maxcontentwidth
        txt_oc5.Width = maxcontentwidth
        txt_oc6.Width = maxcontentwidth
        txt_oc7.Width = maxcontentwidth
        txt_oc8.Width = maxcontentwidth
        txt_oc9.Width = maxcontentwidth
        btn_oc.Width = maxcontentwidth
        'fourth column
        lbl_oc4.Left = txt_oc1.Right
        txt_goc1.Left = txt_oc1.Right
        txt_goc2.Left = txt_oc1.Right
        txt_goc3.Left = txt_oc1.Right
        txt_goc4.Left = txt_oc1.Right
        txt_goc5.Left = txt_oc1.Right
        txt_goc6.Left = txt_oc1.Right
        txt_goc7.Left = txt_oc1.Right
        txt_goc1.Width = maxcontentwidth
        txt_goc2.Width = maxcontentwidth
        txt_goc3.Width = maxcontentwidth
        txt_goc4.Width = maxcontentwidth
        txt_goc5.Width = maxcontentwidth
        txt_goc6.Width = maxcontentwidth
        txt_goc7.Width = maxcontentwidth
        'fifth column
        lbl_ph1.Left = txt_goc1.Right + 4
        lbl_ph2.Left = lbl_ph1.Left
        lbl_ph3.Left = lbl_ph1.Left
        txt_ph1.Left = lbl_ph1.Left
        txt_ph2.Left = lbl_ph1.Left
        txt_ph3.Left = lbl_ph1.Left
        txt_ph4.Left = lbl_ph1.Left
        txt_ph5.Left = lbl_ph1.Left
        txt_ph6.Left = lbl_ph1.Left
        txt_ph7.Left = lbl_ph1.Left
        txt_ph8.Left = lbl_ph1.Left
        txt_ph9.Left = lbl_ph1.Left
        btn_ph.Left = lbl_ph1.Left
        txt_ph1.Width = maxcontentwidth
        txt_ph2.Width = maxcontentwidth
        txt_ph3.Width = maxcontentwidth
        txt_ph4.Width = maxcontentwidth
        txt_ph5.Width = maxcontentwidth
        txt_ph6.Width = maxcontentwidth
        txt_ph7.Width = maxcontentwidth
        txt_ph8.Width = maxcontentwidth
        txt_ph9.Width = maxcontentwidth
        btn_ph.Width = maxcontentwidth
        'sixth column
        lbl_ph4.Left = txt_ph1.Right
        txt_gph1.Left = txt_ph1.Right
        txt_gph2.Left = txt_ph1.Right
        txt_gph3.Left = txt_ph1.Right
        txt_gph4.Left = txt_ph1.Right
        txt_gph5.Left = txt_ph1.Right
        txt_gph6.Left = txt_ph1.Right
        txt_gph7.Left = txt_ph1.Right
        txt_gph1.Width = maxcontentwidth
        txt_gph2.Width = maxcontentwidth
        txt_gph3.Width = maxcontentwidth
        txt_gph4.Width = maxcontentwidth
        txt_gph5.Width = maxcontentwidth
        txt_gph6.Width = maxcontentwidth
        txt_gph7.Width = maxcontentwidth
        'seventh column
        lbl_re1.Left = txt_gph1.Right + 4
        lbl_re2.Left = lbl_re1.Left
        txt_re1.Left = lbl_re1.Left
        txt_re2.Left = lbl_re1.Left
        txt_re3.Left = lbl_re1.Left
        txt_re4.Left = lbl_re1.Left
        txt_re5.Left = lbl_re1.Left
        txt_re6.Left = lbl_re1.Left
        txt_re7.Left = lbl_re1.Left
        txt_re8.Left = lbl_re1.Left
        txt_re9.Left = lbl_re1.Left
        btn_re.Left = lbl_re1.Left
        ' The common width is measured again for the last two columns, from txt_re1 and lbl_re1.
        ' As with the first column, a width left by an earlier call counts, so this value only
        ' grows across calls.
        maxcontentwidth = txt_re1.Width
        If maxcontentwidth < lbl_re1.Width Then maxcontentwidth = lbl_re1.Width
        txt_re1.Width = maxcontentwidth
        txt_re2.Width = maxcontentwidth
        txt_re3.Width = maxcontentwidth
        txt_re4.Width = maxcontentwidth
        txt_re5.Width = maxcontentwidth
        txt_re6.Width = maxcontentwidth
        txt_re7.Width = maxcontentwidth
        txt_re8.Width = maxcontentwidth
        txt_re9.Width = maxcontentwidth
        btn_re.Width = maxcontentwidth
        'eigth column
        lbl_psy1.Left = txt_re1.Right + 4
        lbl_psy2.Left = lbl_psy1.Left
        txt_psy1.Left = lbl_psy1.Left
        txt_psy2.Left = lbl_psy1.Left
        txt_psy3.Left = lbl_psy1.Left
        txt_psy4.Left = lbl_psy1.Left
        txt_psy5.Left = lbl_psy1.Left
        txt_psy6.Left = lbl_psy1.Left
        txt_psy7.Left = lbl_psy1.Left
        txt_psy8.Left = lbl_psy1.Left
        txt_psy9.Left = lbl_psy1.Left
        btn_psy.Left = lbl_psy1.Left
        txt_psy1.Width = maxcontentwidth
        txt_psy2.Width = maxcontentwidth
        txt_psy3.Width = maxcontentwidth
        txt_psy4.Width = maxcontentwidth
        txt_psy5.Width = maxcontentwidth
        txt_psy6.Width = maxcontentwidth
        txt_psy7.Width = maxcontentwidth
        txt_psy8.Width = maxcontentwidth
        txt_psy9.Width = maxcontentwidth
        btn_psy.Width = maxcontentwidth

        'seventh row
        maxright = txt_psy1.Right
        btnCancel.Left = maxright - btnCancel.Width
        btnOK.Left = btnCancel.Left - btnOK.Width

        If Not resizeonly Then
            ' Cancel is the control placed furthest right and lowest, so it is the one tested
            ' against the primary screen's full bounds. Both sides of Or are always evaluated. If
            ' the grid does not fit, the window takes the full screen width and the screen height
            ' less 50, and scrolls instead of growing.
            If btnCancel.Right > Screen.PrimaryScreen.Bounds.Width Or btnCancel.Bottom > Screen.PrimaryScreen.Bounds.Height _
                    Then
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
                ' Width and Height are outer sizes, while btnCancel's edges are client
                ' coordinates. With AutoSize on, the form can still grow beyond these values to
                ' fit its controls.
                Me.Width = btnCancel.Right + 1
                Me.Height = btnCancel.Bottom + 1
            End If
        End If
        ' Centering runs in both modes and only after all sizing, so it uses the final window
        ' size.
        CenterForm(Me)
    End Sub
#End Region
#End Region
End Class
