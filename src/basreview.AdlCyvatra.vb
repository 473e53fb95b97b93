' Computes an ADL index score from a fixed-width assessment record and builds a multi-line text
' explanation of how it was reached. The function reads single characters at fixed positions and
' scores bed mobility, transfer, toilet use and eating separately. It adds the four scores and
' hands the total and the explanation back through ByRef strings. The Boolean result is False only
' when an exception is caught.
Option Strict Off
Option Explicit On

Partial Module basreview


    ''' <summary>
    ''' Callers should check the return value: adl_score and adl_explain are assigned only after all
    ''' scoring succeeds, so on an exception they keep whatever the caller passed in.
    ''' </summary>
    Public Function Get_ADLs_CYVATRA(ByRef adl_score As String, _
                                ByRef adl_explain As String, _
                                ByVal datastring As String) As Boolean

        'Created for CYVATRA 3 Updates
        'Copied from CYVATRA_Calc.txt, Version 2.2, 5/1/2003

        Dim G1aa, G1ab, G1ba, G1bb, G1ia, G1ib, G1ha, K5a, K5b, K6a, K6b As String
        ' VB initializes these to 0, and 0 is what each score stays at when its item holds a code
        ' that no branch matches.
        Dim bedScore, transScore, eatScore, toiletScore As Integer
        Dim dispScore, dispExplain, eatApply As String
        ' totalScore ranges from 0 to 18, which is 5 + 5 + 5 + 3 when every item reaches its
        ' highest branch.
        Dim totalScore, eatAppnum As Integer
        Dim cnt As Integer
        ' Initialized because the G1ha fallback can leave it unassigned when G1ha holds an
        ' unrecognized code.
        Dim eatAppExplain As String = ""
        Dim eatAppValues As String = ""

        ' Defaults to success; only the Catch block turns it to False.
        Get_ADLs_CYVATRA = True

        Try

            'Add bed mobility, transfer, toilet use and eating scores and provide explanation for items G1aa, G1ab, G1ba, G1bb, G1ia, G1ib, G1ha and Eating
            'Also calculate and explain when eating does not apply

            'Note: To account for removed M0100, must subtract 2 from ADL positions (CYVATRA 3.0)
            If Len(datastring) = 1814 Or Len(datastring) = 1812 Then

                ' Zeroes the accumulators so any item that falls through its If chain contributes
                ' 0.
                bedScore = 0 : transScore = 0 : toiletScore = 0 : eatAppnum = 0

                ' Mid is 1-based and Trim turns a space into "", which the explanation later shows
                ' as "Blank". Both accepted lengths exceed 729, so every position read here
                ' exists.
                G1aa = Trim(Mid(datastring, 503, 1))
                G1ab = Trim(Mid(datastring, 504, 1))
                G1ba = Trim(Mid(datastring, 505, 1))
                G1bb = Trim(Mid(datastring, 506, 1))
                G1ia = Trim(Mid(datastring, 519, 1))
                G1ib = Trim(Mid(datastring, 520, 1))
                G1ha = Trim(Mid(datastring, 517, 1))
                eatApply = Trim(Mid(datastring, 518, 1))
                K5b = Trim(Mid(datastring, 720, 1))
                K5a = Trim(Mid(datastring, 719, 1))
                K6a = Trim(Mid(datastring, 728, 1))
                K6b = Trim(Mid(datastring, 729, 1))

                'BED SCORE
                If G1aa = "-" Or G1aa = "0" Or G1aa = "1" Then
                    ' "-" scores the same as 0 or 1. A blank field matches no branch and scores 0.
                    bedScore = 1
                ElseIf G1aa = "2" Then
                    bedScore = 3
                ElseIf (G1aa = "3" Or G1aa = "4" Or G1aa = "8") And (G1ab = "-" Or G1ab = "0" Or G1ab = "1" Or G1ab = "2") Then
                    ' Codes 3, 4 or 8 need the support field to pick 4 or 5. For example, G1aa="3"
                    ' with G1ab="2" gives 4. If G1ab is blank or any other code, the score stays
                    ' 0.
                    bedScore = 4
                ElseIf (G1aa = "3" Or G1aa = "4" Or G1aa = "8") And (G1ab = "3" Or G1ab = "8") Then
                    bedScore = 5
                End If

                'TRANSFER
                If G1ba = "-" Or G1ba = "0" Or G1ba = "1" Then
                    transScore = 1
                ElseIf G1ba = "2" Then
                    transScore = 3
                ElseIf (G1ba = "3" Or G1ba = "4" Or G1ba = "8") And (G1bb = "-" Or G1bb = "0" Or G1bb = "1" Or G1bb = "2") Then
                    transScore = 4
                ElseIf (G1ba = "3" Or G1ba = "4" Or G1ba = "8") And (G1bb = "3" Or G1bb = "8") Then
                    transScore = 5
                End If

                'TOILET USE
                If G1ia = "-" Or G1ia = "0" Or G1ia = "1" Then
                    toiletScore = 1
                ElseIf G1ia = "2" Then
                    toiletScore = 3
                ElseIf (G1ia = "3" Or G1ia = "4" Or G1ia = "8") And (G1ib = "-" Or G1ib = "0" Or G1ib = "1" Or G1ib = "2") Then
                    toiletScore = 4
                ElseIf (G1ia = "3" Or G1ia = "4" Or G1ia = "8") And (G1ib = "3" Or G1ib = "8") Then
                    toiletScore = 5
                End If

                'EATING LOGIC
                ' If K5a = 1 then eating = 3
                ' If K5a <> 1 and K5b  = 1 and K6a= 3 or 4 then eating = 3
                ' If K5a <> 1 and K5b = 1 and K6a = 2 and K6b = 2,3,4,5 then eating = 3

                'Add comments to explanation to show relevant item values
                eatAppValues = "   (Relevant values K5a=" & IIf(K5a = "", "Blank", K5a) & _
                            ", K5b=" & IIf(K5b = "", "Blank", K5b) & _
                            ", K6a=" & IIf(K6a = "", "Blank", K6a) & _
                            ",K6b=" & IIf(K6b = "", "Blank", K6b) & _
                            ", G1ha=" & IIf(G1ha = "", "Blank", G1ha) & ")" & vbNewLine

                ' K5a = 1 takes precedence, so K5b and K6 are not examined in that case.
                If K5a = "1" Then
                    eatAppnum = 3
                    eatAppExplain = "K5a = 1"
                    'Add relevant values after reason
                    eatAppValues = "   (Other relevant values K5b=" & IIf(K5b = "", "Blank", K5b) & _
                                ", K6a=" & IIf(K6a = "", "Blank", K6a) & _
                                ",K6b=" & IIf(K6b = "", "Blank", K6b) & _
                                ", G1ha=" & IIf(G1ha = "", "Blank", G1ha) & ")" & vbNewLine

                ElseIf K5b = "1" Then
                    ' Nothing is set when K5b = 1 but K6a/K6b fail these tests. eatAppnum stays 0,
                    ' so the G1ha fallback below runs.
                    If K6a = "3" Or K6a = "4" Then
                        eatAppnum = 3
                        eatAppExplain = "K5b = 1 and K6a = " & K6a
                        'Add relevant values after reason
                        eatAppValues = "   (Other relevant values K5a=" & IIf(K5a = "", "Blank", K5a) & _
                                    ", K6b=" & IIf(K6b = "", "Blank", K6b) & _
                                    ", G1ha=" & IIf(G1ha = "", "Blank", G1ha) & ")" & vbNewLine

                    ElseIf K6a = "2" And (K6b = "2" Or K6b = "3" Or K6b = "4" Or K6b = "5") Then
                        eatAppnum = 3
                        eatAppExplain = "K5b = 1 and K6a = 2 and K6b = " & K6b
                        'Add relevant values after reason
                        eatAppValues = "   (Other relevant values K5a=" & IIf(K5a = "", "Blank", K5a) & _
                                    ", G1ha=" & IIf(G1ha = "", "Blank", G1ha) & ")" & vbNewLine

                    End If
                End If

                'If eating not applicable based on K5a or K5b checks failing, then calculate based on G1ha
                If eatAppnum = 0 Then
                    ' Applies only when no K5/K6 rule set the eating score. In that case G1ha maps
                    ' to 1, 2 or 3, and any other value leaves 0.
                    If G1ha = "-" Or G1ha = "0" Or G1ha = "1" Then
                        eatAppnum = 1
                        eatAppExplain = "G1ha = " & G1ha
                    ElseIf G1ha = "2" Then
                        eatAppnum = 2
                        eatAppExplain = "G1ha = " & G1ha
                    ElseIf G1ha = "3" Or G1ha = "4" Or G1ha = "8" Then
                        eatAppnum = 3
                        eatAppExplain = "G1ha = " & G1ha
                    End If

                    ' When G1ha is unrecognized, the explanation keeps the all-fields text from
                    ' the start of the eating logic.
                    If eatAppnum <> 0 Then
                        'Add relevant values after reason
                        eatAppValues = "   (Other relevant values K5a=" & IIf(K5a = "", "Blank", K5a) & _
                                        ", K5b=" & IIf(K5b = "", "Blank", K5b) & _
                                        ", K6a=" & IIf(K6a = "", "Blank", K6a) & _
                                        ",K6b=" & IIf(K6b = "", "Blank", K6b) & ")" & vbNewLine

                    End If
                End If

                ' Example: bed 4 + transfer 1 + toilet 3 + eating 2 gives a total of 10.
                totalScore = bedScore + transScore + toiletScore + eatAppnum
                dispScore = CStr(totalScore)

                ' Each line shows a component score followed by the raw item values that produced
                ' it.
                dispExplain = "Bed Mobility Index Score" & vbTab & "=" & CStr(bedScore) & " BECAUSE G1aa=" & IIf(G1aa = "", "Blank", G1aa) & ", G1ab=" & IIf(G1ab = "", "Blank", G1ab) & vbNewLine
                dispExplain = dispExplain & "Transfer Index Score" & vbTab & "=" & CStr(transScore) & " BECAUSE G1ba=" & IIf(G1ba = "", "Blank", G1ba) & ", G1bb=" & IIf(G1bb = "", "Blank", G1bb) & vbNewLine
                dispExplain = dispExplain & "Toilet Use Index Score" & vbTab & "=" & CStr(toiletScore) & " BECAUSE G1ia=" & IIf(G1ia = "", "Blank", G1ia) & ", G1ib=" & IIf(G1ib = "", "Blank", G1ib) & vbNewLine
                ' With an eating score of 0, the line ends at "BECAUSE" with no reason after it.
                dispExplain = dispExplain & "Eating Index Score" & vbTab & vbTab & "=" & CStr(eatAppnum) & " BECAUSE " & IIf(eatAppnum = 0, "", eatAppExplain) & vbNewLine
                dispExplain = dispExplain & eatAppValues & vbNewLine

                ' Restates the total as a sum of its four parts for display.
                dispExplain = dispExplain & vbNewLine & "ADL Index Score" & " (" & dispScore & ")= " & vbNewLine
                dispExplain = dispExplain & "   Bed Mobility Index Score" & " (" & CStr(bedScore) & ") + " & vbNewLine
                dispExplain = dispExplain & "   Transfer Index Score" & " (" & CStr(transScore) & ") +" & vbNewLine
                dispExplain = dispExplain & "   Toilet Index Score" & " (" & CStr(toiletScore) & ") + " & vbNewLine
                dispExplain = dispExplain & "   Eating Index Score" & " (" & CStr(eatAppnum) & ")" & vbNewLine

            Else

                ' Any record length other than 1814 or 1812 yields N/A instead of a score.
                dispScore = "N/A"
                dispExplain = "ADL Score Not Applicable"

            End If

            ' The outputs are written only here, after all the string building above has
            ' completed.
            adl_score = dispScore
            adl_explain = dispExplain

        Catch ex As Exception

            ' The failure is reported to the user and flagged through the False return, and the
            ' ByRef outputs are left untouched.
            FuMsg("Could not calculate ADL score: " & Err.Description)
            Get_ADLs_CYVATRA = False

        End Try

    End Function

End Module
