''' <summary>
''' A smaller public-field record of display values, with bold and italic flags defaulting to False.
''' </summary>
Public Class clsVarsShort
    Public location As String
    Public title As String
    Public origval As String
    Public ajudval As String
    Public reason As String
    Public match As String
    Public notes As String
    Public dobold As Boolean
    Public doitalic As Boolean
End Class
