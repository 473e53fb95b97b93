''' <summary>
''' Public fields start unset until the caller fills them.
''' </summary>
Public Class clsLookup
  Public golookup As String
  Public govalue As String
  Public v1 As Long  'position of opening quote
  Public v2 As Long  'position of closing quote
  Public value1 As String  'value of the parm input in 1st quotes
  Public value2 As String  'value of the parm input in 2nd quotes

End Class
