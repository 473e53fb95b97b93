''' <summary>
''' Data holders only. clsRules has a name and a rules Collection, clsRule a type, rule Collection,
''' action and action variables, and clsLogic two sides with types, an operator and a condition.
''' </summary>
Public Class clsRule
    Public rule_type As String
    Public rule As Collection
    Public action As String
    Public action_variables As Collection
End Class
Public Class clsRules
    Public name As String
    Public rules As Collection
End Class
Public Class clsLogic
    Public left_side As String
    Public left_side_type As String
    Public zoperator As String
    Public right_side As String
    Public right_side_type As String
    Public condition As String
End Class
