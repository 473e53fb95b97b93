''' <summary>
''' Evaluates a rule table against a set of variable records and writes the outcome back into those
''' records. FireVariableRules looks up a variable's pattern in skip_patterns and evaluates each of
''' its rules against values held in mvars. It then sets disabled, read-only, value and checklist
''' fields on the rule's action variables, recursing into them so effects cascade. Both collections
''' are keyed by variable name and act as shared, mutable state, so a change made by one rule is
''' seen by later rules and by every recursive call. EvaluateRules runs every pattern once,
''' BuildData supplies a fallback when a variable's ajudval is blank, and column_to_change picks
''' which fields are read and written throughout.
''' </summary>
Module basInference

    ''' <summary>
    ''' Returns the trimmed origval only when reason is Nothing or empty (VB treats a Nothing string
    ''' as equal to ""); otherwise the result is Nothing. Callers use it as a fallback when ajudval
    ''' is blank. Example: reason "" and origval " 1 " give "1"; reason "X" gives Nothing.
    ''' </summary>
    Function BuildData(ByVal reason As String, ByVal origval As String, ByVal reabval As String, ByVal ajudval As String, ByVal matchcnt As Integer) As String
        'Builds Data depending upon the Status code
        On Error Resume Next

        If reason = Nothing Then
            BuildData = Trim(origval)
            Return BuildData
        End If

        BuildData = Nothing

    End Function
    ''' <summary>
    ''' Runs the rules of every pattern in skip_patterns in collection order, each pattern's own
    ''' name serving as the trigger. Because fire_rule_once is True, only SIMPLE and READONLY rules
    ''' run. Because maintain_disable_if_disabled is True, an already-disabled target stays disabled
    ''' and SIMPLE rules do not recurse, so these calls make no nested calls.
    ''' </summary>
    Sub EvaluateRules(ByRef mvars As Collection, ByVal skip_patterns As Collection, ByVal clear_values As Boolean, ByVal column_to_change As Integer)
        Dim i As Integer
        For i = 1 To skip_patterns.Count
            FireVariableRules(mvars, skip_patterns, skip_patterns(i).name, clear_values, column_to_change, True, True, skip_patterns(i).name, "2")
        Next i
    End Sub

    ''' <summary>
    ''' Evaluates every rule attached to variable_name and applies its effects, recursing into
    ''' affected variables. SIMPLE and READONLY rules compute a boolean from their condition list.
    ''' CHECKRULE and FIRE rules run only when fire_rule_once is False, and every recursive call
    ''' made by a CHECKRULE passes True there, so such a cascade stops at the reached variable's
    ''' SIMPLE and READONLY rules. trigger_variable_name names the variable whose value a CHECKRULE
    ''' reads.
    ''' </summary>
    Sub FireVariableRules(ByRef mvars As Collection, ByVal skip_patterns As Collection, ByVal variable_name As String, ByVal clear_values As Boolean, ByVal column_to_change As Integer, ByVal maintain_disable_if_disabled As Boolean, ByVal fire_rule_once As Boolean, ByVal trigger_variable_name As String, ByVal clear_check_option As String)
        ' Not reset between rules, so a rule with no conditions reuses the previous rule's outcome
        ' (False before the first).
        Dim result As Boolean
        Dim any_checked As Boolean
        Dim r As Integer
        Dim av As Integer
        Dim leftside As String = ""
        Dim zoperator As String
        Dim rightside As String
        Dim cond_operator As String
        Dim svar As Object
        ' Stays "" in column 1, so a cleared origval there becomes an empty string.
        Dim targv As String = ""
        Try
            Dim any_blank As Boolean
            Dim check_var As String
            Dim result2 As Boolean
            Dim is_check As Boolean

            'get pattern for this variable name 
            svar = skip_patterns.Item(variable_name)
            ' Trace output only; the pattern lookup just above raises an exception, handled by the
            ' Catch, when skip_patterns has no entry keyed by variable_name.
            Debug.Print(variable_name)
            ' Extra trace lines for two specific variable names; these blocks only print and
            ' change no state.
            If variable_name = "A0310C" Or variable_name = "A0310D" Then
                Debug.Print("STOP - DEBUG ERROR")
            End If
            ' Rules run in collection order and share mvars, so a later rule sees fields that an
            ' earlier rule or its cascade has already changed.
            For r = 1 To svar.rules.Count
                If svar.rules(r).rule_type = "SIMPLE" Or svar.rules(r).rule_type = "READONLY" Then
                    If variable_name = "A0310C" Or variable_name = "A0310D" Then
                        Debug.Print("rule_type=" & svar.rules(r).rule_type)
                        Debug.Print("rule.count=" & svar.rules(r).rule.Count)
                    End If
                    ' Conditions are evaluated left to right, and each one's condition field
                    ' decides whether evaluation can stop after it: AND stops on the first False,
                    ' OR on the first True, and anything else continues. The final result is
                    ' therefore that of the last condition evaluated. Example: A=1 marked AND,
                    ' then B=2 marked OR; if A is false the loop stops after A with False.
                    For av = 1 To svar.rules(r).rule.Count
                        leftside = svar.rules(r).rule(av).left_side
                        If variable_name = "A0310C" Or variable_name = "A0310D" Then
                            Debug.Print("leftside=" & leftside)
                        End If
                        ' ALWAYS makes the condition true without consulting mvars and bypasses
                        ' the AND/OR stop, so a later condition in the same list can still
                        ' overwrite the result.
                        If leftside = "ALWAYS" Then 'This is only true for the SIMPLE rule with leftside='ALWAYS'
                            result = True
                        Else
                            ' The compared value is the left-side variable's ajudval, or its
                            ' trimmed origval via BuildData when ajudval is blank and reason is
                            ' empty. An empty value is normalised to "@" so rules can test for
                            ' blank by comparing with "@". A name missing from mvars throws and
                            ' ends the call.
                            leftside = mvars.Item(svar.rules(r).rule(av).left_side).ajudval
                            If Trim(leftside) = Nothing Then
                                leftside = BuildData(mvars.Item(svar.rules(r).rule(av).left_side).reason, mvars.Item(svar.rules(r).rule(av).left_side).origval, "", mvars.Item(svar.rules(r).rule(av).left_side).ajudval, mvars.Item(svar.rules(r).rule(av).left_side).matchcnt)
                            End If
                            If leftside = Nothing Or leftside = "@" Then
                                leftside = "@"
                            End If
                            zoperator = svar.rules(r).rule(av).zoperator
                            rightside = svar.rules(r).rule(av).right_side
                            cond_operator = svar.rules(r).rule(av).condition
                            ' Without ";" the right side is a single value, compared
                            ' case-insensitively after trimming. With ";" it is a list, and the
                            ' test is whether the left value followed by ";" occurs in it.
                            ' Example: right side "1;2;" and left "2" give True for "=" and False
                            ' for "<>"; left "3" gives the reverse.
                            If InStr(rightside, ";") = 0 Then
                                If zoperator = "=" Then
                                    If Trim(UCase(leftside)) = Trim(UCase(rightside)) Then
                                        result = True
                                    Else
                                        result = False
                                    End If
                                ElseIf zoperator = "<>" Then
                                    If Trim(UCase(leftside)) <> Trim(UCase(rightside)) Then
                                        result = True
                                    Else
                                        result = False
                                    End If
                                End If
                            Else
                                If zoperator = "=" Then
                                    If InStr(Trim(UCase(rightside)), Trim(UCase(leftside)) & ";") > 0 Then
                                        result = True
                                    Else
                                        result = False
                                    End If
                                ElseIf zoperator = "<>" Then
                                    If InStr(Trim(UCase(rightside)), Trim(UCase(leftside)) & ";") = 0 Then
                                        result = True
                                    Else
                                        result = False
                                    End If
                                End If
                            End If
                            If cond_operator = "AND" Then
                                If result = False Then
                                    Exit For
                                End If
                            ElseIf cond_operator = "OR" Then
                                If result = True Then
                                    Exit For
                                End If
                            End If
                        End If
                    Next av
                    ' READONLY targets receive result as their read_only flag. A target written as
                    ' "value|name" instead stores the text before the bar in invalid_values(0) of
                    ' the variable named after it, whatever result is. Example: "0|B1" sets
                    ' invalid_values(0) of B1 to "0".
                    If svar.rules(r).rule_type = "READONLY" Then
                        If variable_name = "A0310C" Or variable_name = "A0310D" Then
                            Debug.Print("rule_type=" & svar.rules(r).rule_type)
                            Debug.Print("action_variabies.count = " & svar.rules(r).action_variables.Count)
                        End If
                        For av = 1 To svar.rules(r).action_variables.Count
                            If variable_name = "A0310C" Or variable_name = "A0310D" Then
                                Debug.Print("rule_type=" & svar.rules(r).rule_type)
                                Debug.Print("action_variabies().Name = " & svar.rules(r).action_variables(av).name)
                            End If
                            If InStr(svar.rules(r).action_variables(av).name, "|") > 0 Then
                                mvars.Item(Mid(svar.rules(r).action_variables(av).name, InStr(svar.rules(r).action_variables(av).name, "|") + 1, 999)).invalid_values(0) = Mid(svar.rules(r).action_variables(av).name, 1, InStr(svar.rules(r).action_variables(av).name, "|") - 1)
                            Else
                                mvars.Item(svar.rules(r).action_variables(av).name).read_only = result
                            End If
                        Next av
                    Else
                        ' SIMPLE rules set each target's disabled state from result: column 2
                        ' writes disabled_qa, columns 3 and 4 write disabled, and column 1 changes
                        ' neither. With maintain_disable_if_disabled True a target already
                        ' disabled is left disabled, so only enabled targets can change.
                        For av = 1 To svar.rules(r).action_variables.Count
                            If column_to_change = 2 Then
                                If mvars.Item(svar.rules(r).action_variables(av).name).disabled_qa And maintain_disable_if_disabled = True Then
                                Else
                                    mvars.Item(svar.rules(r).action_variables(av).name).disabled_qa = result
                                End If
                            ElseIf column_to_change = 3 Then
                                If mvars.Item(svar.rules(r).action_variables(av).name).disabled And maintain_disable_if_disabled = True Then
                                Else
                                    mvars.Item(svar.rules(r).action_variables(av).name).disabled = result
                                End If
                            ElseIf column_to_change = 4 Then
                                If mvars.Item(svar.rules(r).action_variables(av).name).disabled And maintain_disable_if_disabled = True Then
                                Else
                                    mvars.Item(svar.rules(r).action_variables(av).name).disabled = result
                                End If
                            End If
                            ' When clearing is requested and result is True, the target's value is
                            ' blanked. Column 1 empties origval. Columns 3 and 4 set ajudval to
                            ' Nothing if the target has neither origval nor reason, or to "@"
                            ' otherwise, distinguishing a cleared entry that had data from one
                            ' that never had any.
                            If clear_values And result Then
                                If column_to_change = 1 Then
                                    mvars.Item(svar.rules(r).action_variables(av).name).origval = targv
                                ElseIf column_to_change = 3 Then
                                    If Trim(mvars.Item(svar.rules(r).action_variables(av).name).origval) = Nothing And Trim(mvars.Item(svar.rules(r).action_variables(av).name).reason) = Nothing Then
                                        targv = Nothing
                                    Else
                                        targv = "@"
                                    End If
                                    mvars.Item(svar.rules(r).action_variables(av).name).ajudval = targv
                                ElseIf column_to_change = 4 Then
                                    If Trim(mvars.Item(svar.rules(r).action_variables(av).name).origval) = Nothing And Trim(mvars.Item(svar.rules(r).action_variables(av).name).reason) = Nothing Then
                                        targv = Nothing
                                    Else
                                        targv = "@"
                                    End If
                                    mvars.Item(svar.rules(r).action_variables(av).name).ajudval = targv
                                End If
                                'Trigger rules for this variable
                                'Recursive call
                                If maintain_disable_if_disabled = False Then
                                    ' Passes True for maintain_disable_if_disabled, so this path
                                    ' recurses only one SIMPLE level deep, and it runs only when
                                    ' the caller passed False; calls from EvaluateRules never take
                                    ' it.
                                    FireVariableRules(mvars, skip_patterns, svar.rules(r).action_variables(av).name, clear_values, column_to_change, True, fire_rule_once, svar.rules(r).action_variables(av).name, clear_check_option)
                                End If
                            End If
                        Next av
                    End If
                Else
                    ' CHECKRULE treats the targets as a checkbox group driven by the trigger's
                    ' value, where only "1" counts as checked. The trigger value comes from
                    ' origval for column 1 or ajudval for columns 3 and 4; the latter falls back
                    ' to BuildData unless clear_check_option is "2".
                    If svar.rules(r).rule_type = "CHECKRULE" And fire_rule_once = False Then
                        If column_to_change = 1 Then
                            leftside = mvars.Item(trigger_variable_name).origval
                        ElseIf column_to_change = 3 Then
                            leftside = mvars.Item(trigger_variable_name).ajudval
                            If clear_check_option <> "2" And Trim(leftside) = Nothing Then
                                leftside = BuildData(mvars.Item(trigger_variable_name).reason, mvars.Item(trigger_variable_name).origval, "", mvars.Item(trigger_variable_name).ajudval, mvars.Item(trigger_variable_name).matchcnt)
                            End If
                        ElseIf column_to_change = 4 Then
                            leftside = mvars.Item(trigger_variable_name).ajudval
                            If clear_check_option <> "2" And Trim(leftside) = Nothing Then
                                leftside = BuildData(mvars.Item(trigger_variable_name).reason, mvars.Item(trigger_variable_name).origval, "", mvars.Item(trigger_variable_name).ajudval, mvars.Item(trigger_variable_name).matchcnt)
                            End If
                        End If
                        ' Checked trigger: result2 records whether the trigger appears among the
                        ' targets with the "C|" prefix; when it does, every other member is
                        ' cleared below.
                        If leftside = "1" Then
                            result2 = False
                            For av = 1 To svar.rules(r).action_variables.Count
                                If "C|" & trigger_variable_name = svar.rules(r).action_variables(av).name Then
                                    result2 = True
                                    Exit For
                                End If
                            Next av
                            For av = 1 To svar.rules(r).action_variables.Count
                                check_var = svar.rules(r).action_variables(av).name
                                is_check = False
                                If Mid(check_var, 1, 2) = "C|" Then
                                    check_var = Mid(check_var, 3, 9999)
                                    is_check = True
                                End If
                                If column_to_change = 1 Then
                                    leftside = mvars.Item(check_var).origval
                                ElseIf column_to_change = 3 Then
                                    leftside = mvars.Item(check_var).ajudval
                                ElseIf column_to_change = 4 Then
                                    leftside = mvars.Item(check_var).ajudval
                                End If
                                If check_var = trigger_variable_name Then
                                Else
                                    ' And binds tighter than Or here. A member is cleared when the
                                    ' trigger is a "C|" member, when the member has the "C|"
                                    ' prefix and the trigger does not, or, under option "2" with
                                    ' neither prefixed, when the member is blank or "@". The
                                    ' trigger itself is never changed. Example: trigger A checked,
                                    ' targets "B" (blank) and "C|D", option "2", no "C|A": both B
                                    ' and D are cleared.
                                    If clear_check_option = "2" And result2 = False And is_check = False And (leftside = Nothing Or leftside = "@") Or (result2 = False And is_check = True) Or (result2 = True) Then
                                        mvars.Item(check_var).checklist_status = "U"
                                        ' Cleared members get status "U" and value "0". For
                                        ' columns 3 and 4, a member with blank ajudval and origval
                                        ' "1" instead inherits the "1" with status "C". This does
                                        ' not happen when result2 is True, or, for column 3 only,
                                        ' when the member has the "C|" prefix.
                                        If column_to_change = 1 Then
                                            mvars.Item(check_var).origval = "0"
                                        ElseIf column_to_change = 3 Then
                                            If result2 = False And mvars.Item(check_var).ajudval = Nothing And mvars.Item(check_var).origval = "1" And is_check = False Then
                                                mvars.Item(check_var).ajudval = mvars.Item(check_var).origval
                                                mvars.Item(check_var).checklist_status = "C"
                                            Else
                                                mvars.Item(check_var).ajudval = "0"
                                            End If
                                        ElseIf column_to_change = 4 Then
                                            If result2 = False And mvars.Item(check_var).ajudval = Nothing And mvars.Item(check_var).origval = "1" Then
                                                mvars.Item(check_var).ajudval = mvars.Item(check_var).origval
                                                mvars.Item(check_var).checklist_status = "C"
                                            Else
                                                mvars.Item(check_var).ajudval = "0"
                                            End If
                                        End If
                                        ' The changed member's own SIMPLE and READONLY rules are
                                        ' re-run; fire_rule_once True keeps its CHECKRULE and FIRE
                                        ' rules from cascading further.
                                        FireVariableRules(mvars, skip_patterns, check_var, clear_values, column_to_change, True, True, check_var, clear_check_option)
                                    End If
                                End If
                            Next av
                        Else
                            ' Unchecked trigger: the group is normalised only under option "2",
                            ' and only when the trigger is blank, "@" or "0". The trigger takes
                            ' part in these loops too. The first pass finds whether any member is
                            ' checked, after first copying an origval of "1" into a blank ajudval
                            ' for columns 3 and 4.
                            If clear_check_option = "2" And (leftside = Nothing Or leftside = "@" Or leftside = "0") Then
                                any_blank = False
                                any_checked = False
                                For av = 1 To svar.rules(r).action_variables.Count
                                    check_var = svar.rules(r).action_variables(av).name
                                    If Mid(check_var, 1, 2) = "C|" Then
                                        check_var = Mid(check_var, 3, 9999)
                                    End If
                                    If column_to_change = 1 Then
                                        If mvars.Item(check_var).origval = "1" Then
                                            any_checked = True
                                        End If
                                    ElseIf column_to_change = 3 Then
                                        If mvars.Item(check_var).ajudval = Nothing And mvars.Item(check_var).origval = "1" Then
                                            mvars.Item(check_var).ajudval = mvars.Item(check_var).origval
                                            mvars.Item(check_var).checklist_status = "C"
                                        End If
                                        If mvars.Item(check_var).ajudval = "1" Then
                                            any_checked = True
                                        End If
                                    ElseIf column_to_change = 4 Then
                                        If mvars.Item(check_var).ajudval = Nothing And mvars.Item(check_var).origval = "1" Then
                                            mvars.Item(check_var).ajudval = mvars.Item(check_var).origval
                                            mvars.Item(check_var).checklist_status = "C"
                                        End If
                                        If mvars.Item(check_var).ajudval = Nothing Then
                                            any_blank = True
                                        End If
                                        If mvars.Item(check_var).ajudval = "1" Then
                                            any_checked = True
                                        End If
                                    End If
                                Next av
                                ' With at least one member checked, every blank or "@" member
                                ' becomes "0" with status "U"; members that already hold a value
                                ' keep it.
                                If any_checked Then
                                    For av = 1 To svar.rules(r).action_variables.Count
                                        check_var = svar.rules(r).action_variables(av).name
                                        If Mid(check_var, 1, 2) = "C|" Then
                                            check_var = Mid(check_var, 3, 9999)
                                        End If
                                        If column_to_change = 1 Then
                                            leftside = mvars.Item(check_var).origval
                                        ElseIf column_to_change = 3 Then
                                            leftside = mvars.Item(check_var).ajudval
                                        ElseIf column_to_change = 4 Then
                                            leftside = mvars.Item(check_var).ajudval
                                        End If
                                        If leftside = Nothing Or leftside = "@" Then
                                            If column_to_change = 1 Then
                                                mvars.Item(check_var).origval = "0"
                                            ElseIf column_to_change = 3 Then
                                                mvars.Item(check_var).ajudval = "0"
                                            ElseIf column_to_change = 4 Then
                                                mvars.Item(check_var).ajudval = "0"
                                            End If
                                            mvars.Item(check_var).checklist_status = "U"
                                            FireVariableRules(mvars, skip_patterns, check_var, clear_values, column_to_change, True, True, check_var, clear_check_option)
                                        End If
                                    Next av
                                Else 'Result false
                                    ' With no member checked, every member, the trigger included,
                                    ' is set to "@" with status "B" and then has its own rules
                                    ' re-run. Example: a group whose members are all "0" ends up
                                    ' all "@".
                                    For av = 1 To svar.rules(r).action_variables.Count
                                        check_var = svar.rules(r).action_variables(av).name
                                        If Mid(check_var, 1, 2) = "C|" Then
                                            check_var = Mid(check_var, 3, 9999)
                                        End If
                                        If column_to_change = 1 Then
                                            mvars.Item(check_var).origval = "@"
                                        ElseIf column_to_change = 3 Then
                                            mvars.Item(check_var).ajudval = "@"
                                        ElseIf column_to_change = 4 Then
                                            mvars.Item(check_var).ajudval = "@"
                                        End If
                                        mvars.Item(check_var).checklist_status = "B"
                                        FireVariableRules(mvars, skip_patterns, check_var, clear_values, column_to_change, True, True, check_var, clear_check_option)
                                    Next av
                                End If
                            End If
                        End If
                    ElseIf svar.rules(r).rule_type = "FIRE" And fire_rule_once = False Then
                        ' Passes this variable as trigger_variable_name and keeps the caller's
                        ' flags, so each target's CHECKRULE reads this variable's value rather
                        ' than the target's own.
                        For av = 1 To svar.rules(r).action_variables.Count
                            FireVariableRules(mvars, skip_patterns, svar.rules(r).action_variables(av).name, clear_values, column_to_change, maintain_disable_if_disabled, fire_rule_once, variable_name, clear_check_option)
                        Next av
                    End If
                End If
            Next r
            svar = Nothing
        Catch ex As Exception
            ' Each call has its own handler, so an exception in a nested cascade is reported there
            ' and the caller continues with its remaining targets. An exception raised here
            ' abandons the rest of this variable's rules; VB sets Err when the Catch runs, so
            ' Err.Description carries the message.
            FuMsg("Could not fire rules: " & Err.Description)
        End Try
    End Sub

End Module
