Option Strict Off
Option Explicit On
''' <summary>
''' Adds (pubname "") or edits (pubname = the filter's name) a user filter of type pubtype
''' (CYVATRA, SWB or CYVATRA30). Each list pair shows the entries in the filter and the ones still
''' available; Save goes through Add_Update_Filter. On return pubname holds the saved name, or ""
''' when nothing was saved, and pubfilterid the filter's id.
''' </summary>
Public Class frmfilteredit
    ''' <summary>
    ''' Decides which dictionary Load uses. Any value other than "SWB" or "CYVATRA30" falls to the
    ''' default dictionary.
    ''' </summary>
    Public pubtype As String = ""
    Public pubname As String = ""
    ''' <summary>
    ''' Read by Get_Filter_Data when editing, and passed on to Add_Update_Filter when saving.
    ''' </summary>
    Public pubfilterid As String = ""
    ''' <summary>
    ''' Set once in Load from pubtype. ArrangeControls and every list refill read it afterwards.
    ''' </summary>
    Private dictconn As String = ""
    Private dicttable As String = ""
    ''' <summary>
    ''' Becomes True only after Add_Update_Filter succeeds. FormClosed reads it to decide whether
    ''' pubname survives.
    ''' </summary>
    Private issaved As Boolean = False

    Private Sub frmfilteredit_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        GetGeneralHelp(Me.Handle.ToInt32, IDH_maintainingfilters)
    End Sub

    Private Sub frmfilteredit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strdescription As String = ""
        Dim strfields As String = ""
        Dim strforms As String = ""
        ' Reset on each Load, so a form instance that is shown again starts as unsaved.
        issaved = False
        ' Each type lists the items and screens of its own dictionary; 3.0 filters serve every
        ' 3.0 version and list the newest one.
        Select Case pubtype
            Case "SWB"
                dictconn = SWBDictConn
                dicttable = SWBDictTable
            Case "CYVATRA30"
                dictconn = CYVATRADictConn
                dicttable = CYVATRADictTable30_3_00_0
            Case Else
                dictconn = CYVATRADictConn
                dicttable = CYVATRADictTable
        End Select
        SetFonts(Me)
        LoadFilterFieldHeader(lst_items_in)
        LoadFilterFieldHeader(lst_items_out)
        LoadFilterScreenHeader(lst_screens_in)
        LoadFilterScreenHeader(lst_screens_out)

        If pubname <> "" Then
            ' The update finds the filter by its name, so the name cannot change here.
            txt_name.Text = pubname
            txt_name.ReadOnly = True
            ' Get_Filter_Data fills the description and the stored items and screens strings
            ' through the local variables. Appending "" makes sure the id is passed as a string.
            Get_Filter_Data(pubfilterid & "", pubname, strdescription, strfields, strforms, QCDataConn)
            txt_description.Text = strdescription
        End If
        Me.Text = Me.Text & " (" & pubtype & ")"
        ' InStr returns 1 only when "INCLUDE;" starts the value. An empty value (a new filter, or
        ' an empty stored list) or a value starting with "INCLUDE;" checks Include. Anything else,
        ' such as "EXCLUDE;A;B;", checks Exclude.
        rdo_items_include.Checked = (strfields = "" Or InStr(strfields, "INCLUDE;") = 1)
        rdo_items_exclude.Checked = Not rdo_items_include.Checked
        rdo_screens_include.Checked = (strforms = "" Or InStr(strforms, "INCLUDE;") = 1)
        rdo_screens_exclude.Checked = Not rdo_screens_include.Checked
        ' Both list pairs are filled from the stored strings before ArrangeControls, because the
        ' layout reads the fonts and the dictionary set above.
        ShowItems(strfields)
        ShowScreens(strforms)
        ArrangeControls()
        CenterForm(Me)
    End Sub

    ''' <summary>
    ''' Recurses into every child, so controls inside the group boxes also get pubFontSize. The font
    ''' name is kept and the style becomes Regular.
    ''' </summary>
    Private Sub SetFonts(ByVal parent As Control)
        Dim lbl_font As Font
        For Each ctl As Control In parent.Controls
            lbl_font = ctl.Font
            ctl.Font = New Font(lbl_font.Name, pubFontSize, FontStyle.Regular)
            SetFonts(ctl)
        Next
    End Sub

    Private Sub ArrangeControls()
        Dim intlistwidth As Integer
        Dim intlen As Integer
        ' The character count from Get_Item_Lengths has a floor of 30. For example, 20 becomes 30,
        ' and the list is as wide as 30 "n" characters in the list font plus 25 pixels.
        intlen = Get_Item_Lengths(pubtype, "", dictconn, dicttable, "")
        If intlen < 30 Then intlen = 30
        intlistwidth = TextRenderer.MeasureText(New String("n"c, intlen), lst_items_in.Font).Width + 25
        ' Two lists and the buttons between them take at most 80% of the screen width; a longer
        ' line scrolls inside its list.
        If 2 * intlistwidth + btn_items_add.Width + 6 * pubindent_separation > 0.8 * Screen.PrimaryScreen.Bounds.Width Then
            intlistwidth = (0.8 * Screen.PrimaryScreen.Bounds.Width - btn_items_add.Width - 6 * pubindent_separation) / 2
        End If

        lbl_name.Left = pubindent_separation
        lbl_name.Top = pubvertical_separation
        ' Both text boxes start just right of lbl_description, so they line up in one column.
        txt_name.Left = lbl_description.Right + pubindent_separation
        txt_name.Top = lbl_name.Top
        lbl_description.Left = pubindent_separation
        lbl_description.Top = txt_name.Bottom + pubvertical_separation
        txt_description.Left = txt_name.Left
        txt_description.Top = lbl_description.Top

        grp_items.Left = pubindent_separation
        grp_items.Top = txt_description.Bottom + 2 * pubvertical_separation
        ' The last argument is the list height in Add-button heights: 8 rows for items and 5 for
        ' screens.
        ArrangeGroup(grp_items, rdo_items_include, rdo_items_exclude, lbl_items_in, lst_items_in, btn_items_add, btn_items_remove, lbl_items_out, lst_items_out, intlistwidth, 8)
        grp_screens.Left = pubindent_separation
        grp_screens.Top = grp_items.Bottom + pubvertical_separation
        ArrangeGroup(grp_screens, rdo_screens_include, rdo_screens_exclude, lbl_screens_in, lst_screens_in, btn_screens_add, btn_screens_remove, lbl_screens_out, lst_screens_out, intlistwidth, 5)

        ' Both text boxes stretch to the right edge of the items group.
        txt_name.Width = grp_items.Right - txt_name.Left
        txt_description.Width = txt_name.Width
        btn_save.Left = pubindent_separation
        btn_save.Top = grp_screens.Bottom + pubvertical_separation
        btn_cancel.Top = btn_save.Top
        btn_cancel.Height = btn_save.Height
        btn_cancel.Left = grp_screens.Right - btn_cancel.Width
        ' The window fits the items group horizontally. Both groups are built with the same list
        ' width, so they end at the same right edge.
        Me.ClientSize = New Size(grp_items.Right + pubindent_separation, btn_save.Bottom + pubvertical_separation)
        ' A window taller than the screen scrolls instead.
        If Me.Height > Screen.PrimaryScreen.Bounds.Height Then
            Me.Height = Screen.PrimaryScreen.Bounds.Height
            Me.AutoScroll = True
        End If
    End Sub

    ' Lays out one group: the include/exclude choice on top, then the "in the filter" list, the
    ' Add and Remove buttons and the "available" list side by side.
    Private Sub ArrangeGroup(ByVal grp As GroupBox, ByVal rdoin As RadioButton, ByVal rdoout As RadioButton, ByVal lblin As Label, ByVal lstin As ListView, ByVal btnadd As Button, ByVal btnremove As Button, ByVal lblout As Label, ByVal lstout As ListView, ByVal listwidth As Integer, ByVal rows As Integer)
        rdoin.Left = pubindent_separation
        ' Starting below grp.Font.Height keeps the radio buttons clear of the group caption.
        rdoin.Top = grp.Font.Height + pubvertical_separation
        rdoout.Left = rdoin.Right + pubindent_separation
        rdoout.Top = rdoin.Top
        lblin.Left = pubindent_separation
        lblin.Top = rdoin.Bottom + pubvertical_separation
        lstin.Left = pubindent_separation
        lstin.Top = lblin.Bottom + 1
        lstin.Width = listwidth
        ' For example, 8 rows with a 23-pixel button makes a 184-pixel list.
        lstin.Height = rows * btnadd.Height
        ' Both buttons take the wider of their two widths, so they line up as a column.
        If btnadd.Width < btnremove.Width Then btnadd.Width = btnremove.Width
        btnremove.Width = btnadd.Width
        btnadd.Left = lstin.Right + pubindent_separation
        ' Add ends one separation above the list's middle, and Remove starts two separations below
        ' Add. With a 184-pixel list and a separation of 6, Add's bottom is at 86 below the list
        ' top and Remove's top is at 98, which is symmetric around 92.
        btnadd.Top = lstin.Top + lstin.Height \ 2 - btnadd.Height - pubvertical_separation
        btnremove.Left = btnadd.Left
        btnremove.Top = btnadd.Bottom + 2 * pubvertical_separation
        lstout.Left = btnadd.Right + pubindent_separation
        lstout.Top = lstin.Top
        lstout.Width = listwidth
        lstout.Height = lstin.Height
        lblout.Left = lstout.Left
        lblout.Top = lblin.Top
        ' The group ends one indent past the right list and one indent below it.
        grp.Width = lstout.Right + pubindent_separation
        grp.Height = lstout.Bottom + pubindent_separation
    End Sub

    ' Fills both item lists from a filter_fieldnames value: "" and "not" give the items in it and
    ' the ones not in it. Without a key the filter holds no item and every item is available.
    Private Sub ShowItems(ByVal strfields As String)
        ' "INCLUDE;" and "EXCLUDE;" are 8 characters each, so only a value with at least one entry
        ' fills the "in" list. A shorter value is cleared to "", so the "not" call then lists
        ' everything.
        If Len(strfields) > 8 Then
            LoadFilterFieldData(pubtype, lst_items_in, lst_items_in_id, strfields, False, dictconn, dicttable, "")
        Else
            lst_items_in.Items.Clear()
            ' lst_items_in_id holds each row's key at the same index as lst_items_in. Clearing
            ' both together keeps them aligned.
            lst_items_in_id.Items.Clear()
            strfields = ""
        End If
        LoadFilterFieldData(pubtype, lst_items_out, lst_items_out_id, strfields, False, dictconn, dicttable, "not")
    End Sub

    Private Sub ShowScreens(ByVal strforms As String)
        ' Same rule as ShowItems. Screens keep their name in the second column instead of in a
        ' parallel id list.
        If Len(strforms) > 8 Then
            LoadFilterScreenData(pubtype, lst_screens_in, strforms, dictconn, dicttable, "")
        Else
            lst_screens_in.Items.Clear()
            strforms = ""
        End If
        LoadFilterScreenData(pubtype, lst_screens_out, strforms, dictconn, dicttable, "not")
    End Sub

    ' Builds the stored form of a list: INCLUDE; or EXCLUDE;, then each entry followed by ";".
    ' An empty list is stored empty.
    Private Function ListString(ByVal entries As List(Of String), ByVal include As Boolean) As String
        ' Returning "" instead of a bare prefix means Load treats the filter as Include with no
        ' entries. Example: "A" and "B" with include gives "INCLUDE;A;B;".
        If entries.Count = 0 Then Return ""
        Return IIf(include, "INCLUDE;", "EXCLUDE;") & String.Join(";", entries.ToArray) & ";"
    End Function

    ''' <summary>
    ''' Builds the filter's item keys. withoutselected drops the selected rows of the "in" list, and
    ''' withselected appends the selected "available" keys without duplicates. With both False, the
    ''' result is the current contents, which Save uses.
    ''' </summary>
    Private Function ItemKeys(ByVal withselected As Boolean, ByVal withoutselected As Boolean) As List(Of String)
        Dim keys As New List(Of String)
        Dim q As Integer
        For q = 0 To lst_items_in_id.Items.Count - 1
            ' Reads the key from lst_items_in_id at the row's index. This depends on the two lists
            ' having the same count and order.
            If Not (withoutselected And lst_items_in.Items(q).Selected) Then keys.Add(lst_items_in_id.Items(q) & "")
        Next
        If withselected Then
            ' q is reused here as the loop variable over the selected indices of the "available"
            ' list.
            For Each q In lst_items_out.SelectedIndices
                If Not keys.Contains(lst_items_out_id.Items(q) & "") Then keys.Add(lst_items_out_id.Items(q) & "")
            Next
        End If
        Return keys
    End Function

    ''' <summary>
    ''' Builds screen names from the second column. Duplicates already in the "in" list are
    ''' collapsed, and selected "available" screens are added only once.
    ''' </summary>
    Private Function ScreenNames(ByVal withselected As Boolean, ByVal withoutselected As Boolean) As List(Of String)
        Dim names As New List(Of String)
        For Each litem As ListViewItem In lst_screens_in.Items
            If Not (withoutselected And litem.Selected) And Not names.Contains(litem.SubItems(1).Text) Then names.Add(litem.SubItems(1).Text)
        Next
        If withselected Then
            For Each litem As ListViewItem In lst_screens_out.SelectedItems
                If Not names.Contains(litem.SubItems(1).Text) Then names.Add(litem.SubItems(1).Text)
            Next
        End If
        Return names
    End Function

    Private Sub btn_items_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_items_add.Click
        If lst_items_out.SelectedItems.Count = 0 Then
            FuMsg("Select the items to add.")
            lst_items_out.Focus()
            Exit Sub
        End If
        ' Nothing is moved directly. The new stored string goes through ShowItems, so both lists
        ' are reloaded the same way Load fills them.
        ShowItems(ListString(ItemKeys(True, False), rdo_items_include.Checked))
    End Sub

    Private Sub btn_items_remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_items_remove.Click
        If lst_items_in.SelectedItems.Count = 0 Then
            FuMsg("Select the items to remove.")
            lst_items_in.Focus()
            Exit Sub
        End If
        ' Keeps every "in" entry except the selected ones, then reloads both lists.
        ShowItems(ListString(ItemKeys(False, True), rdo_items_include.Checked))
    End Sub

    Private Sub btn_screens_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_screens_add.Click
        If lst_screens_out.SelectedItems.Count = 0 Then
            FuMsg("Select the screens to add.")
            lst_screens_out.Focus()
            Exit Sub
        End If
        ' Same rebuild as for items, using the screen names.
        ShowScreens(ListString(ScreenNames(True, False), rdo_screens_include.Checked))
    End Sub

    Private Sub btn_screens_remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_screens_remove.Click
        If lst_screens_in.SelectedItems.Count = 0 Then
            FuMsg("Select the screens to remove.")
            lst_screens_in.Focus()
            Exit Sub
        End If
        ' Keeps the unselected screens and reloads both screen lists.
        ShowScreens(ListString(ScreenNames(False, True), rdo_screens_include.Checked))
    End Sub

    Private Sub btn_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_save.Click
        If Trim(txt_name.Text) = "" Then
            FuMsg("Enter a filter name.")
            txt_name.Focus()
            Exit Sub
        End If
        ' pubname = "" is passed as a Boolean and is True only for a new filter. Each list is
        ' stored with its own Include or Exclude choice.
        If Add_Update_Filter(pubname = "", Trim(txt_name.Text), Trim(txt_description.Text), ListString(ScreenNames(False, False), rdo_screens_include.Checked), ListString(ItemKeys(False, False), rdo_items_include.Checked), pubtype, pubfilterid) Then
            ' issaved must be set before Close, because FormClosed runs during Close and clears
            ' pubname otherwise.
            pubname = Trim(txt_name.Text)
            issaved = True
            Me.Close()
        End If
    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every way of closing: Save, Cancel and the title bar.
    ''' </summary>
    Private Sub frmfilteredit_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing without a save hands back no name, so the caller does not reload its list.
        If Not issaved Then pubname = ""
    End Sub

    Private Sub lst_items_out_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_items_out.DoubleClick
        ' Goes through the button, so an empty selection shows the same message.
        btn_items_add.PerformClick()
    End Sub

    Private Sub lst_items_in_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_items_in.DoubleClick
        btn_items_remove.PerformClick()
    End Sub

    Private Sub lst_screens_out_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_screens_out.DoubleClick
        btn_screens_add.PerformClick()
    End Sub

    Private Sub lst_screens_in_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_screens_in.DoubleClick
        btn_screens_remove.PerformClick()
    End Sub

    Private Sub lst_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_items_in.GotFocus, lst_items_out.GotFocus, lst_screens_in.GotFocus, lst_screens_out.GotFocus
        ' Option Strict Off allows AccessibleName to be read from sender late-bound.
        SpeakListView(sender, sender.AccessibleName)
    End Sub

    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_items_in.SelectedIndexChanged, lst_items_out.SelectedIndexChanged, lst_screens_in.SelectedIndexChanged, lst_screens_out.SelectedIndexChanged
        SpeakListView(sender, sender.AccessibleName)
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_name.GotFocus, txt_description.GotFocus
        SpeakOut(sender.AccessibleName & " " & sender.Text)
    End Sub

    Private Sub ctl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_save.GotFocus, btn_cancel.GotFocus, btn_items_add.GotFocus, btn_items_remove.GotFocus, btn_screens_add.GotFocus, btn_screens_remove.GotFocus, rdo_items_include.GotFocus, rdo_items_exclude.GotFocus, rdo_screens_include.GotFocus, rdo_screens_exclude.GotFocus
        ' Removes the mnemonic marker, so "&Add" is spoken as "Add".
        SpeakOut(Replace(sender.text, "&", ""))
    End Sub
End Class
