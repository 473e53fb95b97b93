' Turns screen items, list and combo selections and messages into spoken phrases for SAPI users,
' and shows message and yes/no dialogs sized by pubFontSize. The phrase builders read the field's
' title, value and lookup text from ScreenVars, keyed by an item name or by the control's Tag.
' They pass the result to Speak or SpeakOut, or return it to the caller. SpeakItem and SpeakValue
' run only when UsingSAPI is set, and SpeakItem keeps last_spoken_item between calls so that a
' field's title is spoken only once while focus stays on it.
Imports SpeechLib
Module basSpeak
    Public Sub Speak_Entry_Item(ByVal EditType As Integer, ByVal TheValue As String, ByVal TheText As String, ByVal Header As String, ByVal NoSelectWord As Boolean)
        Dim sh As String
        Dim returns As Boolean
        Dim s1 As String
        s1 = Nothing
        ' Unless NoSelectWord is set, the phrase starts with a verb that depends on the edit type:
        ' "Enter " for 18, a single space for 20, and "Select " for the others.
        If NoSelectWord = False Then
            s1 = "Select "
            If EditType = 18 Then s1 = "Enter "
            If EditType = 20 Then s1 = " "
        End If
        sh = Nothing
        ' Comparing with Nothing treats an empty string as Nothing, so an empty Header adds no
        ' prefix.
        If Header <> Nothing Then sh = Header & ", "
        ' Edit types 1 and 2 read TheValue as a flag: only a case-insensitive "true" is spoken as
        ' checked. Edit type 21 is always spoken as unchecked, and edit types not listed here
        ' produce no speech.
        If EditType = 2 Then
            If LCase(TheValue) <> "true" Then
                SpeakOut(sh & s1 & TheText & " unchecked")
            Else
                SpeakOut(sh & s1 & TheText & " checked")
            End If
        ElseIf EditType = 21 Then
            SpeakOut(sh & s1 & TheText & " unchecked")
        ElseIf EditType = 1 Then
            If LCase(TheValue) <> "true" Then
                SpeakOut(sh & s1 & TheText & " unchecked")
            Else
                SpeakOut(sh & s1 & TheText & " checked")
            End If
        ElseIf EditType = 18 Then
            If Trim(TheValue) = Nothing Then
                SpeakOut(sh & s1 & TheText & ". value is blank")
            Else
                SpeakOut(sh & s1 & TheText & " value is " & TheValue)
            End If
        ElseIf EditType = 20 Then
            If Trim(TheValue) = "" Then
                SpeakOut(sh & s1 & TheText & "")
            Else
                SpeakOut(sh & s1 & TheText & " value is " & TheValue)
            End If
        ElseIf EditType = 19 Then
            If Trim(TheValue) = "" Then
                SpeakOut(sh & s1 & TheText & "")
            Else
                SpeakOut(sh & s1 & TheText & " value is " & TheValue)
            End If
        End If
    End Sub

    Public Function SpeakSpaced(ByVal text As String) As String
        'speak and '-" readout
        On Error Resume Next
        Dim rspeaktext As String
        Dim tfldin As String
        Dim t1 As Integer
        rspeaktext = Nothing
        ' Empty or all-space input returns "not entered". Otherwise each character is followed by
        ' a space, so "AB1" becomes "A B 1 " and is read one character at a time.
        If text.Trim = Nothing Then Return "not entered"
        For t1 = 0 To text.Length - 1
            tfldin = text.Substring(t1, 1)
            rspeaktext = rspeaktext & tfldin & " "
        Next
        Return rspeaktext
    End Function

    Public Sub SpeakValue(ByVal item_name As String, ByVal sender As System.Object)
        Dim TheText As String
        TheText = Nothing
        If UsingSAPI Then
            ' A field with no value reports only ", No value selected" and skips the per-control
            ' wording.
            If ScreenVars(item_name).value = Nothing Then
                TheText += ", No value selected"
            ElseIf TypeOf sender Is TextBox Or TypeOf sender Is MaskedTextBox Then
                TheText = TheText & ScreenVars(sender.tag).value & " entered"
            ElseIf TypeOf sender Is CheckBox Then 'only check sepcial checkboxes
                ' For a checkbox, AccessibleDescription holds the index of its option in the
                ' field's lookup list, and the spoken text is that option's golookup.
                TheText = ScreenVars(item_name).lookup(CInt(sender.AccessibleDescription)).golookup
                If sender.checked Then
                    TheText += "  checked"
                Else
                    TheText += "  NOT checked"
                End If
            Else
                TheText = TheText & " value " & ScreenVars(sender.tag).valueenglish & " selected"
            End If
            Speak(TheText)
        End If
    End Sub

    Public Sub SpeakItem(ByVal item_name As String, ByVal sender As System.Object, ByVal objecttext As String)
        'speak some fields - mainly that with prompts such as valid submital
        'OR speak "press space bar to view order"
        Dim TheText As String
        TheText = Nothing
        On Error GoTo L0
        If UsingSAPI Then
            ' Fixed prompt text takes priority over the field. Clearing last_spoken_item makes the
            ' next field's title be spoken again.
            If objecttext <> Nothing Then
                Speak(objecttext)
                last_spoken_item = ""
                Exit Sub
            End If
            ' When focus moves within the same item, the title is left out. Radio buttons and
            ' combo boxes then say nothing at all, so a group of options announces only once.
            If item_name <> last_spoken_item Then
                TheText = ScreenVars(item_name).title
            Else
                'only speak titles for first itemsfor multiple buttons and options
                If TypeOf sender Is RadioButton Or TypeOf sender Is ComboBox Then Exit Sub
            End If
            last_spoken_item = item_name
            ' Radio buttons and checkboxes append their option text, found through the same
            ' AccessibleDescription index used in SpeakValue.
            If TypeOf sender Is RadioButton Or TypeOf sender Is CheckBox Then TheText = TheText & " Option " & ScreenVars(item_name).lookup(CInt(sender.AccessibleDescription)).golookup
            If TypeOf sender Is CheckBox Then
                If sender.checked Then
                    TheText += "  checked"
                Else
                    TheText += "  NOT checked"
                End If
            ElseIf TypeOf sender Is Button Then
                TheText = "press space bar to view " + TheText
            Else
                'this if is so qc mask can be spoken before data entered in fld
                '1-04-10 changes to today to date picker.
                If ScreenVars(item_name).value = Nothing Then
                    ' Fields of edit type 4 in a text box never read their current value aloud.
                    TheText += ", No current value"
                ElseIf TypeOf sender Is TextBox Or TypeOf sender Is MaskedTextBox Then
                    'mostly for picblind entry 6/20 mh
                    If ScreenVars(item_name).edittype = 4 Then
                    Else
                        TheText = TheText & ", current value is " & ScreenVars(sender.tag).value
                    End If
                Else
                    TheText = TheText & ", current value is " & ScreenVars(sender.tag).valueenglish
                End If
            End If
            Speak(TheText)
        End If
