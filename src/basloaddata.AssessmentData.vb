' Cuts a fixed-width record string into field values, storing each right-trimmed piece in the
' matching collection item's origval, and returns False after a spoken message if anything throws;
' Option Strict Off lets the items' members be read late-bound.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module basloaddata
	
	Function Load_Assessment_Data_to_collection(ByVal thetype As String, ByVal locdatastring As String, ByVal cyvatra_vars As Collection) As Boolean
		
		Try

		Load_Assessment_Data_to_collection = True
		
		Dim i As Integer
		Dim a_val As String
		Dim prevstart As Integer
        If thetype = "SWB" Or thetype = "CYVATRA30" Or thetype = "SWB30" Or thetype = "CYVATRA30_1" Or thetype = "SWB30_1" Or _
            thetype = "CYVATRA30_2" Or thetype = "SWB30_2" Or thetype = "CYVATRA30_3" Or thetype = "SWB30_3" Or _
            thetype = "CYVATRA30_4" Or thetype = "SWB30_4" Or thetype = "CYVATRA30_5" Or thetype = "SWB30_5" Or _
             thetype = "CYVATRA30_6" Or thetype = "SWB30_6" Or thetype = "CYVATRA30_7" Or thetype = "SWB30_7" Or _
              thetype = "CYVATRA30_8" Or thetype = "SWB30_8" Or thetype = "CYVATRA30_9" Or thetype = "SWB30_9" Then
            'These records give each field's own start position
            For i = 1 To cyvatra_vars.Count
                ' VB.Mid returns shorter or empty text when a field runs past the record's end, so
                ' short records give blank values, not errors.
                a_val = VB.Mid(locdatastring, cyvatra_vars(i).field_start_position, cyvatra_vars(i).length)

                cyvatra_vars(i).origval = VB.RTrim(a_val)

            Next i
        Else
            prevstart = 1
            For i = 1 To cyvatra_vars.Count
                a_val = VB.Mid(locdatastring, prevstart, cyvatra_vars(i).length)

                cyvatra_vars(i).origval = VB.RTrim(a_val)
                ' Fields sit back to back; with lengths 3 then 5, starts are 1, 4, then 9.
                prevstart = prevstart + cyvatra_vars(i).length
            Next i
        End If

		Catch ex As Exception
		
		' Items already filled before the failure keep their new values.
		Load_Assessment_Data_to_collection = False
        basSpeak.FuMsg("Could not load assessment data: " & Err.Description)

		End Try
		
	End Function
	
End Module
