''' <summary>
''' Data holder for a PDPM result: record, HIPPS code and version, error code and assessment date.
''' </summary>
Public Class clsPDPM
  Public thepubtype As String
  Public mdsrecord As String
  Public HIPPSCode As String
  Public errorcode As Integer
  Public HIPPSVersionCode As String
  Public AssessmentDate As Date?
  Public STATE_PDPM_OBRA_CD As String
  Public Review_Assessment As Boolean
End Class