' Any error in SpeakItem jumps here, so a missing ScreenVars entry or a bad index silently
' produces no speech.
L0:
    End Sub

    Public Sub TestSpeak(ByVal s As String)
        On Error Resume Next
        ' The purge flag stops any speech still playing before the new text is queued. The text is
        ' then spoken asynchronously, so the call returns at once.
        Voice.Speak(Nothing, SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak)
        Voice.Voice = Voice.GetVoices.Item(2)

        Voice.Speak(s, SpeechVoiceSpeakFlags.SVSFlagsAsync)
    End Sub

    Public Sub Speak(ByVal s As String)
        'this seems to cause delayed on or off functionality
        Exit Sub
        On Error Resume Next
        Voice.Speak(Nothing, SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak)

        Voice.Voice = Voice.GetVoices.Item(2)
        s = Replace(s, "<", "less than !")
        s = Replace(s, ">", "greater than !")
        Voice.Speak(s, SpeechVoiceSpeakFlags.SVSFlagsAsync)
    End Sub

    Public Sub SpeakSync(ByVal s As String)
        Exit Sub
        On Error Resume Next

        Voice.Voice = Voice.GetVoices.Item(2)

        Voice.Speak(s, SpeechVoiceSpeakFlags.SVSFlagsAsync)
    End Sub

    Public Sub SpeakOut(ByVal s As String)
        Dim UA As Boolean
    End Sub

    Public Sub FuMsg(ByVal themsg As String)
        Dim UsingwindowsForms As Boolean = True
        On Error Resume Next
        ' A font size of 8 uses the standard MessageBox. Any other size uses the larger
        ' frmMsgBoxOK form, because UsingwindowsForms is always True here.
        If pubFontSize = 8 Then
            MessageBox.Show(themsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information) '1/2/09
        Else
            If UsingwindowsForms Or UsingSAPI Then
                Dim mform As New frmMsgBoxOK
                ' An empty talk508 lets the form speak the message text itself.
                mform.talk508 = "" 'speak this text instead of the "Message" part
                mform.pubtext = themsg
                mform.ShowDialog()
                mform.Dispose()
                mform = Nothing
            Else
            End If

        End If
    End Sub

    Public Sub FuMsg2(ByVal themsg As String, ByVal speaktext As String)
        Dim UsingwindowsForms As Boolean = True
        On Error Resume Next
        If UsingwindowsForms Or UsingSAPI Then
            Dim mform As New frmMsgBoxOK
            mform.pubtext = themsg
            ' Unlike FuMsg, this always uses the custom form, so speaktext can differ from the
            ' text on screen.
            mform.talk508 = speaktext
            mform.ShowDialog()
            mform.Dispose()
            mform = Nothing
        Else
        End If
    End Sub

    Public Function FuYesNoMsg(ByVal themsg As String) As Integer
        Dim usingWindowsForms As Boolean = True
        On Error Resume Next
        If pubFontSize = 8 Then
            ' The Windows Forms DialogResult is mapped to MsgBoxResult, so callers compare against
            ' Yes or No the same way on both paths.
            If MessageBox.Show(themsg, "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                FuYesNoMsg = MsgBoxResult.Yes
                Exit Function
            Else
                FuYesNoMsg = MsgBoxResult.No
                Exit Function
            End If
        Else
            If usingWindowsForms Or UsingSAPI Then
                Dim mform As New frmMsgBx
                ' Load_Form shows the dialog and its return value becomes the function's result.
                ' If an error is skipped by Resume Next before this point, the function returns 0.
                FuYesNoMsg = mform.Load_Form(themsg, "Question") 'changed this to frmmsg box can handle using sapi 3/14/11
                mform = Nothing
            Else

            End If
        End If
    End Function

    ''' <summary>
    ''' Only builds the phrase and does not speak it. For the label "state" and the selected text
    ''' "Ohio", it returns "scroll up or down to select a state. . state Ohio currently selected".
    ''' </summary>
    Public Function SpeakCombo(ByVal cb_control As ComboBox, ByVal labeltext As String) As String
        Dim TheText As String
        TheText = Nothing
        'read combo box as label or when up or down selection made by user
        TheText = "scroll up or down to select a " & labeltext & ". "
        If (Trim(cb_control.Text) & "") = Nothing Then
            TheText += ". no " & labeltext & " currently selected."
        Else
            TheText += ". " & labeltext & " " & cb_control.Text & " currently selected"
        End If
        Return TheText
    End Function
    Public Function SpeakListView(ByVal listview1 As ListView, ByVal labeltext As String) As String
        'read combo box as label or when up or down selection made by user
        Dim TheText As String
        Dim i As Integer
        Dim item_description As String = ""
        SpeakListView = ""
        ' Without SAPI, the function returns an empty string and builds nothing.
        If Not UsingSAPI Then Exit Function
        TheText = Nothing
        TheText = "scroll up or down to select a " & labeltext & ". "
        Dim item As ListViewItem
        If listview1.SelectedItems.Count > 0 Then
            ' When every row of a list with more than one row is selected, the summary is spoken
            ' but an empty string is returned, because the return value was set to "" before this
            ' early exit.
            If listview1.SelectedItems.Count = listview1.Items.Count And listview1.Items.Count > 1 Then
                TheText += " all " & labeltext & " are currently selected."
                Call SpeakOut(TheText)
                Exit Function
            End If
            If listview1.SelectedItems.Count > 1 Then
                TheText += " there are " & listview1.SelectedItems.Count & " " & labeltext & " currently selected as follows: "
            End If
            For i = 0 To listview1.SelectedItems.Count - 1
                item = listview1.SelectedItems.Item(i)
                With item
                    Dim j As Integer
                    ' Each non-blank cell is paired with the header of the column at the same
                    ' index, so the ListView needs at least as many columns as subitems. For
                    ' example, columns "Name" and "Age" with cells "Smith" and "42" produce "Name:
                    ' Smith, Age: 42, ".
                    For j = 0 To .SubItems.Count - 1
                        If .SubItems(j).Text.Trim <> "" Then
                            item_description += listview1.Columns(j).Text & ": " & .SubItems(j).Text & ", "
                        End If
                    Next
                End With
            Next
            ' Only a single selection ends with "currently selected". With several selections, the
            ' count was announced earlier and the descriptions simply follow one after another.
            If listview1.SelectedItems.Count = 1 Then
                TheText += ". " & item_description & " currently selected."
            Else
                TheText += ". " & item_description
            End If
            Call SpeakOut(TheText)
        Else
            TheText += ". no " & labeltext & " currently selected."
            Call SpeakOut(TheText)
        End If
        SpeakListView = TheText
    End Function

End Module
