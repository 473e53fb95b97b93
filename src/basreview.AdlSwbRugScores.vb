' Scores a fixed-width record by reading one-character codes at fixed 1-based positions, mapping
' them to four index scores, and adding those into one ADL score with a text explanation of each
' step. Two functions read a three-character code from the record, at an offset that depends on
' the record type, and return "None" when nothing is there. Sum_item_score adds one item's match
' counts from a collection to running totals that the caller holds and passes by reference.
Imports System
Imports Microsoft.VisualBasic
Imports Microsoft.Win32

Partial Module basreview
    ''' <summary>
    ''' Returns True unless an exception occurs; on success it writes the total (or "N/A") to
    ''' adl_score and the text breakdown to adl_explain.
    ''' </summary>
    Function Get_ADLs_SWB(ByRef adl_score As String, ByRef adl_explain As String, ByVal datastring As String) As Boolean
        Dim bedmob, transfer, toilet, eating, e29a, e29b, e30a, e30b, e23ca, e23cb, the_score As String
        Dim bedmobSElf, transferself, toiletself, eatingself As String
        Dim e23aa, e23ab, e23ba, e23bb, e23da, e23db As String
        Dim bedmobs, transfers, toilets, eatings As Integer
        Dim readthese As String = ""
        Dim readthese_part_2 As String = ""
        Dim the_explanation As String = ""
        Dim adl_assessed As Boolean = True
        Try

            ' Only records of exactly 1812 or 1814 characters are scored; any other length,
            ' including empty, gives "N/A".
            If Len(datastring) = 1814 Or Len(datastring) = 1812 Then
                ' Each index stays 0 when its codes match no branch below, e.g. a blank or an
                ' unlisted digit such as "5".
                bedmobs = 0
                transfers = 0
                toilets = 0
                eatings = 0
                ' Mid is 1-based and Trim turns a space into "", which the explanation later shows
                ' as "Blank".
                e23aa = Trim(Mid(datastring, 503, 1))
                e23ab = Trim(Mid(datastring, 504, 1))
                e23ba = Trim(Mid(datastring, 505, 1))
                e23bb = Trim(Mid(datastring, 506, 1))
                e23da = Trim(Mid(datastring, 519, 1))
                e23db = Trim(Mid(datastring, 520, 1))
                e23ca = Trim(Mid(datastring, 517, 1))
                e23cb = Trim(Mid(datastring, 518, 1))
                e29b = Trim(Mid(datastring, 720, 1))
                e29a = Trim(Mid(datastring, 719, 1))
                e30a = Trim(Mid(datastring, 728, 1))
                e30b = Trim(Mid(datastring, 729, 1))

                'Bed Mobility
                If e23aa = "-" Or e23aa = "0" Or e23aa = "1" Then
                    bedmobs = 1
                ElseIf e23aa = "2" Then
                    bedmobs = 3
                ElseIf (e23aa = "3" Or e23aa = "4" Or e23aa = "8") And _
                (e23ab = "-" Or e23ab = "0" Or e23ab = "1" Or e23ab = "2") Then
                    ' Reached when the first code is 3, 4 or 8 and the second is -, 0, 1 or 2;
                    ' e.g. 23aa=3, 23ab=2 gives 4, while 23ab=3 falls to the next branch and gives
                    ' 5.
                    bedmobs = 4
                ElseIf (e23aa = "3" Or e23aa = "4" Or e23aa = "8") And _
                (e23ab = "3" Or e23ab = "8") Then
                    bedmobs = 5
                End If

                'Transfer
                If e23ba = "-" Or e23ba = "0" Or e23ba = "1" Then
                    ' Transfer uses the same 1/3/4/5 ladder as bed mobility, on positions 505 and
                    ' 506.
                    transfers = 1
                ElseIf e23ba = "2" Then
                    transfers = 3
                ElseIf (e23ba = "3" Or e23ba = "4" Or e23ba = "8") And _
                (e23bb = "-" Or e23bb = "0" Or e23bb = "1" Or e23bb = "2") Then
                    transfers = 4
                ElseIf (e23ba = "3" Or e23ba = "4" Or e23ba = "8") And _
                (e23bb = "3" Or e23bb = "8") Then
                    transfers = 5
                End If

                'Toilet
                If e23da = "-" Or e23da = "0" Or e23da = "1" Then
                    ' Toilet use repeats the ladder on positions 519 and 520.
                    toilets = 1
                ElseIf e23da = "2" Then
                    toilets = 3
                ElseIf (e23da = "3" Or e23da = "4" Or e23da = "8") And _
                (e23db = "-" Or e23db = "0" Or e23db = "1" Or e23db = "2") Then
                    toilets = 4
                ElseIf (e23da = "3" Or e23da = "4" Or e23da = "8") And _
                (e23db = "3" Or e23db = "8") Then
                    toilets = 5
                End If

                ' Default note listing every eating input; a later branch replaces it with a list
                ' that omits the deciding value, and it stays as is only when eating scores 0.
                readthese_part_2 = "   (Relevant values 29a=" & IIf(e29a = "", "Blank", e29a) _
                & ", 29b=" & IIf(e29b = "", "Blank", e29b) & ", 30a=" _
                & IIf(e30a = "", "Blank", e30a) & ",30b=" & IIf(e30b = "", "Blank", e30b) _
                & ", 23cA=" & IIf(e23ca = "", "Blank", e23ca) & ")" & vbCrLf

                'Eating
                'e29a
                If e29a = "1" Then
                    ' 29a=1 alone fixes eating at 3, whatever 29b, 30a, 30b and 23cA hold.
                    eatings = 3
                    the_explanation = "29a = 1"
                    readthese_part_2 = "   (Other relevant values 29b=" & IIf(e29b = "", "Blank", e29b) _
                    & ", 30a=" & IIf(e30a = "", "Blank", e30a) & ",30b=" & IIf(e30b = "", "Blank", e30b) _
                    & ", 23cA=" & IIf(e23ca = "", "Blank", e23ca) & ")" & vbCrLf
                ElseIf (e29b = "1") Then
                    ' With 29b=1, eating is 3 only if 30a is 3 or 4, or 30a is 2 with 30b from 2
                    ' to 5; e.g. 30a=2, 30b=1 sets nothing here and falls through to 23cA.
                    If e30a = "3" Or e30a = "4" Then
                        eatings = 3
                        the_explanation = "29b = 1 and 30a = " & e30a
                        readthese_part_2 = "   (Other relevant values 29a=" & IIf(e29a = "", "Blank", e29a) _
                        & ", 30b=" & IIf(e30b = "", "Blank", e30b) _
                        & ", 23cA=" & IIf(e23ca = "", "Blank", e23ca) & ")" & vbCrLf
                    ElseIf (e30a = "2" And (e30b = "2" Or e30b = "3" Or e30b = "4" Or e30b = "5")) Then
                        eatings = 3
                        the_explanation = "29b = 1 and 30a = 2 and 30b = " & e30b
                        readthese_part_2 = "   (Other relevant values 29a=" & IIf(e29a = "", "Blank", e29a) _
                        & ", 23cA=" & IIf(e23ca = "", "Blank", e23ca) & ")" & vbCrLf
                    End If
                End If

                ' Fallback when 29a/29b/30a/30b did not decide: 23cA of -, 0 or 1 gives 1, 2 gives
                ' 2, and 3, 4 or 8 gives 3, so eating never exceeds 3.
                If (eatings = 0) Then
                    If e23ca = "-" Or e23ca = "0" Or e23ca = "1" Then
                        eatings = 1
                        the_explanation = "23cA = " & e23ca
                    ElseIf e23ca = "2" Then
                        eatings = 2
                        the_explanation = "23cA = " & e23ca
                    ElseIf e23ca = "3" Or e23ca = "4" Or e23ca = "8" Then
                        eatings = 3
                        the_explanation = "23cA = " & e23ca
                    End If
                    ' The note is rewritten only when the fallback matched; otherwise the full
                    ' default list stays.
                    If eatings <> 0 Then
                        readthese_part_2 = "   (Other relevant values 29a=" & IIf(e29a = "", "Blank", e29a) _
                        & ", 29b=" & IIf(e29b = "", "Blank", e29b) & ", 30a=" _
                        & IIf(e30a = "", "Blank", e30a) & ",30b=" & IIf(e30b = "", "Blank", e30b) _
                        & ")" & vbCrLf
                    End If
                End If

                Dim x As Integer
                ' Sum of the four indexes, from 0 to 18; e.g. bed 1 + transfer 3 + toilet 5 +
                ' eating 3 = 12.
                x = bedmobs + transfers + toilets + eatings
                the_score = CStr(x)
                readthese = "Bed Mobility Index Score" & vbTab & "=" & bedmobs & " BECAUSE 23aa=" & IIf(e23aa = "", "Blank", e23aa) _
                & ", 23ab=" & IIf(e23ab = "", "Blank", e23ab) & vbCrLf
                readthese = readthese & "Transfer Index Score" & vbTab & "=" & transfers & " BECAUSE 23ba=" & IIf(e23ba = "", "Blank", e23ba) _
                & ", 23bb=" & IIf(e23bb = "", "Blank", e23bb) & vbCrLf
                readthese = readthese & "Toilet Use Index Score" & vbTab & "=" & toilets & " BECAUSE 23da=" & IIf(e23da = "", "Blank", e23da) _
                & ", 23db=" & IIf(e23db = "", "Blank", e23db) & vbCrLf
                readthese = readthese & "Eating Index Score" & vbTab & vbTab & "=" & eatings & " BECAUSE " & IIf(eatings = 0, "", the_explanation) & vbCrLf
                readthese = readthese & readthese_part_2 & vbCrLf
                readthese = readthese & vbCrLf & "ADL Index Score (" & the_score & ")= " & vbCrLf
                readthese = readthese & "   Bed Mobility Index Score (" & bedmobs & ") + " & vbCrLf
                readthese = readthese & "   Transfer Index Score (" & transfers & ") +" & vbCrLf
                readthese = readthese & "   Toilet Index Score (" & toilets & ") + " & vbCrLf
                readthese = readthese & "   Eating Index Score (" & eatings & ")" & vbCrLf
            Else
                ' Non-matching lengths get a fixed one-line explanation instead of the breakdown.
                the_score = "N/A"
                readthese = "ADL Score Not Applicable"

            End If
            ' Reached only without an exception, so on failure both ByRef outputs keep whatever
            ' the caller passed in.
            adl_score = the_score
            adl_explain = readthese

        Catch ex As Exception
            basSpeak.FuMsg("Could not calculate ADL score: " & Err.Description)
            adl_assessed = False
        End Try

        Return adl_assessed

    End Function
    ''' <summary>
    ''' Returns the three characters at a type-dependent offset, or "None" for an empty record or a
    ''' blank field.
    ''' </summary>
    Function Get_State_RUG(ByVal thetype As String, ByVal datastring As String) As String
        Dim skip As String
        ' Concatenating "" turns Nothing into "", so both a null and an empty record return
        ' "None".
        If datastring & "" = "" Then Return "None"
        If thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" _
        Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" _
        Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" _
        Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" _
        Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" _
        Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" _
        Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" _
        Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" _
        Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" _
        Or thetype = "SWB30_9" Then
            ' The twenty listed type names read from position 3073; every other type reads from
            ' 1225.
            skip = Mid(datastring, 3073, 3)
        Else
            skip = Mid(datastring, 1225, 3)
        End If
        ' A field of spaces, or a Mid past the end of a short record, trims to "" and is reported
        ' as "None".
        If Trim(skip) = "" Then skip = "None"
        Return skip
    End Function
    ''' <summary>
    ''' Same pattern as Get_State_RUG, with different offsets for the two record layouts.
    ''' </summary>
    Function Get_Facility_RUG(ByVal thetype As String, ByVal datastring As String) As String
        Dim facility_rug As String
        If datastring & "" = "" Then Return "None"
        If thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" _
        Or thetype = "SWB30_1" Or thetype = "CYVATRA30_2" _
        Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" _
        Or thetype = "SWB30_3" Or thetype = "CYVATRA30_4" _
        Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" _
        Or thetype = "SWB30_5" Or thetype = "CYVATRA30_6" _
        Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" _
        Or thetype = "SWB30_7" Or thetype = "CYVATRA30_8" _
        Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" _
        Or thetype = "SWB30_9" Then 'v 3.0
            ' Listed types read from 1344, all others from 1220, three characters each.
            facility_rug = Mid(datastring, 1344, 3)
        Else
            facility_rug = Mid(datastring, 1220, 3) 'v 2.0
        End If
        If Trim(facility_rug) = "" Then facility_rug = "None"
        Return facility_rug
    End Function
    ''' <summary>
    ''' Adds the item at newid to the four running totals; the caller must start them and reuse them
    ''' across items.
    ''' </summary>
    Public Sub Sum_item_score(ByRef denominator As Long, ByRef numerator As Long, ByRef numerator_5percent As Long, ByRef numerator_reason_adjusted As Long, ByVal mvars As Collection, ByVal newid As Integer, ByVal reason_collection As Collection)
        Dim matchcntadjud As Long, matchcodadjud As String
        Dim already_one As Boolean
        Try
            ' Items with a zero denominator count add nothing to any total, not even to the
            ' numerators.
            If mvars.Item(newid).denomcnt = 0 Then Exit Sub
            denominator = denominator + mvars.Item(newid).denomcnt
            matchcntadjud = mvars.Item(newid).matchcntadjudorig
            matchcodadjud = mvars.Item(newid).matchcodadjudorig
            ' already_one makes sure an item adds at most one extra point beyond its own match
            ' count.
            If matchcntadjud = 1 Then already_one = True
            numerator = numerator + matchcntadjud
            numerator_5percent = numerator_5percent + matchcntadjud
            numerator_reason_adjusted = numerator_reason_adjusted + matchcntadjud
            ' With no counted match, codes 1, 2 or 3 add one point to both adjusted numerators;
            ' e.g. count 0 and code "2" give +0, +1, +1.
            If already_one = False Then
                If matchcodadjud = "1" Or matchcodadjud = "2" _
                Or matchcodadjud = "3" Then
                    numerator_5percent = numerator_5percent + 1
                    numerator_reason_adjusted = numerator_reason_adjusted + 1
                    already_one = True
                End If
            End If
            ' The reason lookup can add a point only to the reason-adjusted total, and only when
            ' Get_Reason_Value returns "false" in any letter case and no point was added earlier.
            If mvars.Item(newid).reason <> Nothing Then
                If UCase(Get_Reason_Value(reason_collection, mvars.Item(newid).reason)) = "FALSE" Then
                    If already_one = False Then
                        numerator_reason_adjusted = numerator_reason_adjusted + 1
                    End If
                End If
            End If

        Catch ex As Exception
            ' The exception is only reported, so additions made before the error stay in the
            ' totals.
            basSpeak.FuMsg("Could not sum item score: " & Err.Description)
        End Try

    End Sub
End Module
