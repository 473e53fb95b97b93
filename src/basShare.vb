' Shared helpers for a Windows Forms program. They cover text measuring and the sizing and
' centring of labels and forms, and small string tools for counting, splitting, padding, stripping
' zeros and reordering dates. Other helpers build SQL literals and conditions with single quotes
' doubled. Some read the isinuse markers of the users and assessment tables and ask the user
' whether to go on. The rest open help files and folder or file pickers. GetMaxWidth caps its
' result with pubworkingwindowwidth, which CenterForm fills from the primary screen's working
' area, so a form should be centred before message labels are sized.
Imports System.IO
Imports System.Drawing
Imports System.Data
Imports System.Math
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices


Module basShare

  ''' <summary>
  ''' Finds the longest line by character count, not by drawn width. It sets that line in a
  ''' throwaway Label using pubFontSize, measures it, and returns the pixel width.
  ''' </summary>
  Public Function GetMaxWidth(ByVal thetext As String) As Integer
    Dim ab As New Label
    Dim achar As String
    Dim curline As String = ""
    Dim i As Integer
    Dim longestline As String = ""
    ' CRLF becomes "^" so the loop can split on one character; a literal "^" in the text also ends
    ' a line. For "ab" & vbCrLf & "xyz" the lines are "ab" and "xyz", and "xyz" is kept.
    thetext = Replace(thetext, vbCrLf, "^")
    For i = 1 To Len(thetext)
      achar = Mid(thetext, i, 1)
      If achar = "^" Then
        If Len(curline) > Len(longestline) Then longestline = curline
        curline = ""
      Else
        curline = curline & achar
      End If
    Next
    ' The last line has no marker after it, so it is compared once more after the loop.
    If Len(curline) > Len(longestline) Then longestline = curline
    With ab.Font
      ab.Font = New Font(.Name, pubFontSize, FontStyle.Regular)
    End With
    ab.Text = longestline
    ' The appended "zebrasku" adds its own width as slack on top of the longest line, with no
    ' padding.
    AutoSizeControl(ab, 0, ab.Text + "zebrasku")
    GetMaxWidth = ab.Width
    ab.Font.Dispose()
    ab.Dispose()
    ' Caps the width at 95% of the working area. With pubworkingwindowwidth 1000, a measured 1200
    ' becomes 950.
    If GetMaxWidth > 0.95 * pubworkingwindowwidth Then GetMaxWidth = 0.95 * pubworkingwindowwidth
  End Function
  ''' <summary>
  ''' Each listed punctuation character becomes a space, so the length never changes and a dot
  ''' before an extension is lost: "a/b.txt" gives "a b txt".
  ''' </summary>
  Public Function ValidFileName(ByVal filename As String) As String
    Dim fn As String
    fn = filename
    fn = Replace(fn, "/", " ")
    fn = Replace(fn, "\", " ")
    fn = Replace(fn, "'", " ")
    fn = Replace(fn, """", " ")
    fn = Replace(fn, "*", " ")
    fn = Replace(fn, "[", " ")
    fn = Replace(fn, "]", " ")
    fn = Replace(fn, "<", " ")
    fn = Replace(fn, ">", " ")
    fn = Replace(fn, "=", " ")
    fn = Replace(fn, "+", " ")
    fn = Replace(fn, ".", " ")
    fn = Replace(fn, ",", " ")
    fn = Replace(fn, ".", " ")
    fn = Replace(fn, ";", " ")
    fn = Replace(fn, ":", " ")
    fn = Replace(fn, "?", " ")
    fn = Replace(fn, "|", " ")
    ValidFileName = fn
  End Function
  ''' <summary>
  ''' Key filter that accepts a digit, 8 (backspace), or 3 and 22 (the Ctrl+C and Ctrl+V control
  ''' codes). A paste is accepted only when the clipboard text passes IsNumeric, which may admit
  ''' signs or decimal points that typing a single key would not.
  ''' </summary>
  Public Function ValidNumber(ByVal keychar As String, ByVal keyascii As Integer) As Boolean
    If keychar Like "[0-9]" Or keyascii = 8 Or keyascii = 3 Or keyascii = 22 Then
      If keyascii = 22 Then
        If IsNumeric(Clipboard.GetDataObject.GetData(DataFormats.Text)) Then
          ValidNumber = True
        Else
          ValidNumber = False
        End If
      Else
        ValidNumber = True
      End If
    Else
      ValidNumber = False
    End If
  End Function
  ''' <summary>
  ''' Compares one character at a time, so a srchfor longer than one character never matches and
  ''' gives 0. Empty input, or any runtime error, also gives 0.
  ''' </summary>
  Public Function CountFor(ByVal locstr As String, ByVal srchfor As String) As Integer
    On Error GoTo bad_locstr
    Dim achar As String
    Dim cndx As Integer
    Dim numfor As Integer = 0
    CountFor = 0
    If locstr = "" Or srchfor = "" Then Exit Function
    For cndx = 1 To Len(locstr)
      achar = Mid(locstr, cndx, 1)
      If achar = srchfor Then numfor += 1
    Next cndx

    CountFor = numfor
    Exit Function
bad_locstr:
    CountFor = 0
  End Function
  ''' <summary>
  ''' Returns the field at zero-based index locnumb, but only when a delimiter follows it.
  ''' ("a,b,c,", 1, ",") gives "b", while index 2 of "a,b,c" gives Nothing because no third comma is
  ''' reached.
  ''' </summary>
  Public Function ParseChar(ByVal LOCPARS As String, ByVal locnumb As Integer, ByVal matchchar As String) As String
    Dim cIndex As Integer
    Dim cnum As Integer = 0
    Dim achar As String
    Dim getstr As String
    On Error GoTo bad_locpars

    ParseChar = Nothing
    getstr = Nothing
    If LOCPARS = "" Then Exit Function
    For cIndex = 1 To Len(LOCPARS)
      achar = Mid(LOCPARS, cIndex, 1)
      If achar = matchchar Then
        cnum = cnum + 1
        If cnum = locnumb + 1 Then
          ParseChar = getstr
          Exit Function
        End If
        ' Clears the gathered text at each delimiter, so getstr only ever holds the current field.
        getstr = Nothing
      Else
        getstr = getstr & achar
      End If
    Next cIndex
    Exit Function
bad_locpars:
    ParseChar = Nothing
  End Function
  
  ''' <summary>
  ''' True when no assessment row for this id is marked isinuse '!'. The code treats "" from the
  ''' lookup as none and "ERROR" as a failed lookup, which returns False. Otherwise the user
  ''' decides, and only vbYes gives True.
  ''' </summary>
  Public Function check_assessment_use(ByVal assessid) As Boolean
    Dim isinusebyuserid As String

    Try
      check_assessment_use = False
      isinusebyuserid = Get_Single_value("select userid from assessment where fu_asmt_id='" & Replace(CStr(assessid), "'", "''") & "' and isinuse='!'", QCDataConn)
      If isinusebyuserid = "" Then
        check_assessment_use = True 'assessmemt not in use
        Exit Function
      End If
      If isinusebyuserid = "ERROR" Then Exit Function
      ' Any answer other than vbYes leaves the result False.
      If FuYesNoMsg("User ID=" & isinusebyuserid & " is currently working on the selected assessment (or has had an unexpected abort while doing such).  Continue anyway?") = vbYes Then
        check_assessment_use = True
      End If
    Catch ex As Exception
      FuMsg("Could not check for assessment access. " + Err.Description)
    End Try
  End Function
  ''' <summary>
  ''' NullSearchNot leaves the caller out of the list, and a blank userid makes the condition "is
  ''' not null". Only an explicit vbNo stops the check. For action "P", freeze_clear_user runs
  ''' before True is returned, whether or not other users were found.
  ''' </summary>
  Public Function check_other_users(ByVal userid As String, ByVal action As String) As Boolean
    Dim loginusers As String

    Try
      check_other_users = False
      loginusers = Get_Single_values("select userid from users where userid " & NullSearchNot(userid) & " and (isinuse='@' or isinuse='!')", ",", True)
      If loginusers = "" Then

      Else
        If loginusers = "ERROR" Then Exit Function
        If action = "P" Then
          'purging data
          If FuYesNoMsg("Other users (" & loginusers & ") are shown as currently logged on (or had an unexpected abort previously). This administrative function should only be performed when no other users are logged on. Continue anyway?") = vbNo Then
            Exit Function
          End If
        Else
          If FuYesNoMsg("Other users (" & loginusers & ") are shown as currently logged on (or had an unexpected abort previously). It is recommended that this function only be performed when no other users are logged on. Continue?") = vbNo Then
            Exit Function
          End If
        End If
      End If
      If action = "P" Then
        freeze_clear_user("P", userid)
      End If
      check_other_users = True
    Catch ex As Exception
      FuMsg("Could not check other users: " + Err.Description)
    End Try
  End Function

  ''' <summary>
  ''' Looks for any other user marked '@'. None gives True, "ERROR" gives False, and otherwise only
  ''' vbYes from the user gives True.
  ''' </summary>
  Public Function check_administrative_user(ByVal userid As String) As Boolean
    Dim isinusebyuserid As String

    Try
      check_administrative_user = False
      isinusebyuserid = Get_Single_value("select userid from users where userid " & NullSearchNot(userid) & " and isinuse='@'", QCDataConn)
      If isinusebyuserid = "" Then
        check_administrative_user = True
        Exit Function
      End If
      If isinusebyuserid = "ERROR" Then Exit Function
      If FuYesNoMsg("An Administrator (User ID=" & isinusebyuserid & ") is currently performing an adminstrative function using the system (or has had an unexpected abort while doing such).  It is recommended that no other users log on at this time. Continue anyway?") = vbYes Then
        check_administrative_user = True
      End If
    Catch ex As Exception
      FuMsg("Could not check for user access. " + Err.Description)
    End Try
  End Function

  ''' <summary>
  ''' Searches from start and maps the hit back to a 1-based position in the whole string, or
  ''' returns 0. For start 3 in "abcabc" looking for "a", T is "cabc", InStr gives 2, and the result
  ''' is 3+2-1=4.
  ''' </summary>
  Public Function FindString(ByVal start As Long, ByVal thestring As String, ByVal lookfor As String) As Long
    Dim T As String
    T = Mid(thestring, start, Len(thestring))
    FindString = InStr(T, lookfor)
    If FindString > 0 Then
      FindString = start + FindString - 1
    End If
  End Function
  ''' <summary>
  ''' True for a real date in the records' month-first form MM/dd/yyyy, whatever the machine's
  ''' regional setting: "03/15/2008" passes, "15/03/2008" does not.
  ''' </summary>
  Public Function IsMonthFirstDate(ByVal thedate As String) As Boolean
    Return DateTime.TryParseExact(thedate, "MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, Nothing)
  End Function
  ''' <summary>
  ''' Reorders an 8-character yyyyMMdd value, so "20080315" becomes "03/15/2008". The characters are
  ''' not checked. Any other length returns today's date instead.
  ''' </summary>
  Public Function date_format(ByVal locString) As String
    Dim formatString As String
    Try
      If Len(locString) <> 8 Then
        formatString = Format(Now, "MM/dd/yyyy")
      Else
        formatString = Mid(locString, 5, 2) & "/" & Mid(locString, 7, 2) & "/" & Mid(locString, 1, 4)
      End If
      date_format = formatString
    Catch ex As Exception
      date_format = locString
      FuMsg(Err.Description)
    End Try
  End Function
  ''' <summary>
  ''' "00420" gives "420"; zeros after the first non-zero character are kept. A value that is all
  ''' zeros, such as "000", comes back unchanged, and "" gives "".
  ''' </summary>
  Public Function Strip_Leading_Zeros(ByVal value As String) As String
    Dim i As Integer, achar As String, GotNonZero As Boolean
    Strip_Leading_Zeros = ""
    For i = 1 To value.Length
      achar = Mid$(value, i, 1)
      If achar = "0" And GotNonZero = False Then GoTo NextChar
      GotNonZero = True
      Strip_Leading_Zeros = Strip_Leading_Zeros & achar
NextChar:
    Next
    If GotNonZero = False Then Strip_Leading_Zeros = value
  End Function
  ''' <summary>
  ''' Pads the trimmed value with zeros on the left: (5, "42") gives "00042". A value longer than
  ''' length keeps the first length characters of its trimmed text.
  ''' </summary>
  Public Function Pad_Leading_Zeros(ByVal length As Integer, ByVal value As String) As String
    If Len(Trim(value)) = length Then
      Pad_Leading_Zeros = Trim(value)
    ElseIf Len(Trim(value)) > length Then
      Pad_Leading_Zeros = Mid(Trim(value), 1, length)
    Else
      Pad_Leading_Zeros = StrDup(length - Len(Trim(value)), "0") & Trim(value)
    End If
  End Function
  ''' <summary>
  ''' When padright is True, the right-trimmed text keeps its leftmost padlength characters or gains
  ''' spaces on the right. Otherwise the left-trimmed text keeps its rightmost characters or gains
  ''' spaces on the left: ("abcdef", 4, False) gives "cdef".
  ''' </summary>
  Public Function Pad_String(ByVal padstring As String, ByVal padlength As Integer, ByVal padright As Boolean)
    Dim locstring As String
    locstring = ""
    If padright = True Then
      locstring = RTrim(padstring)
      If Len(locstring) > padlength Then
        locstring = Mid(locstring, 1, padlength)
      ElseIf Len(locstring) < padlength Then
        locstring = locstring & StrDup(padlength - Len(locstring), " ")
      End If
    Else
      locstring = LTrim(padstring)
      If Len(locstring) > padlength Then
        locstring = Mid(locstring, Len(locstring) - padlength + 1, padlength)
      ElseIf Len(locstring) < padlength Then
        locstring = StrDup(padlength - Len(locstring), " ") & locstring
      End If
    End If

    Return locstring

  End Function
  ''' <summary>
  ''' Builds an SQL literal. Blank, whitespace or Nothing gives unquoted Null; anything else is
  ''' quoted untrimmed with quotes doubled, so O'Neil becomes 'O''Neil'.
  ''' </summary>
  Public Function nullcheck(ByVal instring As String) As String
    On Error Resume Next
    If Trim(instring) = Nothing Then
      nullcheck = "Null"
    Else
      If InStr(instring, "'") > 0 Then
        instring = Replace(instring, "'", "''")
      End If
      nullcheck = "'" & instring & "'"
    End If
  End Function
  ''' <summary>
  ''' Builds a WHERE fragment, either " is null " or " ='value' " with quotes doubled. thestring
  ''' must not be Nothing, because .Trim is called on it.
  ''' </summary>
  Public Function NullSearch(ByVal thestring As String) As String
    Dim locstring As String = ""
    If thestring.Trim = "" Then
      locstring = " is null "
    Else
      locstring = " ='" & Replace(thestring, "'", "''") & "' "
    End If
    Return locstring
  End Function
  ''' <summary>
  ''' Negated form used by the user checks: " is not null " for a blank value, otherwise " &lt;&gt;
  ''' 'value' ".
  ''' </summary>
  Public Function NullSearchNot(ByVal thestring As String) As String
    Dim locstring As String = ""
    If thestring.Trim = "" Then
      locstring = " is not null "
    Else
      locstring = " <> '" & Replace(thestring, "'", "''") & "' "
    End If
    Return locstring
  End Function
  ''' <summary>
  ''' Sets the height to the text as wrapped at the control's current width, so the width must be
  ''' final first. Empty text leaves the height as it is.
  ''' </summary>
  Public Sub AutoSizeHeight(ByRef control As Control)
    Dim g As Graphics = control.CreateGraphics
    Dim newHeight As Single
    Dim existingHeight As Integer
    existingHeight = control.Height

    If control.Text <> "" Then
      newHeight = g.MeasureString(control.Text, control.Font, control.Width).Height
      control.Height = newHeight
    End If
    g.Dispose()
  End Sub
  ''' <summary>
  ''' Sizes the label of a message form: as wide as the longest line of thetext (at most 95% of the
  ''' working area), as high as the wrapped text, and with room below the last line, where an
  ''' underscore is drawn. GetMaxWidth needs pubFontSize set.
  ''' </summary>
  Public Sub SizeMessageLabel(ByVal label As Label, ByVal thetext As String)
    label.AutoSize = False
    label.Width = GetMaxWidth(thetext)
    ' Width is set above before this call because the height measurement wraps at that width.
    AutoSizeHeight(label)
    ' Adds a quarter of the font height; a 16-pixel font gives 4 extra pixels.
    label.Height += label.Font.Height \ 4
  End Sub
  ''' <summary>
  ''' Sizes the client area to largesttext measured unwrapped, plus textPadding on every side; a
  ''' padding of 3 adds 6 to each dimension.
  ''' </summary>
  Public Sub AutoSizeControl(ByVal control As Control, ByVal textPadding As Integer, _
    ByVal largesttext As String)

    Dim g As Graphics = control.CreateGraphics()
    Dim s As Size

    s = g.MeasureString(largesttext, control.Font).ToSize()
    control.ClientSize = New Size(s.Width + textPadding * 2, s.Height + textPadding * 2)
    g.Dispose()
  End Sub
  ''' <summary>
  ''' Besides centring X on the primary screen, stores the working area in the public fields that
  ''' GetMaxWidth uses. Errors are ignored.
  ''' </summary>
  Public Sub CenterForm(ByRef X As Form)
    Dim w As Screen
    On Error Resume Next
    w = Screen.PrimaryScreen
    pubworkingwindowheight = w.WorkingArea.Height
    pubworkingwindowwidth = w.WorkingArea.Width
    X.Top = (pubworkingwindowheight / 2) - (X.Height / 2)
    X.Left = (pubworkingwindowwidth - X.Width) / 2
  End Sub
  Public Function GetSAPIHelpFileMsg2() As String
    GetSAPIHelpFileMsg2 = "The item specific help file (Chapter 3: Item by item guide to CYVATRA) is available at " & _
      QualifyPath(pubapppath) & "CYVATRA20Item.chm. This is a standard help file and can be opened and read using a 3rd party reader software tool such as JAWS."
  End Function

  ''' <summary>
  ''' When UsingSAPI is set, the user is only told where the file is. Otherwise publicHelpFileName
  ''' must exist before GetHTMLHelp runs.
  ''' </summary>
  Public Sub GetGeneralHelp(ByVal lochWnd As Long, ByVal locHelpContextID As Integer)
    Dim helpmsg As String
    On Error Resume Next
    If UsingSAPI = True Then
      helpmsg = "The following help file can be read using a 3rd party screen reading tool (for example Jaws).  Use your operating system to locate and load this file." & vbCrLf & vbCrLf
      helpmsg = helpmsg + "The General Help File is located at:" & pubapppath & pubhelpfile & "."
      FuMsg(helpmsg)
    Else
      If My.Computer.FileSystem.FileExists(publicHelpFileName) = True Then
        GetHTMLHelp(lochWnd, publicHelpFileName, locHelpContextID)
      Else
        FuMsg("The help file, " & publicHelpFileName & ", could not be found.")
      End If
    End If
  End Sub


  ''' <summary>
  ''' Opens pubhelpfile from the application folder through the shell, so the registered viewer
  ''' shows it. Close and Dispose only release this Process object and leave the viewer running.
  ''' </summary>
  Public Sub GetHTMLHelp(ByVal ParentWindow As Long, ByVal HelpFile As String, _
      ByVal ContextID As Integer)
    Dim pPath As String
    On Error GoTo errhandler
    pPath = QualifyPath(My.Application.Info.DirectoryPath) & pubhelpfile
    If Not My.Computer.FileSystem.FileExists(pPath) Then
      MsgBox("Cannot find file " + pPath + ". Re-install the software.")
      Exit Sub
    End If

    Dim pHelp As New System.Diagnostics.Process
    With pHelp
      With .StartInfo
        .UseShellExecute = True
        .FileName = pPath
      End With
      .Start()
      .Close()
      .Dispose()
    End With
    Exit Sub
errhandler:
    FuMsg(Err.Description)
  End Sub

  Public Function GetSAPIHelpFileMsg(ByVal thefile As String) As String
    GetSAPIHelpFileMsg = "The help file is available at " & thefile & ". This is a standard help file and can be opened and read using a 3rd party reader software tool such as JAWS."
  End Function

  ''' <summary>
  ''' On cancel, returns "" when clearvalue is set, else default_path. Any exception returns
  ''' default_path after a message.
  ''' </summary>
  Public Function PickFolder(ByVal locMsg As String, ByVal default_path As String, ByVal clearvalue As Boolean) As String
    'select a folder
    Dim parse_choice As String
    Dim FolderDialog1 As New FolderBrowserDialog

    Try
      With FolderDialog1
        .Description = "Select the directory to be used for " + locMsg + "."
        .RootFolder = Environment.SpecialFolder.MyComputer
        .SelectedPath = default_path
      End With

      Dim dlgResult As DialogResult
      dlgResult = FolderDialog1.ShowDialog()
      If dlgResult = DialogResult.OK Then
        parse_choice = FolderDialog1.SelectedPath
      Else
        If clearvalue = True Then
          parse_choice = ""
        Else
          parse_choice = default_path
        End If
      End If
      FolderDialog1 = Nothing
      PickFolder = parse_choice
    Catch ex As Exception
      PickFolder = default_path
      FuMsg("Could not select folder:" + Err.Description)
    End Try
  End Function
  Public Function GetListText(ByVal labeltext As String, ByVal itemtext As String) As String
    GetListText = labeltext + " from following list (press tab key to go to list).  this list will let you scroll to select a " + itemtext + "."
  End Function

  ''' <summary>
  ''' Starts in default_file's folder. Cancel and errors are handled as in PickFolder.
  ''' </summary>
  Public Function PickFile(ByVal locMsg As String, ByVal default_file As String, ByVal clearvalue As Boolean) As String
    'select a file
    Dim parse_choice As String
    Dim FileDialog1 As New OpenFileDialog

    Try
      With FileDialog1
        .Title = "Select the file to be used for " + locMsg + "."
        .InitialDirectory = Path.GetDirectoryName(default_file)
      End With

      Dim dlgResult As DialogResult
      dlgResult = FileDialog1.ShowDialog()
      If dlgResult = DialogResult.OK Then
        parse_choice = FileDialog1.FileName
      Else
        If clearvalue = True Then
          parse_choice = ""
        Else
          parse_choice = default_file
        End If
      End If
      FileDialog1 = Nothing
      PickFile = parse_choice
    Catch ex As Exception
      PickFile = default_file
      FuMsg("Could not select file:" + Err.Description)
    End Try
  End Function
  ''' <summary>
  ''' Adds a trailing backslash when missing: "C:\app" gives "C:\app\". An empty string or Nothing
  ''' makes Substring fail, and the result is then Nothing.
  ''' </summary>
  Public Function QualifyPath(ByVal cDir As String) As String
    On Error GoTo errhandler
    If cDir.Substring(cDir.Length - 1, 1) = "\" Then
      QualifyPath = cDir
    Else
      QualifyPath = cDir & "\"
    End If
    Exit Function
errhandler:
    QualifyPath = Nothing
  End Function
End Module
