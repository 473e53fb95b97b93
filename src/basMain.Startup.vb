Option Strict Off
Partial Module basMain
  Public pubworkingwindowheight As Integer
  Public pubworkingwindowwidth As Integer
  Public pubrecseterror As String

  Public ICD9Conn As String
  Public ICD10Conn As String
  Public QCDataConn As String
  Public CYVATRADictConn As String
  Public SWBDictConn As String
  Public pubapppath As String

  ''' <summary>
  ''' The HtmlHelpA entry point is the ANSI version, so lpHelpFile is passed as an ANSI string.
  ''' </summary>
  Public Declare Function HTMLHelp_BaseCall Lib "hhctrl.ocx" Alias "HtmlHelpA" (ByVal hWnd As IntPtr, ByVal lpHelpFile As String, ByVal uCommand As Integer, ByVal dwData As Integer) As Integer
  ''' <summary>
  ''' With this command, dwData carries the numeric help context ID.
  ''' </summary>
  Public Const HH_HELP_CONTEXT = &HF

  ''' <summary>
  ''' This is late bound. Main sets it with CreateObject, and it stays Nothing when SAPI is not
  ''' available.
  ''' </summary>
  Public Voice As Object
  Public last_spoken_item As String
  Public ScreenVars As Collection

  Public pubBackupPath As String
  Public pubExchangePath As String
  Public pubImportPath As String
  Public pubReportPath As String
  Public UsingSAPI As Boolean
  Public pubFontSize As Integer

  Public publicHelpFileName As String


  Public pubuserid As String
  Public pubpassword As String
  Public pubrights As String

  Friend Sub Main()
    Dim ans As String
    Dim message As String
    Dim errorcondition As String = ""
    ' The working area excludes the taskbar. Errors while reading the screen are ignored, so both
    ' sizes can stay 0.
    On Error Resume Next
    Dim PrimaryScreen As Screen = Screen.PrimaryScreen
    pubworkingwindowheight = PrimaryScreen.WorkingArea.Height
    pubworkingwindowwidth = PrimaryScreen.WorkingArea.Width

    ' Any error from here up to the On Error GoTo L1 line lands at ExitHere. That covers path
    ' lookup, folder creation and every test data copy, not only permission problems.
    On Error GoTo ExitHere
    pubapppath = QualifyPath(My.Application.Info.DirectoryPath)
    ' pubhelpfile is a module field with an initializer, so it already holds its value when Main
    ' runs.
    publicHelpFileName = pubapppath & pubhelpfile

    ' This must follow the pubapppath assignment, because every connection string is built from
    ' it. It must also come before CheckNetworkInstall, which opens QCDataConn.
    SetDataConnVars()

    If Not My.Computer.FileSystem.DirectoryExists(pubapppath & "\exchange") Then
      System.IO.Directory.CreateDirectory(pubapppath & "\exchange") 'If the folder does not exist, create it.
    End If

    If Not My.Computer.FileSystem.DirectoryExists(pubapppath & "\backup") Then
      System.IO.Directory.CreateDirectory(pubapppath & "\backup") 'If the folder does not exist, create it.
    End If
    If Not My.Computer.FileSystem.DirectoryExists(pubapppath & "\import") Then
      System.IO.Directory.CreateDirectory(pubapppath & "\import") 'If the folder does not exist, create it.
    End If
    If Not My.Computer.FileSystem.DirectoryExists(pubapppath & "\reports") Then
      System.IO.Directory.CreateDirectory(pubapppath & "\reports") 'If the folder does not exist, create it.
    End If

    'This next section is needed to copy over the default QC and import file into the import directory.   
    If Not My.Computer.FileSystem.FileExists(pubapppath & "import\CYVATRA_QC_CYVATRA_TEST_DATA.TXT") Then 'This checks for an existing import file already present in the import directory.
      ' This block is skipped when the import copy already exists, even if a new source file is
      ' present. That source file is then left where it is.
      If My.Computer.FileSystem.FileExists(pubapppath & "CYVATRA_QC_CYVATRA_TEST_DATA.TXT") Then 'This checks for an incoming TXT file in the CYVATRA QC directory.
        ' The copy into import runs first, so a failure there jumps to ExitHere while the source
        ' file is still in place. The next start then tries the staging again, because the import
        ' copy is still absent.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA_TEST_DATA.TXT", pubapppath & "import\CYVATRA_QC_CYVATRA_TEST_DATA.TXT") 'This copies the TXT file from the CYVATRA QC main directory to the CYVATRA QC Import directory.
        ' An .OLD file left by an earlier staging is overwritten.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA_TEST_DATA.TXT", pubapppath & "CYVATRA_QC_CYVATRA_TEST_DATA.OLD", True) 'This copies the TXT to an OLD file.  This prevents the file from being copied back over again when the program is restarted.
        ' Deleting the source is what keeps this block from running again on the next start. The
        ' import check above only applies while the import copy exists.
        My.Computer.FileSystem.DeleteFile(pubapppath & "CYVATRA_QC_CYVATRA_TEST_DATA.TXT") 'This deletes the TXT file from the source folder.
      End If
    End If

    If Not My.Computer.FileSystem.FileExists(pubapppath & "import\CYVATRA_QC_SWB_TEST_DATA.TXT") Then 'This checks for an existing import SWB DATA file already present in the import directory.
      If My.Computer.FileSystem.FileExists(pubapppath & "CYVATRA_QC_SWB_TEST_DATA.TXT") Then 'This checks for an incoming TXT file in the CYVATRA QC directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_SWB_TEST_DATA.TXT", pubapppath & "import\CYVATRA_QC_SWB_TEST_DATA.TXT") 'This copies the TXT file from the CYVATRA QC main directory to the CYVATRA QC Import directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_SWB_TEST_DATA.TXT", pubapppath & "CYVATRA_QC_SWB_TEST_DATA.OLD", True) 'This copies the TXT to an OLD file.  This prevents the file from being copied back over again when the program is restarted.
        My.Computer.FileSystem.DeleteFile(pubapppath & "CYVATRA_QC_SWB_TEST_DATA.TXT") 'This deletes the TXT file from the source folder.
      End If
    End If

    ' This staging block and the ones below follow the same copy, copy to .OLD, delete order as
    ' the first block, each for its own test data file.
    If Not My.Computer.FileSystem.FileExists(pubapppath & "import\CYVATRA_QC_CYVATRA30_TEST_DATA.TXT") Then 'This checks for an existing import file already present in the import directory.
      If My.Computer.FileSystem.FileExists(pubapppath & "CYVATRA_QC_CYVATRA30_TEST_DATA.TXT") Then 'This checks for an incoming TXT file in the CYVATRA QC directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_TEST_DATA.TXT", pubapppath & "import\CYVATRA_QC_CYVATRA30_TEST_DATA.TXT") 'This copies the TXT file from the CYVATRA QC main directory to the CYVATRA QC Import directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_TEST_DATA.TXT", pubapppath & "CYVATRA_QC_CYVATRA30_TEST_DATA.OLD", True) 'This copies the TXT to an OLD file.  This prevents the file from being copied back over again when the program is restarted.
        My.Computer.FileSystem.DeleteFile(pubapppath & "CYVATRA_QC_CYVATRA30_TEST_DATA.TXT") 'This deletes the TXT file from the source folder.
      End If
    End If

    'CYVATRA 3.0 version 1-02-1 
    If Not My.Computer.FileSystem.FileExists(pubapppath & "import\CYVATRA_QC_CYVATRA30_1-02-1_TEST_DATA.TXT") Then 'This checks for an existing import file already present in the import directory.
      If My.Computer.FileSystem.FileExists(pubapppath & "CYVATRA_QC_CYVATRA30_1-02-1_TEST_DATA.TXT") Then 'This checks for an incoming TXT file in the CYVATRA QC directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-02-1_TEST_DATA.TXT", pubapppath & "import\CYVATRA_QC_CYVATRA30_1-02-1_TEST_DATA.TXT") 'This copies the TXT file from the CYVATRA QC main directory to the CYVATRA QC Import directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-02-1_TEST_DATA.TXT", pubapppath & "CYVATRA_QC_CYVATRA30_1-02-1_TEST_DATA.OLD", True) 'This copies the TXT to an OLD file.  This prevents the file from being copied back over again when the program is restarted.
        My.Computer.FileSystem.DeleteFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-02-1_TEST_DATA.TXT") 'This deletes the TXT file from the source folder.
      End If
    End If

    'CYVATRA 3.0 version 1-10-1 
    If Not My.Computer.FileSystem.FileExists(pubapppath & "import\CYVATRA_QC_CYVATRA30_1-10-1_TEST_DATA.TXT") Then 'This checks for an existing import file already present in the import directory.
      If My.Computer.FileSystem.FileExists(pubapppath & "CYVATRA_QC_CYVATRA30_1-10-1_TEST_DATA.TXT") Then 'This checks for an incoming TXT file in the CYVATRA QC directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-10-1_TEST_DATA.TXT", pubapppath & "import\CYVATRA_QC_CYVATRA30_1-10-1_TEST_DATA.TXT") 'This copies the TXT file from the CYVATRA QC main directory to the CYVATRA QC Import directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-10-1_TEST_DATA.TXT", pubapppath & "CYVATRA_QC_CYVATRA30_1-10-1_TEST_DATA.OLD", True) 'This copies the TXT to an OLD file.  This prevents the file from being copied back over again when the program is restarted.
        My.Computer.FileSystem.DeleteFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-10-1_TEST_DATA.TXT") 'This deletes the TXT file from the source folder.
      End If
    End If

    'CYVATRA 3.0 version 1-11-0 
    If Not My.Computer.FileSystem.FileExists(pubapppath & "import\CYVATRA_QC_CYVATRA30_1-11-0_TEST_DATA.TXT") Then 'This checks for an existing import file already present in the import directory.
      If My.Computer.FileSystem.FileExists(pubapppath & "CYVATRA_QC_CYVATRA30_1-11-0_TEST_DATA.TXT") Then 'This checks for an incoming TXT file in the CYVATRA QC directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-11-0_TEST_DATA.TXT", pubapppath & "import\CYVATRA_QC_CYVATRA30_1-11-0_TEST_DATA.TXT") 'This copies the TXT file from the CYVATRA QC main directory to the CYVATRA QC Import directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-11-0_TEST_DATA.TXT", pubapppath & "CYVATRA_QC_CYVATRA30_1-11-0_TEST_DATA.OLD", True) 'This copies the TXT to an OLD file.  This prevents the file from being copied back over again when the program is restarted.
        My.Computer.FileSystem.DeleteFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-11-0_TEST_DATA.TXT") 'This deletes the TXT file from the source folder.
      End If
    End If

    'CYVATRA 3.0 version 1-12-0 
    If Not My.Computer.FileSystem.FileExists(pubapppath & "import\CYVATRA_QC_CYVATRA30_1-12-0_TEST_DATA.TXT") Then 'This checks for an existing import file already present in the import directory.
      If My.Computer.FileSystem.FileExists(pubapppath & "CYVATRA_QC_CYVATRA30_1-12-0_TEST_DATA.TXT") Then 'This checks for an incoming TXT file in the CYVATRA QC directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-12-0_TEST_DATA.TXT", pubapppath & "import\CYVATRA_QC_CYVATRA30_1-12-0_TEST_DATA.TXT") 'This copies the TXT file from the CYVATRA QC main directory to the CYVATRA QC Import directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-12-0_TEST_DATA.TXT", pubapppath & "CYVATRA_QC_CYVATRA30_1-12-0_TEST_DATA.OLD", True) 'This copies the TXT to an OLD file.  This prevents the file from being copied back over again when the program is restarted.
        My.Computer.FileSystem.DeleteFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-12-0_TEST_DATA.TXT") 'This deletes the TXT file from the source folder.
      End If
    End If

    'CYVATRA 3.0 version 1-13-0 
    If Not My.Computer.FileSystem.FileExists(pubapppath & "import\CYVATRA_QC_CYVATRA30_1-13-0_TEST_DATA.TXT") Then 'This checks for an existing import file already present in the import directory.
      If My.Computer.FileSystem.FileExists(pubapppath & "CYVATRA_QC_CYVATRA30_1-13-0_TEST_DATA.TXT") Then 'This checks for an incoming TXT file in the CYVATRA QC directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-13-0_TEST_DATA.TXT", pubapppath & "import\CYVATRA_QC_CYVATRA30_1-13-0_TEST_DATA.TXT") 'This copies the TXT file from the CYVATRA QC main directory to the CYVATRA QC Import directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-13-0_TEST_DATA.TXT", pubapppath & "CYVATRA_QC_CYVATRA30_1-13-0_TEST_DATA.OLD", True) 'This copies the TXT to an OLD file.  This prevents the file from being copied back over again when the program is restarted.
        My.Computer.FileSystem.DeleteFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-13-0_TEST_DATA.TXT") 'This deletes the TXT file from the source folder.
      End If
    End If

    'CYVATRA 3.0 version 1-14-0 
    If Not My.Computer.FileSystem.FileExists(pubapppath & "import\CYVATRA_QC_CYVATRA30_1-14-0_TEST_DATA.TXT") Then 'This checks for an existing import file already present in the import directory.
      If My.Computer.FileSystem.FileExists(pubapppath & "CYVATRA_QC_CYVATRA30_1-14-0_TEST_DATA.TXT") Then 'This checks for an incoming TXT file in the CYVATRA QC directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-14-0_TEST_DATA.TXT", pubapppath & "import\CYVATRA_QC_CYVATRA30_1-14-0_TEST_DATA.TXT") 'This copies the TXT file from the CYVATRA QC main directory to the CYVATRA QC Import directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-14-0_TEST_DATA.TXT", pubapppath & "CYVATRA_QC_CYVATRA30_1-14-0_TEST_DATA.OLD", True) 'This copies the TXT to an OLD file.  This prevents the file from being copied back over again when the program is restarted.
        My.Computer.FileSystem.DeleteFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-14-0_TEST_DATA.TXT") 'This deletes the TXT file from the source folder.
      End If
    End If

    'CYVATRA 3.0 version 1-15-0 
    If Not My.Computer.FileSystem.FileExists(pubapppath & "import\CYVATRA_QC_CYVATRA30_1-15-0_TEST_DATA.TXT") Then 'This checks for an existing import file already present in the import directory.
      If My.Computer.FileSystem.FileExists(pubapppath & "CYVATRA_QC_CYVATRA30_1-15-0_TEST_DATA.TXT") Then 'This checks for an incoming TXT file in the CYVATRA QC directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-15-0_TEST_DATA.TXT", pubapppath & "import\CYVATRA_QC_CYVATRA30_1-15-0_TEST_DATA.TXT") 'This copies the TXT file from the CYVATRA QC main directory to the CYVATRA QC Import directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-15-0_TEST_DATA.TXT", pubapppath & "CYVATRA_QC_CYVATRA30_1-15-0_TEST_DATA.OLD", True) 'This copies the TXT to an OLD file.  This prevents the file from being copied back over again when the program is restarted.
        My.Computer.FileSystem.DeleteFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-15-0_TEST_DATA.TXT") 'This deletes the TXT file from the source folder.
      End If
    End If

    'CYVATRA 3.0 version 1-16-0 
    If Not My.Computer.FileSystem.FileExists(pubapppath & "import\CYVATRA_QC_CYVATRA30_1-16-0_TEST_DATA.TXT") Then 'This checks for an existing import file already present in the import directory.
      If My.Computer.FileSystem.FileExists(pubapppath & "CYVATRA_QC_CYVATRA30_1-16-0_TEST_DATA.TXT") Then 'This checks for an incoming TXT file in the CYVATRA QC directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-16-0_TEST_DATA.TXT", pubapppath & "import\CYVATRA_QC_CYVATRA30_1-16-0_TEST_DATA.TXT") 'This copies the TXT file from the CYVATRA QC main directory to the CYVATRA QC Import directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-16-0_TEST_DATA.TXT", pubapppath & "CYVATRA_QC_CYVATRA30_1-16-0_TEST_DATA.OLD", True) 'This copies the TXT to an OLD file.  This prevents the file from being copied back over again when the program is restarted.
        My.Computer.FileSystem.DeleteFile(pubapppath & "CYVATRA_QC_CYVATRA30_1-16-0_TEST_DATA.TXT") 'This deletes the TXT file from the source folder.
      End If
    End If

    'CYVATRA 3.0 version 2-01-0 
    If Not My.Computer.FileSystem.FileExists(pubapppath & "import\CYVATRA_QC_CYVATRA30_2-01-0_TEST_DATA.TXT") Then 'This checks for an existing import file already present in the import directory.
      If My.Computer.FileSystem.FileExists(pubapppath & "CYVATRA_QC_CYVATRA30_2-01-0_TEST_DATA.TXT") Then 'This checks for an incoming TXT file in the CYVATRA QC directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_2-01-0_TEST_DATA.TXT", pubapppath & "import\CYVATRA_QC_CYVATRA30_2-01-0_TEST_DATA.TXT") 'This copies the TXT file from the CYVATRA QC main directory to the CYVATRA QC Import directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_2-01-0_TEST_DATA.TXT", pubapppath & "CYVATRA_QC_CYVATRA30_2-01-0_TEST_DATA.OLD", True) 'This copies the TXT to an OLD file.  This prevents the file from being copied back over again when the program is restarted.
        My.Computer.FileSystem.DeleteFile(pubapppath & "CYVATRA_QC_CYVATRA30_2-01-0_TEST_DATA.TXT") 'This deletes the TXT file from the source folder.
      End If
    End If


    'CYVATRA 3.0 version 2-02-0 
    If Not My.Computer.FileSystem.FileExists(pubapppath & "import\CYVATRA_QC_CYVATRA30_2-02-0_TEST_DATA.TXT") Then 'This checks for an existing import file already present in the import directory.
      If My.Computer.FileSystem.FileExists(pubapppath & "CYVATRA_QC_CYVATRA30_2-02-0_TEST_DATA.TXT") Then 'This checks for an incoming TXT file in the CYVATRA QC directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_2-02-0_TEST_DATA.TXT", pubapppath & "import\CYVATRA_QC_CYVATRA30_2-02-0_TEST_DATA.TXT") 'This copies the TXT file from the CYVATRA QC main directory to the CYVATRA QC Import directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_2-02-0_TEST_DATA.TXT", pubapppath & "CYVATRA_QC_CYVATRA30_2-02-0_TEST_DATA.OLD", True) 'This copies the TXT to an OLD file.  This prevents the file from being copied back over again when the program is restarted.
        My.Computer.FileSystem.DeleteFile(pubapppath & "CYVATRA_QC_CYVATRA30_2-02-0_TEST_DATA.TXT") 'This deletes the TXT file from the source folder.
      End If
    End If

    'CYVATRA 3.0 version 3.00.0
    If Not My.Computer.FileSystem.FileExists(pubapppath & "import\CYVATRA_QC_CYVATRA30_3-00-0_TEST_DATA.TXT") Then 'This checks for an existing import file already present in the import directory.
      If My.Computer.FileSystem.FileExists(pubapppath & "CYVATRA_QC_CYVATRA30_3-00-0_TEST_DATA.TXT") Then 'This checks for an incoming TXT file in the CYVATRA QC directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_3-00-0_TEST_DATA.TXT", pubapppath & "import\CYVATRA_QC_CYVATRA30_3-00-0_TEST_DATA.TXT") 'This copies the TXT file from the CYVATRA QC main directory to the CYVATRA QC Import directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_3-00-0_TEST_DATA.TXT", pubapppath & "CYVATRA_QC_CYVATRA30_3-00-0_TEST_DATA.OLD", True) 'This copies the TXT to an OLD file.  This prevents the file from being copied back over again when the program is restarted.
        My.Computer.FileSystem.DeleteFile(pubapppath & "CYVATRA_QC_CYVATRA30_3-00-0_TEST_DATA.TXT") 'This deletes the TXT file from the source folder.
      End If
    End If

    'CYVATRA 3.0 version 3.00.0
    If Not My.Computer.FileSystem.FileExists(pubapppath & "import\CYVATRA_QC_CYVATRA30_3-00-0_TEST_DATA_2020.TXT") Then 'This checks for an existing import file already present in the import directory.
      If My.Computer.FileSystem.FileExists(pubapppath & "CYVATRA_QC_CYVATRA30_3-00-0_TEST_DATA_2020.TXT") Then 'This checks for an incoming TXT file in the CYVATRA QC directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_3-00-0_TEST_DATA_2020.TXT", pubapppath & "import\CYVATRA_QC_CYVATRA30_3-00-0_TEST_DATA_2020.TXT") 'This copies the TXT file from the CYVATRA QC main directory to the CYVATRA QC Import directory.
        My.Computer.FileSystem.CopyFile(pubapppath & "CYVATRA_QC_CYVATRA30_3-00-0_TEST_DATA_2020.TXT", pubapppath & "CYVATRA_QC_CYVATRA30_3-00-0_TEST_DATA_2020.OLD", True) 'This copies the TXT to an OLD file.  This prevents the file from being copied back over again when the program is restarted.
        My.Computer.FileSystem.DeleteFile(pubapppath & "CYVATRA_QC_CYVATRA30_3-00-0_TEST_DATA_2020.TXT") 'This deletes the TXT file from the source folder.
      End If
    End If


    ' From here on, errors go to L1, which shows Err.Description instead of the folder access
    ' message.
    On Error GoTo L1


    ' Each missing database ends Main with a message before any connection is opened. No form has
    ' been shown yet, so returning from Main ends the program.
    If My.Computer.FileSystem.FileExists(pubapppath & "mdsdave.mdb") = True Then
    Else
      FuMsg("File " & pubapppath & "mdsdave.mdb must be present.  Application cannot start.")
      Exit Sub
    End If

    If My.Computer.FileSystem.FileExists(pubapppath & "mdsdict.mdb") = True Then
    Else
      FuMsg("File " & pubapppath & "mdsdict.mdb must be present.  Application cannot start.")
      Exit Sub
    End If

    If My.Computer.FileSystem.FileExists(pubapppath & "swbdict.mdb") = True Then
    Else
      FuMsg("File " & pubapppath & "swbdict.mdb must be present.  Application cannot start.")
      Exit Sub
    End If

    If My.Computer.FileSystem.FileExists(pubapppath & "icd9.mdb") = True Then
    Else
      FuMsg("File " & pubapppath & "icd9.mdb must be present.  Application cannot start.")
      Exit Sub
    End If

    If My.Computer.FileSystem.FileExists(pubapppath & "icd10.mdb") = True Then
    Else
      FuMsg("File " & pubapppath & "icd10.mdb must be present.  Application cannot start.")
      Exit Sub
    End If


    ' A False result returns from Main without any further message from this routine.
    If CheckNetworkInstall() = False Then
      Exit Sub
    End If

    Load_Preferences_XML(pubapppath & pubpreference_file)

    ' Resume Next lets CreateObject fail quietly when SAPI is not registered. Voice then stays
    ' Nothing instead of jumping to L1.
    On Error Resume Next
    Voice = CreateObject("SAPI.SpVoice")

    On Error GoTo L1
    If Voice Is Nothing Then
      ' This is only a notice; startup continues without speech.
      FuMsg("Voice SAPI is not installed")
    End If


    message = "***Warning***" & vbCrLf & vbCrLf
    message = message & "Welcome to CYVATRA QC version " & pubversion & "." & vbCrLf & vbCrLf
    message = message & Chr(149) & "  This warning banner provides privacy and security notices consistent with applicable federal laws, directives, and other federal guidance for accessing this Government system, which includes (1) this computer network, (2) all computers connected to this network, and (3) all devices and storage media attached to this network or to a computer on this network." & vbCrLf & vbCrLf
    message = message & Chr(149) & "  This system is provided for Government-authorized use only." & vbCrLf & vbCrLf
    message = message & Chr(149) & "  Unauthorized or improper use of this system is prohibited and may result in disciplinary action and/or civil and criminal penalties." & vbCrLf & vbCrLf
    message = message & Chr(149) & "  Personal use of social media and networking sites on this system is limited as to not interfere with official work duties and is subject to monitoring." & vbCrLf & vbCrLf
    message = message & Chr(149) & "  By using this system, you understand and consent to the following: " & vbCrLf & vbCrLf
    message = message & "  o  The Government may monitor, record, and audit your system usage, including usage of personal devices and email systems for official duties or to conduct OBNERIA business. Therefore, you have no reasonable expectation of privacy regarding any communication or data transiting or stored on this system. At any time, and for any lawful Government purpose, the government may monitor, intercept, and search and seize any communication or data transiting or stored on this system." & vbCrLf & vbCrLf
    message = message & "  o  Any communication or data transiting or stored on this system may be disclosed or used for any lawful Government purpose." & vbCrLf & vbCrLf

    message = message & vbCrLf & vbCrLf
    message = message & "If this is a laptop that could be stolen, please make sure you encrypt your data and secure your device."
    message = message & vbCrLf & vbCrLf
    message = message & "Continue?"

    ' End stops the process immediately. No later step runs, including the user freeze and clear
    ' calls.
    If FuYesNoMsg(message) = vbNo Then End

    ' pubuserid is read right after this dialog closes. The dialog's own result is not checked
    ' here, so the lookup below uses whatever value pubuserid holds then.
    Dim frmlogon As New frmlogon
    frmlogon.ShowDialog()
    frmlogon = Nothing

    ' Only "ERROR" ends the program here. An empty result continues without a prompt. "!" and "@"
    ' each ask the user whether to continue. Any other value also continues without a prompt.
    ans = Get_Single_value("select isinuse from users where userid " & NullSearch(pubuserid), QCDataConn)
    If ans = "ERROR" Then
      End
    End If
    If ans = "" Then
    Else
      If ans = "!" Then
        If FuYesNoMsg("User=" & pubuserid & " is shown as currently logged on (or had an unexpected abort previously). Continue anyway?") = vbNo Then
          End
        End If
      Else
        If ans = "@" Then
          If FuYesNoMsg("User=" & pubuserid & " is shown as currently logged on and performing an Administrator function (or had an unexpected abort previously). Continue anyway?") = vbNo Then
            End
          End If
        End If
      End If
    End If

    ' A False result ends the program before the user is marked by freeze_clear_user.
    If check_administrative_user(pubuserid) = False Then
      End
    End If

    ' The "F" call runs after every check that can End the program. Nothing after it ends the
    ' program before the matching "C" call.
    freeze_clear_user("F", pubuserid)

    Dim mainform As New frmmain 'This sequence forces the main form to load so that the main menu can be set BEFORE the main form is first shown.
    mainform = New frmmain
    ' ShowDialog blocks until the main window closes, so the "C" call below runs only after the
    ' user leaves the main window. Any End or unhandled stop before then skips it.
    frmmain.ShowDialog()
    frmmain = Nothing

    freeze_clear_user("C", pubuserid)
    Exit Sub


