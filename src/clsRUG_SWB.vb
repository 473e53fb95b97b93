''' <summary>
''' Same fields as clsRUG except iQuarterlyFlag. As a separate type, its values can only move to or
''' from clsRUG one field at a time.
''' </summary>
Public Class clsRUG_SWB
  Public sDllVersion As String
  Public sModel As String
  Public sCyvatraRecord As String
  Public iError As Integer
  Public sCMISetCode As String
  Public sCMISetName As String
  Public iCpsCode As Integer
  Public iAdlSum As Integer
  Public iRugHier As Integer
  Public iRugMax As Integer
  Public sRugHier As String
  Public nCmiValueHier As Double
  Public sRugMax As String
  Public nCmiValueMax As Double
  Public nCmiArray As Double
  Public sRugsVersion As String
  Public AssessmentRUGCalcType As String
  Public AssessmentRUG As String
  Public sRehabType As String
  Public ARD As String
End Class
