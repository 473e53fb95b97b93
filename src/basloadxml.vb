''' <summary>
''' Parses rule and calculator data out of XML-like strings by scanning for literal tags with InStr
''' and Mid rather than an XML parser. Load_Skip_xml turns each &lt;TV&gt; block into a clsRules
''' whose clsRule entries hold clsLogic conditions and clsVariables action names, then stores it in
''' the caller's Collection. Load_P1b_calculator extracts the P1B_CALCULATOR block and calls
''' load_p1b_calculator_days once per tag, which fills one column of a caller-supplied
''' two-dimensional array from caret-separated values. Both functions report failure by returning
''' False and showing a message through FuMsg.
''' </summary>
Module basloadxml
    Public Function Load_Skip_xml(ByVal xmldata As String, ByVal mskipvars As Collection) As Boolean
        ' load skip ST/STY variables
        Dim c As String
        Dim start_xml_pos As Long, section_length As Long
        Dim xml_section As String, ALL_RULES_SEGMENT, RULES_SEGMENT, ACTIONS_SEGMENT As String
        Dim w_logicrul As String = ""
        Dim curr_pos, index As Integer
        Dim logic_array_pos As Integer
        Dim skipobj As clsRules
        Dim single_rule As clsRule
        Dim single_condition As clsLogic
        Dim variablesobj As clsVariables
        Dim beginning_pos, begin_rules, end_rules, begin_actions, rule_length As Integer
        Dim w_conditions_section, w_lhs_variable, w_comparison_operator, w_rhs_variable, w_condition As String
        Dim w_actions_section, w_skip_action As String
        Dim action_tag As String = ""
        Try
            ' Only the Catch resets this, so an exception part-way leaves the <TV> blocks already
            ' added in mskipvars.
            Load_Skip_xml = True
            start_xml_pos = 1
            Do
                start_xml_pos = basShare.FindString(start_xml_pos, xmldata, "<TV")
                If start_xml_pos = 0 Then
                    Exit Do
                End If
                skipobj = New clsRules
                ' The section runs from "<TV" up to, but not including, "</TV>".
                section_length = basShare.FindString(start_xml_pos, xmldata, "</TV>") - start_xml_pos
                xml_section = Mid(xmldata, start_xml_pos, section_length)

                ' The name is the text between the first "='" and the next quote, so "<TV
                ' id='ABC'>" gives "ABC"; the +2 skips both characters.
                beginning_pos = InStr(xml_section, "='") + 2
                skipobj.name = Mid(xml_section, beginning_pos, InStr(beginning_pos, xml_section, "'") - beginning_pos)
                curr_pos = 1
                skipobj.rules = New Collection
                Do
                    ' A binary compare is case-sensitive, and "<Rule" cannot match "</Rule>"
                    ' because of the slash.
                    curr_pos = InStr(curr_pos, xml_section, "<Rule", Microsoft.VisualBasic.CompareMethod.Binary)
                    If curr_pos = 0 Then Exit Do
                    single_rule = New clsRule
                    rule_length = InStr(curr_pos, xml_section, "</Rule>", Microsoft.VisualBasic.CompareMethod.Binary) - curr_pos
                    ALL_RULES_SEGMENT = Mid(xml_section, curr_pos, rule_length)
                    beginning_pos = InStr(ALL_RULES_SEGMENT, "='") + 2
                    single_rule.rule_type = Mid(ALL_RULES_SEGMENT, beginning_pos, InStr(beginning_pos, ALL_RULES_SEGMENT, "'") - beginning_pos)
                    ' Each rule type selects the element that holds its action variables;
                    ' CHECKLIST and CHECKRULE share CLEARONCHECK.
                    If single_rule.rule_type = "SIMPLE" Then
                        action_tag = "DISABLE"
                    ElseIf single_rule.rule_type = "CHECKLIST" Then
                        action_tag = "CLEARONCHECK"
                    ElseIf single_rule.rule_type = "FIRE" Then
                        action_tag = "FIRERULE"
                    ElseIf single_rule.rule_type = "CHECKRULE" Then
                        action_tag = "CLEARONCHECK"
                    ElseIf single_rule.rule_type = "READONLY" Then
                        action_tag = "READONLY"
                    End If
                    Dim action_tag_length As Integer = Len(action_tag)
                    begin_rules = 1
                    single_rule.rule = New Collection
                    Do
                        ' get next rule
                        begin_rules = InStr(begin_rules, ALL_RULES_SEGMENT, "<Logic>", Microsoft.VisualBasic.CompareMethod.Binary)
                        If (begin_rules = 0) Then
                            Exit Do
                        Else
                            end_rules = InStr(begin_rules, ALL_RULES_SEGMENT, "</Logic>", Microsoft.VisualBasic.CompareMethod.Binary) - begin_rules
                            ' The +7 and -7 skip the seven characters of "<Logic>", leaving only
                            ' the tag's content.
                            w_conditions_section = Mid(ALL_RULES_SEGMENT, begin_rules + 7, end_rules - 7)
                            ' zero out single condition variables before read in
                            w_lhs_variable = Nothing
                            w_rhs_variable = Nothing
                            w_comparison_operator = Nothing
                            w_condition = Nothing
                            w_logicrul = Nothing
                            logic_array_pos = 0
                            ' Fields are separated by "|", and each is stored only when its
                            ' closing "|" is reached, so "A;B|=|Y|AND|" gives left side "A;B",
                            ' operator "=", right side "Y" and condition "AND"; fields after the
                            ' fourth are dropped.
                            For index = 1 To Len(w_conditions_section)
                                c = Mid(w_conditions_section, index, 1)
                                If c = "|" Then
                                    logic_array_pos = logic_array_pos + 1
                                    If logic_array_pos = 1 Then
                                        w_lhs_variable = w_logicrul
                                    ElseIf logic_array_pos = 2 Then
                                        w_comparison_operator = w_logicrul
                                    ElseIf logic_array_pos = 3 Then
                                        w_rhs_variable = w_logicrul
                                    ElseIf logic_array_pos = 4 Then
                                        ' condition present
                                        w_condition = w_logicrul
                                    End If
                                    w_logicrul = Nothing
                                Else
                                    w_logicrul = w_logicrul & c
                                End If
                            Next index
                            ' A missing trailing semicolon is added, so the last name also produces
                            ' a condition.
                            If Right(w_lhs_variable, 1) <> ";" Then
                                w_lhs_variable = w_lhs_variable & ";"
                            End If
                            ' capture single rule
                            For index = 1 To Len(w_lhs_variable)
                                c = Mid(w_lhs_variable, index, 1)
                                If c = ";" Then
                                    single_condition = New clsLogic
                                    single_condition.left_side = w_logicrul
                                    single_condition.zoperator = w_comparison_operator
                                    single_condition.right_side = w_rhs_variable
                                    single_condition.condition = w_condition
                                    single_rule.rule.Add(single_condition)
                                    single_condition = Nothing
                                    w_logicrul = Nothing
                                Else
                                    w_logicrul = w_logicrul & c
                                End If
                            Next index
                            ' This moves to the "</Logic>" position so the next search continues
                            ' past this block; beginning_pos keeps it so the action tag is looked
                            ' for after the last Logic block.
                            begin_rules = begin_rules + end_rules
                            beginning_pos = begin_rules
                        End If
                    Loop
                    ' The +2 plus the tag length skips "<", the tag and ">", so for "<DISABLE>"
                    ' found at position 40 the content starts at 40+2+7=49 and runs to the next
                    ' "<".
                    begin_actions = InStr(beginning_pos, ALL_RULES_SEGMENT, "<" & action_tag & ">", Microsoft.VisualBasic.CompareMethod.Binary) + 2 + action_tag_length
                    w_actions_section = Mid(ALL_RULES_SEGMENT, begin_actions, InStr(begin_actions, ALL_RULES_SEGMENT, "<", Microsoft.VisualBasic.CompareMethod.Binary) - begin_actions)
                    single_rule.action_variables = New Collection
                    ' Action names must end in ";", so "X;Y;" yields X and Y, and text after the
                    ' last ";" is not added.
                    For index = 1 To Len(w_actions_section)
                        c = Mid(w_actions_section, index, 1)
                        If c = ";" Then
                            variablesobj = New clsVariables
                            variablesobj.name = w_logicrul
                            single_rule.action_variables.Add(variablesobj)
                            variablesobj = Nothing
                            w_logicrul = Nothing
                        Else
                            w_logicrul = w_logicrul & c
                        End If
                    Next index
                    skipobj.rules.Add(single_rule)
                    single_rule = Nothing
                    ' This advances to this rule's "</Rule>" so the next "<Rule" search starts
                    ' after it.
                    curr_pos = curr_pos + rule_length
                Loop

                ' The key is the upper-cased trimmed name; a repeated key makes Collection.Add
                ' raise an error, which the Catch turns into a False result.
                mskipvars.Add(skipobj, UCase(Trim(skipobj.name)))
                skipobj = Nothing
                ' Scanning resumes at this block's "</TV>".
                start_xml_pos = start_xml_pos + section_length
            Loop
        Catch ex As Exception
            Load_Skip_xml = False
            FuMsg("Could not load screenset rule XML data: " & Err.Description)
        End Try

    End Function
    Public Function Load_P1b_calculator(ByRef detail_arr As String(,), ByVal adjud_xml As String, ByRef group_detail_arr As String(,)) As Boolean
        Try
            Load_P1b_calculator = True
            Dim calc_xml As String
            calc_xml = GetXMLString(adjud_xml, "P1B_CALCULATOR")
            ' With no calculator block the function still returns True and leaves both arrays
            ' untouched.
            If calc_xml = "" Then GoTo end_proc
            ' Columns 0 to 4 take P1BA to P1BE in order; the group array only receives columns 0
            ' to 2.
            load_p1b_calculator_days(detail_arr, calc_xml, "P1BA", 0)
            load_p1b_calculator_days(group_detail_arr, calc_xml, "P1BA_GROUP", 0)
            load_p1b_calculator_days(detail_arr, calc_xml, "P1BB", 1)
            load_p1b_calculator_days(group_detail_arr, calc_xml, "P1BB_GROUP", 1)
            load_p1b_calculator_days(detail_arr, calc_xml, "P1BC", 2)
            load_p1b_calculator_days(group_detail_arr, calc_xml, "P1BC_GROUP", 2)
            load_p1b_calculator_days(detail_arr, calc_xml, "P1BD", 3)
            load_p1b_calculator_days(detail_arr, calc_xml, "P1BE", 4)
        Catch ex As Exception
            Load_P1b_calculator = False
            FuMsg("could not load calculator data: " & Err.Description)
        End Try
end_proc:
    End Function
    Public Sub load_p1b_calculator_days(ByRef detail_arr As String(,), ByVal p1b_xml As String, ByVal xml_tag As String, ByVal arr_element As Integer)
        ' With errors resumed, a write past the array's first dimension is skipped and the loop
        ' goes on, so extra values are dropped silently; the array is never resized.
        On Error Resume Next
        Dim c, xml_data As String
        Dim i, n, row As Integer
        Dim cell_value As String = ""
        xml_data = GetXMLString(p1b_xml, xml_tag)
        n = Len(xml_data)
        ' row starts at 0, so "5^7^^" writes "5", "7" and an empty value to rows 0, 1 and 2 of
        ' column arr_element; text after the last "^" is not stored, and rows without a value keep
        ' what they held.
        For i = 1 To n
            c = Mid(xml_data, i, 1)
            If c = "^" Then
                detail_arr(row, arr_element) = cell_value
                row = row + 1
                cell_value = Nothing
            Else
                cell_value = cell_value + c
            End If
        Next i
    End Sub

End Module
