' Computes RUG codes for an assessment record by passing a fixed-length record string to one of
' three native libraries declared below. Do_RUGS routes by type: SWB records go to Do_RUGS_SWB,
' the CYVATRA30/SWB30 family goes to Do_RUGS_CYVATRA30, and every other type goes to
' Do_RUGS_CYVATRA. The two RUG-III paths follow the same order. They read the ARD with GetARD,
' pick a model and CMI set code (optionally flipped), and load that set with Get_CMI_Data. They
' then call the library for a Medicare clsRUG object first and a State one second, and the State
' call runs only if the Medicare step left the result True. The RUG-IV path loads its set through
' GetCMISet30, makes one call, and returns the hierarchical code plus a text listing of every
' output. Problems are shown through FuMsg, and the length checks and error codes also turn into a
' False result.
Option Strict Off
Option Explicit On

Module basRugs
    Private Declare Function RugCalcIV Lib "RugIV.dll" Alias "_RugCalcIV@176" (ByVal sCyvatraRecord As String, ByVal sRehabType As String, ByVal sModel As String, ByRef nCmiArray As Double, ByRef l_Mcare_short_stay As Long, ByVal sAI_code As String, ByRef i_adl_tot As Long, ByRef l_depression As Long, ByRef l_rnursing_cnt As Long, ByRef i_ext_serv_level As Long, ByRef l_sp_high_cond As Long, ByRef l_sp_low_cond As Long, ByRef l_cog_impair As Long, ByRef l_beh_sympt As Long, ByRef l_ext_serv As Long, ByRef n_tot_rehab_min As Double, ByRef i_tot_rehab_days As Long, ByRef i_rehab_type_5days As Long, ByRef i_rehab_type_3days As Long, ByRef n_avg_rehab_min As Double, ByRef l_rehab_ultra As Long, ByRef l_rehab_very As Long, ByRef l_rehab_high As Long, ByRef l_rehab_medium As Long, ByRef l_rehab_low As Long, ByRef l_special_high As Long, ByRef l_special_low As Long, ByRef l_clin_complex As Long, ByRef l_beh_cog As Long, ByVal sRugHier As String, ByVal sRugMax As String, ByRef nRugHier As Long, ByRef nRugMax As Long, ByRef nCmiValueHier As Double, ByRef nCmiValueMax As Double, ByVal sRugHier_NT As String, ByVal sRugMax_NT As String, ByRef nRugHier_NT As Long, ByRef nRugMax_NT As Long, ByRef nCmiValueHier_NT As Double, ByRef nCmiValueMax_NT As Double, ByVal sRugsVersion As String, ByVal sDllVersion As String, ByRef lError As Long) As Long
    Private Declare Function RugCalc Lib "Rug520.dll" Alias "_RugCalc@64" (ByVal sCyvatraRecord As String, ByVal sRehabType As String, ByVal sModel As String, ByVal iQuarterlyFlag As Integer, ByRef nCmiArray As Double, ByVal sRugHier As String, ByVal sRugMax As String, ByRef iRugHier As Integer, ByRef iRugMax As Integer, ByRef nCmiValueHier As Double, ByRef nCmiValueMax As Double, ByRef iAdlSum As Integer, ByRef iCpsCode As Integer, ByVal sRugsVersion As String, ByVal sDllVersion As String, ByRef iError As Integer) As Short
    Private Declare Function RugCalcSWB Lib "R520_s.dll" Alias "_RugCalc@60" (ByVal sCyvatraRecord As String, ByVal sRehabType As String, ByVal sModel As String, ByRef nCmiArray As Double, ByVal sRugHier As String, ByVal sRugMax As String, ByRef iRugHier As Integer, ByRef iRugMax As Integer, ByRef nCmiValueHier As Double, ByRef nCmiValueMax As Double, ByRef iAdlSum As Integer, ByRef iCpsCode As Integer, ByVal sRugsVersion As String, ByVal sDllVersion As String, ByRef iError As Integer) As Short

    ''' <summary>
    ''' Entry point. thetype picks the library: SWB uses the SWB RUG-III call, and CYVATRA30, SWB30 and
    ''' their _1 to _9 variants use RUG-IV. Any other value, unknown ones included, falls to
    ''' RUG-III. A Nothing or empty record gives N/A without calling any library.
    ''' </summary>
    Sub Do_RUGs(ByVal thetype As String, ByVal urban_or_rural As String, ByVal datastring As String, ByRef rug_value As String, ByRef model_used As String, ByVal doflip As Boolean, ByVal dictconn As String, ByRef adl_score As String, ByRef details_list As String)

        ' Any exception from the three paths is caught here and shown with FuMsg. Any ByRef output
        ' that was already set before the failure keeps its value.
        Try
            'does user's facility decide to flip or not, RUGs are almost always called from here, if you need to flip, the should always come here,

            details_list = ""

            Dim doit As Boolean
            If thetype = "SWB" Then
                ' Or evaluates both sides. VB string equality treats Nothing as an empty string,
                ' so the second test also holds for Nothing and does not throw.
                If datastring Is Nothing Or datastring = "" Then
                    rug_value = "N/A"
                Else

                    ' Each call builds fresh result objects, and only their AssessmentRUG is read
                    ' back here. The other fields that Do_RUGS_SWB fills are discarded when the
                    ' objects go out of scope.
                    Dim MedicareRUG As New clsRUG_SWB
                    Dim StateRUG As New clsRUG_SWB
                    doit = Do_RUGS_SWB(datastring, MedicareRUG, StateRUG, urban_or_rural, model_used, doflip, dictconn)
                    ' AssessmentRUG is a 3-character RUG code followed by a 2-character version,
                    ' so Mid(...,1,3) keeps only the code. The SWB path reports the Medicare
                    ' result, while the RUG-III path below reports the State result.
                    rug_value = Mid(MedicareRUG.AssessmentRUG, 1, 3)
                    StateRUG = Nothing
                    MedicareRUG = Nothing
                End If
            ElseIf thetype = "CYVATRA30" Or thetype = "SWB30" _
                Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" _
                Or thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" Or thetype = "SWB30_6" _
                Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                'IV
                If datastring Is Nothing Or datastring = "" Then
                    rug_value = "N/A"
                Else
                    ' This path writes rug_value, adl_score and details_list itself, so nothing
                    ' else is copied here. Only this branch ever fills adl_score or a non-empty
                    ' details_list.
                    doit = Do_RUGS_CYVATRA30(datastring, urban_or_rural, dictconn, rug_value, adl_score, details_list, thetype)
                End If
            Else
                'III
                If datastring Is Nothing Or datastring = "" Then
                    rug_value = "N/A"
                Else

                    Dim MedicareRUG As New clsRUG
                    Dim StateRUG As New clsRUG
                    doit = Do_RUGS_CYVATRA(datastring, MedicareRUG, StateRUG, urban_or_rural, model_used, doflip, dictconn)
                    ' Here the State object, not the Medicare one, supplies the returned code. If
                    ' the calculation failed, AssessmentRUG was never assigned by Do_RUGS_CYVATRA,
                    ' so the value depends on what a new clsRUG holds.
                    rug_value = Mid(StateRUG.AssessmentRUG, 1, 3)
                    StateRUG = Nothing
                    MedicareRUG = Nothing
                End If
            End If

        Catch
            ' Err.Description still reflects the caught exception because Catch without a variable
            ' fills the VB Err object.
            FuMsg("Could not do RUGS: " & Err.Description)
        End Try

    End Sub
    ''' <summary>
    ''' This validates the record, picks the Medicare model and CMI set from the ARD, and applies an
    ''' optional flip. It then runs RugCalcSWB for Medicare and then for State, and fills both ByRef
    ''' objects. The result starts as True and is turned False by a bad length, a CMI load failure,
    ''' a library error code or an exception. Each later step tests it before running.
    ''' </summary>
    Function Do_RUGS_SWB(ByVal sStringIn As String, ByRef MedicareRUG As clsRUG_SWB, ByRef StateRUG As clsRUG_SWB, ByVal rural_urban As String, ByRef model_used As String, ByVal rugflip As Boolean, ByVal dictconn As String) As Boolean

        ' ParseExact with a "/" in the format uses the culture's date separator, so a fixed en-US
        ' culture makes "MM/dd/yyyy" parse the same way whatever the machine's regional setting
        ' is.
        Dim usculture As New System.Globalization.CultureInfo("en-us", True)

        'Purpose:  From an CYVATRA record, calculate the Medicare and State RUGs.
        '          Currently only works for III assessments, not IV.
        'Returns: TRUE - successfully did RUGS
        '         FALSE - unsuccessful at doing RUGs...don't bother filling in the passed RUGs objects.

        Dim MedAssessRUG As String = ""
        Dim StateAssessRUG As String = ""
        Dim MedRUGcode As String
        Dim StateRUGcode As String
        Dim sCMISetCode As String
        Dim StateCMISetCode As String
        Dim nAIcode As String
        Dim StateAIcode As String
        ' The array holds 59 elements, 0 to 58. Passing sCMISetArray(0) ByRef gives the library
        ' the address of the first element, and the values after it lie contiguously behind it.
        Dim sCMISetArray(58) As Double
        Dim lError As Short
        Dim iError As Integer
        Dim theARD As String
        Try
            Do_RUGS_SWB = True
            ' Only these two lengths are accepted. A 1814-character record has its last two
            ' characters dropped so that the library always sees exactly 1812.
            If Len(sStringIn) = 1812 Or Len(sStringIn) = 1814 Then
                'Good
                If Len(sStringIn) = 1814 Then sStringIn = Mid$(sStringIn, 1, 1812)
                MedicareRUG.sCyvatraRecord = sStringIn
                StateRUG.sCyvatraRecord = sStringIn
            Else
                FuMsg("The data string is not the correct length; therefore, RUGs cannot be calculated.")
                ' Execution continues after this point. The False value is what keeps both library
                ' calls below from running, since each of them is guarded by it.
                Do_RUGS_SWB = False
            End If

            Dim dentaltreat As String = Mid(sStringIn, 1225, 5)
            Dim dateiv_type As String = Mid(sStringIn, 3, 2)

            ' For SWB records the ARD position depends on the type code at position 260. An
            ' unknown code gives "".
            theARD = GetARD("SWB", sStringIn)
            ' VB treats "" as equal to Nothing, so an empty ARD leaves the ARD already on both
            ' objects unchanged.
            If theARD = Nothing Then
            Else
                MedicareRUG.ARD = theARD
                StateRUG.ARD = theARD
            End If
            If IsMonthFirstDate(theARD) Then
                ' Only an exact MM/dd/yyyy ARD gets here, whatever the regional setting. Example:
                ' ARD 03/15/2008 is after 12/31/2005 and before 10/01/2009, giving model 53 with
                ' set C03. 12/31/2005 itself gives model 44 with C01.
                If DateTime.ParseExact(theARD, "MM/dd/yyyy", usculture) > DateTime.ParseExact("12/31/2005", "MM/dd/yyyy", usculture) Then
                    MedRUGcode = "53"
                    nAIcode = "M"
                    If DateTime.ParseExact(theARD, "MM/dd/yyyy", usculture) < DateTime.ParseExact("10/01/2009", "MM/dd/yyyy", usculture) Then
                        sCMISetCode = "C03"
                    Else
                        ' The comparison is strict, so an ARD of exactly 10/01/2009 is not before
                        ' the cutoff and gets C05.
                        sCMISetCode = "C05"
                    End If
                Else
                    MedRUGcode = "44"
                    nAIcode = "M"
                    sCMISetCode = "C01"
                End If
            Else
                ' An ARD that is empty or not in month-first form, including a raw field GetARD
                ' could not format, falls here to the latest choice, model 53 with set C05.
                MedRUGcode = "53"
                nAIcode = "M"
                sCMISetCode = "C05"
            End If

            ' The State side ignores the ARD and the flip and always uses model 44, AI code M and
            ' set C01.
            StateRUGcode = "44"
            StateAIcode = "M"
            StateCMISetCode = "C01"

            ' The flip only touches the Medicare set: C01 becomes C05, and both C03 and C05 become
            ' C01. For example, an ARD of 03/15/2008 gives C03, and with rugflip that becomes C01.
            If rugflip Then
                'flip it from urban to rural or vice versa
                If sCMISetCode = "C01" Then
                    sCMISetCode = "C05"
                ElseIf sCMISetCode = "C03" Or sCMISetCode = "C05" Then
                    sCMISetCode = "C01"
                End If
            End If


            'these lines for getting a special RUG model to run instead of the one calculated above
            If sCMISetCode = "C01" Then
                MedRUGcode = "44"
                model_used = "44"
            Else
                MedRUGcode = "53"
                model_used = "53"
            End If

            Dim docalcstate As Boolean
            ' An AI code of "N" would skip that side entirely and leave its part of the result as
            ' five spaces.
            If StateAIcode = "N" Then
                docalcstate = False
            Else
                docalcstate = True
            End If

            Dim docalcmedicare As Boolean
            If nAIcode = "N" Then
                docalcmedicare = False
            Else
                docalcmedicare = True
            End If

            If Do_RUGS_SWB = True And docalcmedicare Then

                'calculate medicare rug
                Dim strRugHier As String = Space(3)
                Dim strRugMax As String = Space(3)
                Dim iRugHier As Integer = 0
                Dim iRugMax As Integer = 0
                Dim nCmiValueHier As Double = 0.0
                Dim nCmiValueMax As Double = 0.0
                Dim iAdlSum As Integer = 0
                Dim iCpsCode As Integer = 0
                Dim sRugsVersion As String = Space(2)
                Dim sDllVersion As String = Space(3)
                Dim sRehabType As String
                ' The AI code "M" maps to rehab type "mcare", and any other code maps to "other".
                If nAIcode = "M" Then
                    sRehabType = "mcare"
                Else
                    sRehabType = "other"
                End If
                Dim sModel As String = MedRUGcode

                ' These values are stored before the call because the check after the call reads
                ' them from the object, together with the set code that Get_CMI_Data writes.
                MedicareRUG.sRehabType = sRehabType
                MedicareRUG.sModel = sModel

                ' Get_CMI_Data fills the array and writes the set code and set name onto the
                ' object. A False result leaves at once, so the State side is not run and neither
                ' object gets an AssessmentRUG.
                If Get_CMI_Data(sCMISetCode, dictconn, sCMISetArray, MedicareRUG.sCMISetCode, MedicareRUG.sCMISetName) = False Then
                    Do_RUGS_SWB = False
                    Exit Function
                End If

                ' Success is judged from the iError output only. The return value in lError is not
                ' examined.
                lError = RugCalcSWB(sStringIn, sRehabType, sModel, sCMISetArray(0), strRugHier, strRugMax, iRugHier, iRugMax, nCmiValueHier, nCmiValueMax, iAdlSum, iCpsCode, sRugsVersion, sDllVersion, iError)
                ' The outputs are copied onto the object before the error test, so a failed call
                ' still leaves the library's raw outputs on MedicareRUG.
                MedicareRUG.sRugHier = strRugHier
                MedicareRUG.sRugMax = strRugMax
                MedicareRUG.iRugHier = iRugHier
                MedicareRUG.iRugMax = iRugMax
                MedicareRUG.nCmiValueHier = nCmiValueHier
                MedicareRUG.nCmiValueMax = nCmiValueMax
                MedicareRUG.iAdlSum = iAdlSum
                MedicareRUG.iCpsCode = iCpsCode
                MedicareRUG.sRugsVersion = sRugsVersion
                MedicareRUG.sDllVersion = sDllVersion

                ' A Medicare error only sets False, with no FuMsg. Because the State block tests
                ' the same flag, the State calculation is then skipped too.
                If iError > 0 Then
                    Do_RUGS_SWB = False
                Else

                    ' If the caller's object already carries a calc type and the other three
                    ' fields are set, that type chooses the code. Otherwise the AI code chooses it
                    ' and the matching type is stored back. In both cases "Medicare" and "Index
                    ' Maximizing" take the max code and "Hierarchical" takes the hierarchical one,
                    ' for example a 3-character max code plus a 2-character version.
                    If MedicareRUG.sModel <> Nothing And MedicareRUG.sRehabType <> Nothing And MedicareRUG.AssessmentRUGCalcType <> Nothing And MedicareRUG.sCMISetCode <> Nothing Then
                        Select Case MedicareRUG.AssessmentRUGCalcType
                            Case "Medicare"
                                MedAssessRUG = strRugMax & sRugsVersion
                            Case "Hierarchical"
                                MedAssessRUG = strRugHier & sRugsVersion
                            Case "Index Maximizing"
                                MedAssessRUG = strRugMax & sRugsVersion
                            ' An unrecognised calc type yields five spaces, which is the same
                            ' width as a code plus its version.
                            Case Else
                                MedAssessRUG = Space(5)
                        End Select
                    Else
                        Select Case nAIcode
                            Case "M"
                                MedAssessRUG = strRugMax & sRugsVersion
                                MedicareRUG.AssessmentRUGCalcType = "Medicare"
                            Case "H"
                                MedAssessRUG = strRugHier & sRugsVersion
                                MedicareRUG.AssessmentRUGCalcType = "Hierarchical"
                            Case "I"
                                MedAssessRUG = strRugMax & sRugsVersion
                                MedicareRUG.AssessmentRUGCalcType = "Index Maximizing"
                            Case Else
                                MedAssessRUG = Space(5)
                                MedicareRUG.AssessmentRUGCalcType = "None"
                        End Select
                    End If
                End If

            Else
                ' When Medicare is skipped, its part of the result is five blanks so that the
                ' result keeps its fixed width.
                MedAssessRUG = Space(5)
            End If

            'calculate state rug
            If Do_RUGS_SWB = True And docalcstate = True Then
                'calculate state rug
                Dim strRugHier As String = Space(3)
                Dim strRugMax As String = Space(3)
                Dim iRugHier As Integer = 0
                Dim iRugMax As Integer = 0
                Dim nCmiValueHier As Double = 0.0
                Dim nCmiValueMax As Double = 0.0
                Dim iAdlSum As Integer = 0
                Dim iCpsCode As Integer = 0
                Dim sRugsVersion As String = Space(2)
                Dim sDllVersion As String = Space(3)
                Dim sRehabType As String
                If StateAIcode = "M" Then
                    sRehabType = "mcare"
                Else
                    sRehabType = "other"
                End If
                Dim sModel As String = StateRUGcode

                StateRUG.sRehabType = sRehabType
                StateRUG.sModel = sModel

                ' The same array is reused and refilled with the State set, so the Medicare set
                ' values are no longer present after this.
                If Get_CMI_Data(StateCMISetCode, dictconn, sCMISetArray, StateRUG.sCMISetCode, StateRUG.sCMISetName) = False Then
                    Do_RUGS_SWB = False
                    Exit Function
                End If

                lError = RugCalcSWB(sStringIn, sRehabType, sModel, sCMISetArray(0), strRugHier, strRugMax, iRugHier, iRugMax, nCmiValueHier, nCmiValueMax, iAdlSum, iCpsCode, sRugsVersion, sDllVersion, iError)
                StateRUG.sRugHier = strRugHier
                StateRUG.sRugMax = strRugMax
                StateRUG.iRugHier = iRugHier
                StateRUG.iRugMax = iRugMax
                StateRUG.nCmiValueHier = nCmiValueHier
                StateRUG.nCmiValueMax = nCmiValueMax
                StateRUG.iAdlSum = iAdlSum
                StateRUG.iCpsCode = iCpsCode
                StateRUG.sRugsVersion = sRugsVersion
                StateRUG.sDllVersion = sDllVersion
                If iError > 0 Then
                    ' Only the State side turns the error code into text. The AI code is passed
                    ' along for the message for code 1.
                    FuMsg("State RUG:  " & GetRugError(iError, StateAIcode))
                    Do_RUGS_SWB = False
                Else

                    ' This follows the same selection as the Medicare side, but it is driven by
                    ' StateRUG's own fields and StateAIcode.
                    If StateRUG.sModel <> Nothing And StateRUG.sRehabType <> Nothing And StateRUG.AssessmentRUGCalcType <> Nothing And StateRUG.sCMISetCode <> Nothing Then
                        Select Case StateRUG.AssessmentRUGCalcType
                            Case "Medicare"
                                StateAssessRUG = strRugMax & sRugsVersion
                            Case "Hierarchical"
                                StateAssessRUG = strRugHier & sRugsVersion
                            Case "Index Maximizing"
                                StateAssessRUG = strRugMax & sRugsVersion
                            Case Else
                                StateAssessRUG = Space(5)
                        End Select
                    Else
                        Select Case StateAIcode
                            Case "M"
                                StateAssessRUG = strRugMax & sRugsVersion
                                StateRUG.AssessmentRUGCalcType = "Medicare"
                            Case "H"
                                StateAssessRUG = strRugHier & sRugsVersion
                                StateRUG.AssessmentRUGCalcType = "Hierarchical"
                            Case "I"
                                StateAssessRUG = strRugMax & sRugsVersion
                                StateRUG.AssessmentRUGCalcType = "Index Maximizing"
                            Case Else
                                StateAssessRUG = Space(5)
                                StateRUG.AssessmentRUGCalcType = "None"
                        End Select
                    End If
                End If
            Else
                ' This leaves the State part blank when the State step is skipped, including when
                ' the Medicare step already failed.
                StateAssessRUG = Space(5)
            End If

            ' AssessmentRUG is written to both objects only when every step succeeded. After any
            ' failure both objects keep whatever AssessmentRUG they had before.
            If Do_RUGS_SWB = True Then
                MedicareRUG.AssessmentRUG = MedAssessRUG
                StateRUG.AssessmentRUG = StateAssessRUG
            End If

        Catch
            FuMsg("Could not do RUGS: " & Err.Description)
            ' An exception anywhere above, including a failed date parse or library load, ends up
            ' here as False.
            Do_RUGS_SWB = False
        End Try
    End Function
    ''' <summary>
    ''' This turns a library error code into message text. Codes 1 to 4 have fixed texts, and any
    ''' other code is echoed in the message. For example, 7 gives "(7)" because Str(7) is " 7" and
    ''' Trim removes the leading space.
    ''' </summary>
    Private Function GetRugError(ByVal iError As Short, ByVal locoption As String) As String
        'Purpose: From the passed error code returned by the RUGs DLL, create and return an appropriate error message.
        On Error Resume Next

        Select Case iError
            Case 1
                GetRugError = "The calculation parameter is invalid. (" & locoption & ")"
            Case 2
                GetRugError = "The index array contains all zeros."
            Case 3
                GetRugError = "The quarterly option is invalid."
            Case 4
                GetRugError = "A value cannot be calculated for this type of assessment."
            Case Else
                GetRugError = "An unexpected error was returned by the RUGs DLL.  (" & Trim(Str(iError)) & ")"
        End Select
    End Function
    ''' <summary>
    ''' This finds the ARD from the two-character type code at position 260. For SWB records, 00 and
    ''' 11 read 8 characters from position 361, 06 and 07 read from 895, and 09 reads from 370. For
    ''' any other record type, 00 to 05 and 10 use 361, 06 to 08 use 895, and 09 uses 370. Any other
    ''' type code returns "".
    ''' </summary>
    Private Function GetARD(ByVal thetype As String, ByVal locdatastring As String) As String
        GetARD = ""
        Dim temp As String
        If thetype = "SWB" Then
            ' Trim means a type code with padding such as " 6" becomes "6", which matches none of
            ' the cases and gives "".
            temp = Trim(Mid(locdatastring, 260, 2))
            If temp = "00" Or temp = "11" Then
                GetARD = Trim(Mid(locdatastring, 361, 8))
                ' A field that is not exactly 8 characters after trimming is returned trimmed but
                ' unformatted, so callers must test it before parsing.
                If Len(GetARD) = 8 Then
                    GetARD = date_format(GetARD)
                Else
                    GoTo gotit
                End If
            ElseIf temp = "06" Or temp = "07" Then
                GetARD = Trim(Mid(locdatastring, 895, 8))
                If Len(GetARD) = 8 Then
                    GetARD = date_format(GetARD)
                Else
                    GoTo gotit
                End If
            ElseIf temp = "09" Then
                GetARD = Trim(Mid(locdatastring, 370, 8))
                If Len(GetARD) = 8 Then
                    GetARD = date_format(GetARD)
                Else
                    GoTo gotit
                End If
            End If
        Else
            ' Every value of thetype other than "SWB" uses this wider table. Do_RUGS_CYVATRA
            ' passes "CYVATRA" to reach it.
            temp = Trim(Mid(locdatastring, 260, 2))
            If temp = "00" Or temp = "01" Or temp = "02" Or temp = "03" Or temp = "04" Or temp = "05" Or temp = "10" Then
                GetARD = Trim(Mid(locdatastring, 361, 8))
                If Len(GetARD) = 8 Then
                    GetARD = date_format(GetARD)
                Else
                    GoTo gotit
                End If
            ElseIf temp = "06" Or temp = "07" Or temp = "08" Then
                GetARD = Trim(Mid(locdatastring, 895, 8))
                If Len(GetARD) = 8 Then
                    GetARD = date_format(GetARD)
                Else
                    GoTo gotit
                End If
            ElseIf temp = "09" Then
                GetARD = Trim(Mid(locdatastring, 370, 8))
                If Len(GetARD) = 8 Then
                    GetARD = date_format(GetARD)
                Else
                    GoTo gotit
                End If
            End If
        End If