' This message blames folder access for any error raised between the On Error GoTo ExitHere line
' and the On Error GoTo L1 line.
ExitHere:
    FuMsg("CYVATRA QC Could Not Be Started: Directory " & pubapppath & " must have full read/write access,  CYVATRA QC will now terminate.")
    Exit Sub

' This handles errors raised after the database checks begin. Main then returns, which ends
' startup.
L1:
    FuMsg("CYVATRA QC Could Not Be Started:" & Err.Description & ",  CYVATRA QC will now terminate.")
  End Sub
  Public Sub SetDataConnVars()
    ' Microsoft.Jet.OLEDB.4.0 is only available to 32-bit processes, so the program must run as
    ' 32-bit to open these files. Each path is pubapppath with the file name appended directly.
    QCDataConn = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & pubapppath & "mdsdave.mdb"
    CYVATRADictConn = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & pubapppath & "mdsdict.mdb"
    SWBDictConn = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & pubapppath & "swbdict.mdb"

    ICD9Conn = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & pubapppath & "icd9.mdb"
    ICD10Conn = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & pubapppath & "icd10.mdb"
  End Sub
  Public Sub ResizeListView(ByVal listview1 As System.Windows.Forms.ListView)
    Dim i As Integer

    ' With no columns, the loop does nothing. Each column is resized separately using the
    ' HeaderSize style.
    For i = 0 To listview1.Columns.Count - 1
      listview1.AutoResizeColumn(i, ColumnHeaderAutoResizeStyle.HeaderSize)
    Next i
  End Sub
  ''' <summary>
  ''' This returns True only when the test query can be run against QCDataConn. The rows it returns
  ''' are not used here.
  ''' </summary>
  Public Function CheckNetworkInstall() As Boolean

    Dim the_data As DataSet = Nothing
    Dim thesql As String = Nothing

    Try
      ' The fixed userid only keeps the query small. The check depends on whether the query can be
      ' run, not on what it finds.
      thesql = "SELECT * FROM users where userid='zebraskunk' ORDER BY userid"

      If OpenRecordsetNetworkTest(thesql, QCDataConn) = False Then
        CheckNetworkInstall = False
        GoTo ExitHere
      End If

      CheckNetworkInstall = True

    Catch ex As Exception
      ' End terminates the whole process here; the function does not return False to Main.
      FuMsg("Could not start software:" & Err.Description)
      End
    End Try

