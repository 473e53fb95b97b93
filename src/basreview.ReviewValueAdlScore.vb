' Turns raw review field values into fixed-width strings, and passes ADL score requests to
' type-specific routines. Build_Review_String_value formats a value by edit type and field length.
' It uses one rule set for the CYVATRA30/SWB30 family (base name and suffixes _1 to _9) and
' another for every other type. Get_ADL_Score fills its ByRef score and explanation through
' Get_ADLs_SWB or Get_ADLs_CYVATRA, and calls nothing for the thirty family. Get_ADL_Score30 calls
' Get_ADLs_CYVATRA30 whatever type it is given.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module basreview
    Public Function Build_Review_String_value(ByVal value_to_use As String, ByVal edittype As Integer, ByVal fldlen As Integer, ByVal thetype As String) As String

        Try
            ' An "@" value yields fldlen blanks for every type and edit type, before any other
            ' rule is tried.
            If Trim(value_to_use) = "@" Then
                Build_Review_String_value = Space(fldlen)
                Exit Function
            End If
            ' This is the same thirty-family list that Get_ADL_Score tests, so a new suffix has to
            ' be added in both places.
            If thetype = "CYVATRA30" Or thetype = "SWB30" Or
            thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or
            thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or
            thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or
            thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or
            thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or
            thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or
            thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or
            thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or
            thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
                If edittype = 10 And Len(Trim(value_to_use)) > 1 Then
                    If value_to_use = "--------" Then
                        Build_Review_String_value = value_to_use
                    ElseIf CountFor(value_to_use, "/") = 2 Then
                        ' Reorders a month/day/year date as year, month, day, for example
                        ' "12/31/2020" becomes "20201231".
                        Build_Review_String_value = Mid(Trim(value_to_use), 7, 4) & Mid(Trim(value_to_use), 1, 2) & Mid(Trim(value_to_use), 4, 2)
                    ElseIf CountFor(value_to_use, "/") = 1 Then
                        ' A month/year value such as "12/2020" becomes "202012  ", padded to eight
                        ' characters.
                        Build_Review_String_value = Mid(Trim(value_to_use), 4, 4) & Mid(Trim(value_to_use), 1, 2) & "  "
                    ElseIf Len(Trim(value_to_use)) = 4 Then
                        Build_Review_String_value = Trim(value_to_use) & "    "
                    Else
                        ' When the value is longer than fldlen, Space gets a negative count and
                        ' fails, so control goes to the Catch block and the field comes back
                        ' blank.
                        Build_Review_String_value = RTrim(value_to_use) & Space(fldlen - Len(RTrim(value_to_use)))
                    End If
                ElseIf edittype = 7 And Trim(value_to_use) <> "" And fldlen > 1 And value_to_use <> "-" And value_to_use <> "^" Then
                    ' Left-pads with zeros, for example "42" with fldlen 5 gives "00042". The "-"
                    ' and "^" markers are excluded, so they keep their own padding.
                    Build_Review_String_value = StrDup(fldlen - Len(Trim(value_to_use)), "0") & Trim(value_to_use)
                ElseIf edittype = 6 And Trim(value_to_use) <> "" And value_to_use <> "-" And value_to_use <> "^" Then
                    Dim tot As String
                    tot = Trim(value_to_use)
                    If Len(tot) >= fldlen Then
                        'do nothing
                    Else
                        ' With fldlen 7, "V123" gives "^^V123^", "E12" gives "^E12^^^", and "123"
                        ' gives "^^123^^". A value already fldlen long gets no prefix and an empty
                        ' caret fill.
                        If Mid(tot, 1, 1) = "V" And Len(tot) <= fldlen - 2 Then
                            tot = "^^" & tot
                        ElseIf Mid(tot, 1, 1) = "E" And Len(tot) <= fldlen - 1 Then
                            tot = "^" & tot
                        ElseIf Len(tot) <= fldlen - 2 Then
                            tot = "^^" & tot
                        Else
                            'do nothing - not possible to fail
                        End If
                    End If
                    tot = tot & StrDup(fldlen - Len(tot), "^")
                    Build_Review_String_value = tot
                Else
                    Build_Review_String_value = RTrim(value_to_use) & Space(fldlen - Len(RTrim(value_to_use)))
                End If
            Else
                ' A lone "-" fills the whole field with dashes.
                If Len(RTrim(value_to_use)) = 1 And Trim(value_to_use) = "-" Then
                    Build_Review_String_value = StrDup(fldlen, "-")
                ElseIf edittype = 10 And Len(Trim(value_to_use)) = 10 Then
                    ' For the other types, only a ten-character date is reordered; shorter date
                    ' forms fall through to plain padding.
                    Build_Review_String_value = Mid(Trim(value_to_use), 7, 4) & Mid(Trim(value_to_use), 1, 2) & Mid(Trim(value_to_use), 4, 2)
                ElseIf edittype = 7 And fldlen > 1 Then
                    Build_Review_String_value = StrDup(fldlen - Len(Trim(value_to_use)), "0") & Trim(value_to_use)
                ElseIf edittype = 6 Then
                    Dim t As String
                    t = Trim(value_to_use)
                    ' Codes that start with V or E stay flush left. Other codes shorter than 7
                    ' characters get one leading space, so "250" becomes " 250" before the right
                    ' padding.
                    If Mid(t, 1, 1) = "V" Or Mid(t, 1, 1) = "E" Then 'do nothing - it is correct
                    Else
                        If Len(t) < 7 Then t = Space(1) & t
                    End If
                    t = t & Space(fldlen - Len(t))
                    Build_Review_String_value = t
                Else
                    Build_Review_String_value = RTrim(value_to_use) & Space(fldlen - Len(RTrim(value_to_use)))
                End If
            End If
        Catch ex As Exception
            ' Any failure in the formatting above returns fldlen blanks and shows the error text.
            Build_Review_String_value = StrDup(fldlen, " ")
            FuMsg("Could not build review data item: " & Err.Description)
        End Try
    End Function
    Public Function Get_ADL_Score(ByVal thetype As String, ByRef adl_score As String,
                                ByRef adl_explain As String, ByVal datastring As String) As Boolean
        ' Only the exact type "SWB" goes here. Every type that is not in the thirty family,
        ' including an empty one, reaches Get_ADLs_CYVATRA.
        If thetype = "SWB" Then
            Get_ADLs_SWB(adl_score, adl_explain, datastring)
        ElseIf thetype = "CYVATRA30" Or thetype = "SWB30" Or
            thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or
            thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or
            thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or
            thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or
            thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or
            thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or
            thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or
            thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or
            thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
            'CYVATRA30 = Filler(), ADL-scores are all calculated in the databases
        Else
            Get_ADLs_CYVATRA(adl_score, adl_explain, datastring)
        End If
    End Function
    Public Function Get_ADL_Score30(ByVal thetype As String, ByRef adl_score As String,
                                    ByRef adl_explain As String, ByVal datastring As String) As Boolean
        ' thetype is ignored, so every caller gets the CYVATRA30 routine.
        Get_ADLs_CYVATRA30(adl_score, adl_explain, datastring)
    End Function
End Module