' The label sits at the very end, so every GoTo simply returns the value held at that moment: the
' trimmed raw field when it was not 8 characters long.
gotit:
    End Function
    ''' <summary>
    ''' This runs the RUG-IV library once for a 3688-character record. It returns the hierarchical
    ''' code in rug_value, the ADL sum in adl_score and a line-per-output listing in details_list.
    ''' No return type is declared, so the True or False result comes back as Object, which Option
    ''' Strict Off allows.
    ''' </summary>
    Function Do_RUGS_CYVATRA30(ByRef sStringIn As String, ByVal rural_urban As String, ByVal dictconn As String, ByRef rug_value As String, ByRef adl_score As String, ByRef details_list As String, ByVal thetype As String)

        'Perpose: calculate RUGs for CYVATRA IV data.
        rug_value = ""
        ' rug_value has just been cleared, so every early exit leaves it as "". Because sStringIn
        ' is ByRef, dropping the last two characters of a 3690-character record also changes the
        ' caller's variable.
        If Len(sStringIn) = 3688 Or Len(sStringIn) = 3690 Then

            If Len(sStringIn) = 3690 Then sStringIn = Mid$(sStringIn, 1, 3688)

        Else
            ' Unlike the RUG-III paths, a bad length returns at once without touching adl_score or
            ' details_list.
            FuMsg("The data string is not the correct length; therefore, RUGs cannot be calculated.")
            Return (False)
        End If


        Dim mdsstring As String
        mdsstring = sStringIn

        ' The array holds 73 elements, 0 to 72. The assignment then replaces it with the array
        ' GetCMISet30 returns, which has the same size.
        Dim sCMISetArray(72) As Double
        sCMISetArray = GetCMISet30(rural_urban, dictconn, thetype)

        ' This mirrors the numbered/plain split in GetCMISet30. For example, SWB30_4 runs as
        ' "mcar2" with set E03 or E04, while SWB30 runs as "mcare" with E01 or E02.
        Dim sRehabType As String
        ' Every numbered variant (_1 to _9) uses rehab type mcar2; only plain CYVATRA30 and SWB30 use
        ' mcare. GetCMISet30 splits the types the same way.
        If thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Then
            sRehabType = "mcar2"
        ElseIf thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Then
            sRehabType = "mcar2"
        ElseIf thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Then
            sRehabType = "mcar2"
        ElseIf thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Then
            sRehabType = "mcar2"
        ElseIf thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Then
            sRehabType = "mcar2"
        ElseIf thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Then
            sRehabType = "mcar2"
        ElseIf thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Then
            sRehabType = "mcar2"
        ElseIf thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Then
            sRehabType = "mcar2"
        ElseIf thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
            sRehabType = "mcar2"
        Else
            sRehabType = "mcare"
        End If

        ' Every RUG-IV call uses model 66, whatever the record type or CMI set.
        Dim sModel As String = "66"

        ' Each output is zeroed or filled with blanks before the call. The library writes its
        ' results through these ByRef arguments, so the listing below shows these defaults for
        ' anything it leaves unset.
        Dim i_Mcare_short_stay As Long = 0 'default (0 = not medicare short stay, 1 = medicare short stay)
        Dim sAI_code As String = Space(3) 'default is medicare
        Dim i_adl_tot As Long = 0 'ADL Sum
        Dim l_depression As Long = 0
        Dim l_rnursing_cnt As Long = 0
        Dim i_ext_serv_level As Long = 0
        Dim l_sp_high_cond As Long = 0
        Dim l_sp_low_cond As Long = 0
        Dim l_cog_impair As Long = 0
        Dim l_beh_sympt As Long = 0
        Dim l_ext_serv As Long = 0
        Dim n_tot_rehab_min As Double = 0
        Dim i_tot_rehab_days As Long = 0
        Dim i_rehab_type_5days As Long = 0
        Dim i_rehab_type_3days As Long = 0
        Dim n_avg_rehab_min As Double = 0
        Dim l_rehab_ultra As Long = 0
        Dim l_rehab_very As Long = 0
        Dim l_rehab_high As Long = 0
        Dim l_rehab_medium As Long = 0
        Dim l_rehab_low As Long = 0
        Dim l_special_high As Long = 0
        Dim l_special_low As Long = 0
        Dim l_clin_complex As Long = 0
        Dim l_beh_cog As Long = 0
        ' The RUG code buffers are 3 characters wide, and the version buffers are 6 characters
        ' here compared with 2 and 3 on the RUG-III side. The widths set how much of each result
        ' can be returned.
        Dim sRugHier As String = Space(3)
        Dim nRugHier As Long = 0
        Dim nCmiValueHier As Double = 0.0
        Dim sRugMax As String = Space(3)
        Dim nRugMax As Long = 0
        Dim nCmiValueMax As Double = 0.0
        Dim sRugHier_NT As String = Space(3)
        Dim nRugHier_NT As Long = 0
        Dim nCmiValueHier_NT As Double = 0.0
        Dim sRugMax_NT As String = Space(3)
        Dim nRugMax_NT As Long = 0
        Dim nCmiValueMax_NT As Double = 0.0
        Dim sRugsVersion As String = Space(6)
        Dim sDllVersion As String = Space(6)
        Dim lError As Long = 0

        Dim res As Long
        ' The call's return value is kept in res but not examined. Only the lError output is
        ' checked afterwards.
        res = RugCalcIV( _
            mdsstring, _
            sRehabType, _
            sModel, _
            sCMISetArray(0), _
            i_Mcare_short_stay, _
            sAI_code, _
            i_adl_tot, _
            l_depression, _
            l_rnursing_cnt, _
            i_ext_serv_level, _
            l_sp_high_cond, _
            l_sp_low_cond, _
            l_cog_impair, _
            l_beh_sympt, _
            l_ext_serv, _
            n_tot_rehab_min, _
            i_tot_rehab_days, _
            i_rehab_type_5days, _
            i_rehab_type_3days, _
            n_avg_rehab_min, _
            l_rehab_ultra, _
            l_rehab_very, _
            l_rehab_high, _
            l_rehab_medium, _
            l_rehab_low, _
            l_special_high, _
            l_special_low, _
            l_clin_complex, _
            l_beh_cog, _
            sRugHier, _
            sRugMax, _
            nRugHier, _
            nRugMax, _
            nCmiValueHier, _
            nCmiValueMax, _
            sRugHier_NT, _
            sRugMax_NT, _
            nRugHier_NT, _
            nRugMax_NT, _
            nCmiValueHier_NT, _
            nCmiValueMax_NT, _
            sRugsVersion, _
            sDllVersion, _
            lError _
            )


        ' adl_score is set before the error test, so it is filled even when the calculation is
        ' then rejected.
        adl_score = i_adl_tot & ""
        If Trim(adl_score) = "" Then adl_score = "N/A"


        ' Only error code 3 stops here, returning False with a short note in details_list and an
        ' empty rug_value. Any other code continues, returns True, and shows up only as the last
        ' line of the listing.
        If lError = 3 Then 'quarterly option is invald; can't always calc for CYVATRA IV
            Do_RUGS_CYVATRA30 = False
            details_list = "RUGS not calculated for this type of assessment."
            Exit Function
        End If

        Dim reh_type As String = Mid(mdsstring, 3562, 3)
        Dim reh_type_non_therapy As String = Mid(mdsstring, 3568, 3)

        If reh_type <> sRugHier Or reh_type_non_therapy <> sRugHier_NT Then

        End If

        ' The result is the 3-character hierarchical code as the library wrote it. The
        ' index-maximizing and non-therapy codes appear only in the listing.
        rug_value = sRugHier

        ' The listing is built as one "label=value" line per output, each ending in vbCrLf. The &
        ' operator turns the numbers into text using the current culture, so the decimal separator
        ' of a CMI value follows the machine setting.
        Dim temp As String = ""
        temp = temp & "Rehab Type=" & sRehabType & vbCrLf
        temp = temp & "RUG-IV model (48, 57, 66)=" & sModel & vbCrLf
        temp = temp & "Medicare short stay indicator=" & i_Mcare_short_stay.ToString & vbCrLf
        temp = temp & "ADL score=" & i_adl_tot.ToString & vbCrLf
        temp = temp & "Depression indicator=" & l_depression.ToString & vbCrLf
        temp = temp & "Count of restorative nursing services=" & l_rnursing_cnt.ToString & vbCrLf
        temp = temp & "Level of extensive services=" & i_ext_serv_level.ToString & vbCrLf
        temp = temp & "Special care high condition present=" & l_sp_high_cond.ToString & vbCrLf
        temp = temp & "Special care low condition present=" & l_sp_low_cond & vbCrLf
        temp = temp & "Cognitive impairment indicator=" & l_cog_impair & vbCrLf
        temp = temp & "Behavior symptoms indicator=" & l_beh_sympt & vbCrLf
        temp = temp & "Extensive services category indicator=" & l_ext_serv & vbCrLf
        temp = temp & "Total rehab minutes=" & n_tot_rehab_min & vbCrLf
        temp = temp & "Total rehab days=" & i_tot_rehab_days & vbCrLf
        temp = temp & "Number therapy disciplines with 5 days=" & i_rehab_type_5days & vbCrLf
        temp = temp & "Number therapy disciplines with 3 days=" & i_rehab_type_3days & vbCrLf
        temp = temp & "Avg rehb mins per day for MCare short stay=" & n_avg_rehab_min & vbCrLf
        temp = temp & "Ultra high rehab category indicator=" & l_rehab_ultra & vbCrLf
        temp = temp & "Very high rehab category indicator=" & l_rehab_very & vbCrLf
        temp = temp & "High rehab category indicator=" & l_rehab_high & vbCrLf
        temp = temp & "Medium rehab category indicator=" & l_rehab_medium & vbCrLf
        temp = temp & "Low rehab category indicator=" & l_rehab_low & vbCrLf
        temp = temp & "Special care high category indicator=" & l_special_high & vbCrLf
        temp = temp & "Special care low category indicator=" & l_special_low & vbCrLf
        temp = temp & "Clinically complex category indicator=" & l_clin_complex & vbCrLf
        temp = temp & "Behav/cognition category indicator=" & l_beh_cog & vbCrLf
        temp = temp & "Hierarchical RUG (character code)=" & sRugHier & vbCrLf
        temp = temp & "Hierarchical RUG (numeric code)=" & nRugHier & vbCrLf
        temp = temp & "Hierarchical RUG (CMI value)=" & nCmiValueHier & vbCrLf
        temp = temp & "Index max RUG (character code)=" & sRugMax & vbCrLf
        temp = temp & "Index max RUG (numeric code)=" & nRugMax & vbCrLf
        temp = temp & "Index max RUG (CMI value)=" & nCmiValueMax & vbCrLf
        temp = temp & "Hierarchical non-therapy RUG (character code)=" & sRugHier_NT & vbCrLf
        temp = temp & "Hierarchical non-therapy RUG (numeric code)=" & nRugHier_NT & vbCrLf
        temp = temp & "Hierarchical non-therapy RUG (CMI value)=" & nCmiValueHier_NT & vbCrLf
        temp = temp & "Index max non-therapy RUG (character code)=" & sRugMax_NT & vbCrLf
        temp = temp & "Index max non-therapy RUG (numeric code)=" & nRugMax_NT & vbCrLf
        temp = temp & "Index max non-therapy RUG (CMI value)=" & nCmiValueMax_NT & vbCrLf
        temp = temp & "RUG-IV model version=" & sRugsVersion & vbCrLf
        temp = temp & "DLL version=" & sDllVersion & vbCrLf
        temp = temp & "Error code=" & lError & vbCrLf

        details_list = temp

        Return (True)
    End Function
    ''' <summary>
    ''' This is the general RUG-III path. The CMI set comes from the ARD and rural_urban, the
    ''' quarterly flag comes from the record, and the Medicare and State calculations both use the
    ''' same set and model through RugCalc. The result is True only if the length, both CMI loads
    ''' and both library calls succeed.
    ''' </summary>
    Function Do_RUGS_CYVATRA(ByVal sStringIn As String, ByRef MedicareRUG As clsRUG, ByRef StateRUG As clsRUG, ByVal rural_urban As String, ByRef model_used As String, ByVal rugflip As Boolean, ByVal dictconn As String) As Boolean


        Dim usculture As New System.Globalization.CultureInfo("en-us", True)

        'Purpose:  From an CYVATRA record, calculate the Medicare and State RUGs.
        '          Currently only works for III assessments, not IV.
        'Returns: TRUE - successfully did RUGS
        '         FALSE - unsuccessful at doing RUGs...don't bother filling in the passed RUGs objects.

        Dim MedAssessRUG As String = ""
        Dim StateAssessRUG As String = ""
        Dim MedRUGcode As String
        Dim StateRUGcode As String
        Dim CMISetCode As String
        Dim nAIcode As String
        Dim StateAIcode As String
        Dim sCMISetArray(58) As Double
        Dim lError As Short
        Dim iError As Integer
        Dim theARD As String
        Try
            Do_RUGS_CYVATRA = True
            ' This applies the same 1812/1814 rule as the SWB path. A wrong length only sets
            ' False, and that False is what later keeps both library calls from running.
            If Len(sStringIn) = 1812 Or Len(sStringIn) = 1814 Then
                'Good
                If Len(sStringIn) = 1814 Then sStringIn = Mid$(sStringIn, 1, 1812)
                MedicareRUG.sCyvatraRecord = sStringIn
                StateRUG.sCyvatraRecord = sStringIn
            Else
                FuMsg("The data string is not the correct length; therefore, RUGs cannot be calculated.")
                Do_RUGS_CYVATRA = False
            End If

            Dim dentaltreat As String = Mid(sStringIn, 1225, 5)
            Dim dateiv_type As String = Mid(sStringIn, 3, 2)

            ' Passing "CYVATRA" selects GetARD's wider type-code table.
            theARD = GetARD("CYVATRA", sStringIn)
            If theARD = Nothing Then
            Else
                MedicareRUG.ARD = theARD
                StateRUG.ARD = theARD
            End If
            'determine CMI set to use based on ARD


            If Trim(theARD) = "" Or IsMonthFirstDate(theARD) = False Then
                If rural_urban = "A01" Then
                    CMISetCode = "C05"
                Else
                    CMISetCode = "C06"
                End If
            Else
                If DateTime.ParseExact(theARD, "MM/dd/yyyy", usculture) < DateTime.ParseExact("01/01/2006", "MM/dd/yyyy", usculture) Then
                    If rural_urban = "A01" Then
                        CMISetCode = "C01"
                    Else
                        CMISetCode = "C02"
                    End If
                Else
                    If DateTime.ParseExact(theARD, "MM/dd/yyyy", usculture) < DateTime.ParseExact("10/01/2009", "MM/dd/yyyy", usculture) Then
                        If rural_urban = "A01" Then
                            CMISetCode = "C03"
                        Else
                            CMISetCode = "C04"
                        End If
                    Else
                        If rural_urban = "A01" Then
                            CMISetCode = "C05"
                        Else
                            CMISetCode = "C06"
                        End If

                    End If
                End If
            End If

            ' The flip maps C01 to C05 and C02 to C06, and maps both C03 and C05 to C01 and both
            ' C04 and C06 to C02. For example, an A01 record dated 03/15/2008 has C03, and with
            ' rugflip it becomes C01.
            If rugflip Then
                'flip it from urban to rural or vice versa
                If CMISetCode = "C01" Then
                    CMISetCode = "C05"
                ElseIf CMISetCode = "C02" Then
                    CMISetCode = "C06"
                ElseIf CMISetCode = "C03" Or CMISetCode = "C05" Then
                    CMISetCode = "C01"
                ElseIf CMISetCode = "C04" Or CMISetCode = "C06" Then
                    CMISetCode = "C02"
                End If
            End If

            ' The copy is taken after the flip, so the State calculation loads the same set as the
            ' Medicare one.
            Dim sCMISetCode As String = CMISetCode

            'these lines for getting a special RUG model to run instead of the one calculated above
            If CMISetCode = "C01" Or CMISetCode = "C02" Then
                MedRUGcode = "44"
                StateRUGcode = "44"
                model_used = "44"
            Else
                MedRUGcode = "53"
                StateRUGcode = "53"
                model_used = "53"
            End If

            nAIcode = "M"
            StateAIcode = "M"

            ' A "Q" in either of record characters 3 and 4 sets the quarterly flag to 1 on both
            ' objects. The flag is then read back from each object when its call is made.
            If InStr(dateiv_type, "Q") > 0 Then
                MedicareRUG.iQuarterlyFlag = 1
                StateRUG.iQuarterlyFlag = 1
            Else
                MedicareRUG.iQuarterlyFlag = 0
                StateRUG.iQuarterlyFlag = 0
            End If

            Dim docalcstate As Boolean
            If StateAIcode = "N" Then
                docalcstate = False
            Else
                docalcstate = True
            End If

            Dim docalcmedicare As Boolean
            If nAIcode = "N" Then
                docalcmedicare = False
            Else
                docalcmedicare = True
            End If

            If Do_RUGS_CYVATRA = True And docalcmedicare Then

                'calculate medicare rug
                Dim strRugHier As String = Space(3)
                Dim strRugMax As String = Space(3)
                Dim iRugHier As Integer = 0
                Dim iRugMax As Integer = 0
                Dim nCmiValueHier As Double = 0.0
                Dim nCmiValueMax As Double = 0.0
                Dim iAdlSum As Integer = 0
                Dim iCpsCode As Integer = 0
                Dim sRugsVersion As String = Space(2)
                Dim sDllVersion As String = Space(3)
                Dim sRehabType As String
                Dim useiQuarterlyFlag As Integer = MedicareRUG.iQuarterlyFlag
                If nAIcode = "M" Then
                    sRehabType = "mcare"
                Else
                    sRehabType = "other"
                End If
                Dim sModel As String = MedRUGcode

                MedicareRUG.sRehabType = sRehabType
                MedicareRUG.sModel = sModel

                ' This is the same early-exit rule as the SWB path: a failed set load ends the
                ' function with False before either object gets an AssessmentRUG.
                If Get_CMI_Data(CMISetCode, dictconn, sCMISetArray, MedicareRUG.sCMISetCode, MedicareRUG.sCMISetName) = False Then
                    Do_RUGS_CYVATRA = False
                    Exit Function
                End If

                ' Unlike RugCalcSWB, this call also passes the quarterly flag. The library reports
                ' a bad flag value through iError, with code 3.
                lError = RugCalc(sStringIn, sRehabType, sModel, useiQuarterlyFlag, sCMISetArray(0), strRugHier, strRugMax, iRugHier, iRugMax, nCmiValueHier, nCmiValueMax, iAdlSum, iCpsCode, sRugsVersion, sDllVersion, iError)

                MedicareRUG.sRugHier = strRugHier
                MedicareRUG.sRugMax = strRugMax
                MedicareRUG.iRugHier = iRugHier
                MedicareRUG.iRugMax = iRugMax
                MedicareRUG.nCmiValueHier = nCmiValueHier
                MedicareRUG.nCmiValueMax = nCmiValueMax
                MedicareRUG.iAdlSum = iAdlSum
                MedicareRUG.iCpsCode = iCpsCode
                MedicareRUG.sRugsVersion = sRugsVersion
                MedicareRUG.sDllVersion = sDllVersion
                ' As on the SWB side, a Medicare error sets False without a message and so also
                ' blocks the State calculation.
                If iError > 0 Then
                    Do_RUGS_CYVATRA = False
                Else

                    If MedicareRUG.sModel <> Nothing And MedicareRUG.sRehabType <> Nothing And MedicareRUG.AssessmentRUGCalcType <> Nothing And MedicareRUG.sCMISetCode <> Nothing Then
                        Select Case MedicareRUG.AssessmentRUGCalcType
                            Case "Medicare"
                                MedAssessRUG = strRugMax & sRugsVersion
                            Case "Hierarchical"
                                MedAssessRUG = strRugHier & sRugsVersion
                            Case "Index Maximizing"
                                MedAssessRUG = strRugMax & sRugsVersion
                            Case Else
                                MedAssessRUG = Space(5)
                        End Select
                    Else
                        Select Case nAIcode
                            Case "M"
                                MedAssessRUG = strRugMax & sRugsVersion
                                MedicareRUG.AssessmentRUGCalcType = "Medicare"
                            Case "H"
                                MedAssessRUG = strRugHier & sRugsVersion
                                MedicareRUG.AssessmentRUGCalcType = "Hierarchical"
                            Case "I"
                                MedAssessRUG = strRugMax & sRugsVersion
                                MedicareRUG.AssessmentRUGCalcType = "Index Maximizing"
                            Case Else
                                MedAssessRUG = Space(5)
                                MedicareRUG.AssessmentRUGCalcType = "None"
                        End Select
                    End If
                End If
            Else
                MedAssessRUG = Space(5)
            End If

            'calculate state rug
            If Do_RUGS_CYVATRA = True And docalcstate = True Then
                'calculate state rug
                Dim strRugHier As String = Space(3)
                Dim strRugMax As String = Space(3)
                Dim iRugHier As Integer = 0
                Dim iRugMax As Integer = 0
                Dim nCmiValueHier As Double = 0.0
                Dim nCmiValueMax As Double = 0.0
                Dim iAdlSum As Integer = 0
                Dim iCpsCode As Integer = 0
                Dim sRugsVersion As String = Space(2)
                Dim sDllVersion As String = Space(3)
                Dim sRehabType As String
                Dim useiQuarterlyFlag As Integer = StateRUG.iQuarterlyFlag
                If StateAIcode = "M" Then
                    sRehabType = "mcare"
                Else
                    sRehabType = "other"
                End If
                Dim sModel As String = StateRUGcode

                StateRUG.sRehabType = sRehabType
                StateRUG.sModel = sModel

                ' sCMISetCode equals CMISetCode here, so the State call reloads the same set that
                ' Medicare used.
                If Get_CMI_Data(sCMISetCode, dictconn, sCMISetArray, StateRUG.sCMISetCode, StateRUG.sCMISetName) = False Then
                    Do_RUGS_CYVATRA = False
                    Exit Function
                End If

                lError = RugCalc(sStringIn, sRehabType, sModel, useiQuarterlyFlag, sCMISetArray(0), strRugHier, strRugMax, iRugHier, iRugMax, nCmiValueHier, nCmiValueMax, iAdlSum, iCpsCode, sRugsVersion, sDllVersion, iError)
                StateRUG.sRugHier = strRugHier
                StateRUG.sRugMax = strRugMax
                StateRUG.iRugHier = iRugHier
                StateRUG.iRugMax = iRugMax
                StateRUG.nCmiValueHier = nCmiValueHier
                StateRUG.nCmiValueMax = nCmiValueMax
                StateRUG.iAdlSum = iAdlSum
                StateRUG.iCpsCode = iCpsCode
                StateRUG.sRugsVersion = sRugsVersion
                StateRUG.sDllVersion = sDllVersion
                If iError > 0 Then
                    FuMsg("State RUG:  " & GetRugError(iError, StateAIcode))
                    Do_RUGS_CYVATRA = False
                Else

                    If StateRUG.sModel <> Nothing And StateRUG.sRehabType <> Nothing And StateRUG.AssessmentRUGCalcType <> Nothing And StateRUG.sCMISetCode <> Nothing Then
                        Select Case StateRUG.AssessmentRUGCalcType
                            Case "Medicare"
                                StateAssessRUG = strRugMax & sRugsVersion
                            Case "Hierarchical"
                                StateAssessRUG = strRugHier & sRugsVersion
                            Case "Index Maximizing"
                                StateAssessRUG = strRugMax & sRugsVersion
                            Case Else
                                StateAssessRUG = Space(5)
                        End Select
                    Else
                        Select Case StateAIcode
                            Case "M"
                                StateAssessRUG = strRugMax & sRugsVersion
                                StateRUG.AssessmentRUGCalcType = "Medicare"
                            Case "H"
                                StateAssessRUG = strRugHier & sRugsVersion
                                StateRUG.AssessmentRUGCalcType = "Hierarchical"
                            Case "I"
                                StateAssessRUG = strRugMax & sRugsVersion
                                StateRUG.AssessmentRUGCalcType = "Index Maximizing"
                            Case Else
                                StateAssessRUG = Space(5)
                                StateRUG.AssessmentRUGCalcType = "None"
                        End Select
                    End If
                End If
            Else
                StateAssessRUG = Space(5)
            End If

            ' The AssessmentRUG values are published only when every step succeeded, as on the SWB
            ' side.
            If Do_RUGS_CYVATRA = True Then
                MedicareRUG.AssessmentRUG = MedAssessRUG
                StateRUG.AssessmentRUG = StateAssessRUG
            End If

        Catch
            FuMsg("Could not do RUGS: " & Err.Description)
            Do_RUGS_CYVATRA = False
        End Try
    End Function
    ''' <summary>
    ''' This picks and loads the RUG-IV CMI set. "A02" with a numbered variant gives E04, and "A02"
    ''' with plain CYVATRA30 or SWB30 gives E02. Any other rural_urban value, including empty, gives
    ''' E03 for numbered variants and E01 otherwise. For example, SWB30_3 with A02 loads E04.
    ''' </summary>
    Function GetCMISet30(ByVal rural_urban As String, ByVal dictconn As String, ByVal thetype As String) As Double()

        Dim sCMISetArray(72) As Double
        Dim y As Integer

        Dim sThisCMISetCode As String
        If rural_urban = "A02" Then
            'rural
            'Usage: CMI30 (RES/TLC) and CMI30R (TKC)
            If thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Then
                sThisCMISetCode = "E04"
            ElseIf thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Then
                sThisCMISetCode = "E04"
            ElseIf thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Then
                sThisCMISetCode = "E04"
            ElseIf thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Then
                sThisCMISetCode = "E04"
            ElseIf thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Then
                sThisCMISetCode = "E04"
            ElseIf thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Then
                sThisCMISetCode = "E04"
            ElseIf thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Then
                sThisCMISetCode = "E04"
            ElseIf thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Then
                sThisCMISetCode = "E04"
            ElseIf thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                sThisCMISetCode = "E04"
            Else
                sThisCMISetCode = "E02"
            End If
        Else
            'urban
            If thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Then
                sThisCMISetCode = "E03"
            ElseIf thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Then
                sThisCMISetCode = "E03"
            ElseIf thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Then
                sThisCMISetCode = "E03"
            ElseIf thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Then
                sThisCMISetCode = "E03"
            ElseIf thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Then
                sThisCMISetCode = "E03"
            ElseIf thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Then
                sThisCMISetCode = "E03"
            ElseIf thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Then
                sThisCMISetCode = "E03"
            ElseIf thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Then
                sThisCMISetCode = "E03"
            ElseIf thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                sThisCMISetCode = "E03"
            Else
                sThisCMISetCode = "E01"
            End If
        End If


        ' The set code and set name outputs are passed as throwaway literals, so only the values
        ' loaded into the array are kept.
        If Get_CMI_Data30(sThisCMISetCode, dictconn, sCMISetArray, "", "") = True Then
        Else
            ' When loading fails, all 73 elements are set to zero, and the library is then called
            ' with an all-zero array.
            For y = 0 To 72
                sCMISetArray(y) = 0
            Next
        End If

        ' The local array itself is returned, and the caller replaces its own array with it.
        GetCMISet30 = sCMISetArray

    End Function
End Module