ExitHere:
    Exit Function

  End Function

  ''' <summary>
  ''' The preferences file name is appended to pubapppath when Main loads preferences.
  ''' </summary>
  Public pubpreference_file As String = "mdsqcpreferences.xml"
  ''' <summary>
  ''' This value is shown in the startup warning banner.
  ''' </summary>
  Public pubversion As String = "9.14.02"
  Public pubversiondate As String = "01/26/2022"
  'Changelog.
  '* 9.14.02 UPdating the test data file including the require code for the 9-14 CYVATRA update.
  '* 9.14.01	Updating the help file.
  '* 9.14.00	Updating the help file.  Remove the unused discharge date and Assessment Reason F items from Item Selection menu for CYVATRA 3.0 people..
  '* 9.14.00	Added WHEN-V-DATE action code.  Update the test data CYVATRA 3.0 and QC files to the latest file from the export for the 9-14 release.  Added TRDI functions.
  '* 9.14.00	Updated for new PHDRGHSPA and PDRGHSBA values for RUG 4.01 values.  
  '* 9.14.00	Updated for new DTHV00 values
  '* 9.14.00	Added missing intvent_entry and intvent_sent values to XML routines.
  '07/11/2007	Updated startup message.
  '07/03/2007	Fixed import errors with an unusal CMS text file.	Corrected problem using DB lock so that it uses the DB default.
  '05/02/2007	Added A1300 ADL Support.
  '03/20/2007	Added B3400 Support.
  '03/19/2007    Added V02 PRIOR Code Changes
  '12/07/2005	Added new OASIS Prior Inpt Facility.
  '09/02/2005	Update Data base to include missing diagnosis/ statement at start and end of export.  Updated help files.  Added A1000 code.
  '12/08/2004 	Added Line Number to input file reading and verift routine.  Added new interface verification constants to interface checks.
  '12/06/2004 Added Archive file export for CYVATRA and SWB.  Updated help files.
  '12/05/2004 Added OASIS interface export.
  '11/29/2004 Updated interface verification logic. Added OASIS test import file and check module.
  '11/28/2004 Added ICD10, Fixed HIPPS bug.  Added test routine for input files fromCMS.
  '11/07/2004 Added RFA Determination Logic.
  '10/04/2004 Added PPS Classification Determination Logic.
  '09/06/2004 Added new D_code selection to QCFUNCT2 and QCFUNCT2m.
  '08/27/2004 Added the "DELETE MOVEOUT" due to death code to the user selection screen.

  Public publabel_separation As Integer = -2
  Public pubvertical_separation As Integer = 3
  Public pubhorizontal_separation As Integer = 2
  Public pubindent_separation As Integer = 10
  Public CYVATRADictTable As String = "cyvatra_d130"
  Public CYVATRADictTable30 As String = "cyvatra_d300mstr"
  Public CYVATRADictTable30_1_02_1 As String = "cyvatra_d300mstr_1_02_1"
  Public CYVATRADictTable30_1_10_1 As String = "cyvatra_d300mstr_1_10_1"
  Public CYVATRADictTable30_1_13_1 As String = "cyvatra_d300mstr_1_13_1"
  Public CYVATRADictTable30_1_14_0 As String = "cyvatra_d300mstr_1_14_0"
  Public CYVATRADictTable30_1_15_0 As String = "cyvatra_d300mstr_1_15_0"
  Public CYVATRADictTable30_1_16_0 As String = "cyvatra_d300mstr_1_16_0"
  Public CYVATRADictTable30_2_01_0 As String = "cyvatra_d300mstr_2_01_0"
  Public CYVATRADictTable30_2_02_0 As String = "cyvatra_d300mstr_2_02_0"
  Public CYVATRADictTable30_3_00_0 As String = "cyvatra_d300mstr_3_00_0"
  Public SWBDictTable As String = "swb_d100"
  Public pubhelpfile As String = "mdsqchelp.pdf"

End Module
