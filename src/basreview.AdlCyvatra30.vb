Partial Module basreview

#Region "ADL"

    ''' <summary>
    ''' Returns True unless an exception is raised; the score and explanation come back through the
    ''' ByRef arguments.
    ''' </summary>
    Public Function Get_ADLs_CYVATRA30(ByRef adl_score As String, ByRef adl_explain As String, ByVal datastring As String) As Boolean
        Dim Scorelabel1 As String = ""
        Dim DCA As String
        Dim DCB1 As String
        Dim DCB2 As String
        Dim DCC1 As String
        Dim DCF As String
        Dim DCG1 As String
        Dim DCH1 As String
        Dim DCH2 As String
        Dim TotalCount As String
        Dim strADLs As String
        Dim strGrooming As String = ""
        Dim x As Integer
        Dim k As Integer

        ' The result stays True on every path except the Catch, so a record of the wrong length
        ' still returns True along with "N/A".
        Get_ADLs_CYVATRA30 = True

        Try

            ' Only records of exactly 3690 or 3688 characters are scored; any other length gives
            ' "N/A" rather than an error.
            If Len(datastring) = 3690 Or Len(datastring) = 3688 Then
                ' Each index starts at 0 and keeps 0 when its codes match none of the branches
                ' below.
                x = 0
                k = 0
                Dim m As Integer = 0
                Dim f As Integer = 0

                ' Mid positions are 1-based single characters. Trim turns a space into "", which
                ' the explanation prints as "Blank".
                DCA = Trim(Mid(datastring, 646, 1))
                DCB1 = Trim(Mid(datastring, 647, 1))
                DCB2 = Trim(Mid(datastring, 648, 1))
                DCC1 = Trim(Mid(datastring, 649, 1))
                DCF = Trim(Mid(datastring, 662, 1))
                DCG1 = Trim(Mid(datastring, 663, 1))
                DCH1 = Trim(Mid(datastring, 660, 1))
                DCH2 = Trim(Mid(datastring, 661, 1))

                'Bed Mobility Index
                If DCA = "-" Or DCA = "0" Or DCA = "1" Or DCA = "7" Or DCA = "8" Then
                    ' Codes "-", 0, 1, 7 and 8 score 0, and 2 scores 1, while 3 or 4 need the
                    ' second code to split them. Example: A=3 with B1=2 gives 2 and A=4 with B1=3
                    ' gives 4, but A=3 with B1 blank or 8 matches nothing and stays 0.
                    x = 0
                ElseIf DCA = "2" Then
                    x = 1
                ElseIf DCA = "3" And (DCB1 = "-" Or DCB1 = "0" Or DCB1 = "1" Or DCB1 = "2") Then
                    x = 2
                ElseIf DCA = "4" And (DCB1 = "-" Or DCB1 = "0" Or DCB1 = "1" Or DCB1 = "2") Then
                    x = 3
                ElseIf (DCA = "3" Or DCA = "4") And DCB1 = "3" Then
                    x = 4
                End If

                'Transfer Index
                If DCB2 = "-" Or DCB2 = "0" Or DCB2 = "1" Or DCB2 = "7" Or DCB2 = "8" Then
                    ' This is the same ladder as bed mobility, read from the transfer pair, so
                    ' each of these indexes runs from 0 to 4.
                    k = 0
                ElseIf DCB2 = "2" Then
                    k = 1
                ElseIf DCB2 = "3" And (DCC1 = "-" Or DCC1 = "0" Or DCC1 = "1" Or DCC1 = "2") Then
                    k = 2
                ElseIf DCB2 = "4" And (DCC1 = "-" Or DCC1 = "0" Or DCC1 = "1" Or DCC1 = "2") Then
                    k = 3
                ElseIf (DCB2 = "3" Or DCB2 = "4") And DCC1 = "3" Then
                    k = 4
                End If

                'Toilet Use Index 
                If DCF = "-" Or DCF = "0" Or DCF = "1" Or DCF = "7" Or DCF = "8" Then
                    ' The same ladder again for the toilet pair, where G1 only matters when F is 3
                    ' or 4.
                    m = 0
                ElseIf DCF = "2" Then
                    m = 1
                ElseIf DCF = "3" And (DCG1 = "-" Or DCG1 = "0" Or DCG1 = "1" Or DCG1 = "2") Then
                    m = 2
                ElseIf DCF = "4" And (DCG1 = "-" Or DCG1 = "0" Or DCG1 = "1" Or DCG1 = "2") Then
                    m = 3
                ElseIf (DCF = "3" Or DCF = "4") And DCG1 = "3" Then
                    m = 4
                End If

                'Eating Index
                If (DCH1 = "-" Or DCH1 = "0" Or DCH1 = "1" Or DCH1 = "2" Or DCH1 = "7" Or DCH1 = "8") And (DCH2 = "-" Or DCH2 = "0" Or DCH2 = "1" Or DCH2 = "8") Then
                    ' Eating never scores 1 and gives only 0, 2, 3 or 4. An H2 of 2 or 3 raises
                    ' the score, and an H1 of 3 or 4 with a low H2 still gives 2. Example: H1=4
                    ' with H2=1 gives 2, H1=4 with H2=3 gives 4, and H1=3 with H2=8 matches
                    ' nothing and gives 0.
                    f = 0
                ElseIf (DCH1 = "-" Or DCH1 = "0" Or DCH1 = "1" Or DCH1 = "2" Or DCH1 = "7" Or DCH1 = "8") And (DCH2 = "2" Or DCH2 = "3") Then
                    f = 2
                ElseIf DCH1 = "3" And (DCH2 = "-" Or DCH2 = "0" Or DCH2 = "1") Then
                    f = 2
                ElseIf DCH1 = "3" And (DCH2 = "2" Or DCH2 = "3") Then
                    f = 3
                ElseIf DCH1 = "4" And (DCH2 = "-" Or DCH2 = "0" Or DCH2 = "1") Then
                    f = 2
                ElseIf DCH1 = "4" And (DCH2 = "2" Or DCH2 = "3") Then
                    f = 4
                End If

                ' For example, bed 4/2 gives 3, transfer 3/1 gives 2, toilet 2 gives 1 and eating
                ' 3/2 gives 3, for a total of 9.
                Dim ADLscore As Integer = x + k + m + f
                ' With each index at most 4 the total runs from 0 to 16. It is kept as a string
                ' because the same output carries "N/A" for other lengths.
                TotalCount = CStr(ADLscore)

                ' Each detail line shows one index score and the two codes it was taken from, so a
                ' reader can trace it back through the ladders above.
                strADLs = "Bed Mobility Index Score" & vbTab & "=" & x & " BECAUSE G0110A1=" & IIf(DCA = "", "Blank", DCA) & ", G0110A2=" & IIf(DCB1 = "", "Blank", DCB1) & vbCrLf
                strADLs = strADLs & "Transfer Index Score" & vbTab & "=" & k & " BECAUSE G0110B1=" & IIf(DCB2 = "", "Blank", DCB2) & ", G0110B2=" & IIf(DCC1 = "", "Blank", DCC1) & vbCrLf
                strADLs = strADLs & "Toilet Use Index Score" & vbTab & "=" & m & " BECAUSE G0110I1=" & IIf(DCF = "", "Blank", DCF) & ", G0110I2=" & IIf(DCG1 = "", "Blank", DCG1) & vbCrLf
                strADLs = strADLs & "Eating Index Score" & vbTab & vbTab & "=" & f & " BECAUSE G0110H1=" & IIf(DCH1 = "", "Blank", DCH1) & ", G0110H2=" & IIf(DCH2 = "", "Blank", DCH2) & vbCrLf
                ' strGrooming is never changed from "", so this line only adds a blank line before
                ' the summary.
                strADLs = strADLs & strGrooming & vbCrLf
                ' The summary repeats the four scores in the same order they were added.
                strADLs = strADLs & vbCrLf & "ADL Index Score (" & TotalCount & ")= " & vbCrLf
                strADLs = strADLs & "   Bed Mobility Index Score (" & x & ") + " & vbCrLf
                strADLs = strADLs & "   Transfer Index Score (" & k & ") +" & vbCrLf
                strADLs = strADLs & "   Toilet Index Score (" & m & ") + " & vbCrLf
                strADLs = strADLs & "   Eating Index Score (" & f & ")" & vbCrLf

            Else
                TotalCount = "N/A"
                strADLs = "ADL Score Not Applicable"
            End If

            ' These run only after scoring succeeds, so an exception leaves both output arguments
            ' unchanged.
            adl_score = TotalCount
            adl_explain = strADLs

        Catch ex As Exception
            ' Inside the Catch, Err.Description holds the message of the caught exception.
            FuMsg("Could not calculate ADL score: " & Err.Description)
            ' False is the only failure signal the caller gets back, and the message is shown
            ' through FuMsg.
            Get_ADLs_CYVATRA30 = False
        End Try

    End Function
#End Region

End Module
