''' <summary>
''' Holds only a name, which starts as Nothing.
''' </summary>
Public Class clsVariables
  Public name As String
End Class
