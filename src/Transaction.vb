' Runs SQL through OleDb, opening a fresh connection from the string given on each call and
' closing it before returning. OpenRecordset fills a DataSet for queries, TransactionExecute runs
' statements that return no rows, and OpenRecordsetNetworkTest tries a query only to learn whether
' the database can be read. The first two clear the shared pubrecseterror before working and set
' it to the error description on failure, so callers read it after a Nothing or False result.
Option Strict Off
Option Explicit On
Module Transaction
	
	Private ShowErrors As Boolean = True
	
	''' <summary>
	''' Returns a DataSet whose one table is named "BASE", or Nothing when opening or querying
	''' fails, so callers must test for Nothing before reading rows from that table name.
	''' </summary>
	Public Function OpenRecordset(ByVal locsql As String, ByVal locconnect As String) As DataSet
		
		Dim mydata As DataSet = New DataSet
		Dim myConnection As New OleDb.OleDbConnection(locconnect)
		Dim myAdapter As New OleDb.OleDbDataAdapter()
		Dim myCommand As New OleDb.OleDbCommand
			
		Try
			'reset database error condition
			pubrecseterror = ""
			myConnection.Open()
			myCommand.CommandText = locsql
			myCommand.Connection = myConnection
			myAdapter.SelectCommand = myCommand
			myAdapter.Fill(mydata, "BASE")
			myConnection.Close()
			myCommand.Dispose()
			myAdapter.Dispose()
			
			OpenRecordset = mydata
			mydata = Nothing
		Catch excep As Exception
			
			pubrecseterror = Err.Description
			myConnection.Close()
			myCommand.Dispose()
			myAdapter.Dispose()
			OpenRecordset = Nothing
			mydata.Dispose()
			
		End Try
	End Function
	
	Public Function TransactionExecute(ByVal theconnect As String, ByVal theSQL As String) As Boolean
		'Returns False if an error occurs.
		
		Dim myconnection As New OleDb.OleDbConnection(theconnect)
		Dim mycommand As New OleDb.OleDbCommand
		Dim i As Integer
		
		Try
			'reset database error condition
			pubrecseterror = ""
			mycommand.Connection = myconnection
			mycommand.CommandText = theSQL
			mycommand.Connection.Open()
			' The affected-row count lands in i; only success or failure reaches the caller.
			i = mycommand.ExecuteNonQuery
			
			myconnection.Close()
			mycommand.Dispose()
			TransactionExecute = True
			
		Catch excep As Exception
			
			pubrecseterror = Err.Description
			myconnection.Close()
			mycommand.Dispose()
			TransactionExecute = False
		End Try
	End Function
	
	''' <summary>
	''' Unlike the other two methods this one neither clears nor sets pubrecseterror; failure is
	''' told straight to the user and shown by the False result.
	''' </summary>
	Public Function OpenRecordsetNetworkTest(ByVal locsql As String, ByVal locconnect As String) As Boolean
		
		Dim mydata As DataSet = New DataSet
		Dim myConnection As New OleDb.OleDbConnection(locconnect)
		Dim myAdapter As New OleDb.OleDbDataAdapter()
		Dim myCommand As New OleDb.OleDbCommand
		
		Try
			myConnection.Open()
			myCommand.CommandText = locsql
			myCommand.Connection = myConnection
			myAdapter.SelectCommand = myCommand
			myAdapter.Fill(mydata, "BASE")
			myConnection.Close()
			myCommand.Dispose()
			myAdapter.Dispose()
			
			OpenRecordsetNetworkTest = True
			mydata = Nothing
		Catch excep As Exception
			myConnection.Close()
			myCommand.Dispose()
			myAdapter.Dispose()
			' Error number 5 gets a message naming the database file under pubapppath, both spoken
			' and shown; any other error goes through FuMsg with the exception text.
			If Err.Number = 5 Then
				Dim errmsg As String
				errmsg = "The " & pubapppath & "MDSDAVE.MDB database cannot be read.  The common reasons might be:" & vbCrLf & vbCrLf & "1. The database is opened exclusively by another user" & vbCrLf & "2. This is a Network Configuration: " & _
				":To run on a network server the application must have Full Trust assigned to it by the network administrator for the .NET Framework on this machine.  See the users manual for more detail." & vbCrLf & vbCrLf & "Program will terminate."
				SpeakOut(errmsg)
				MsgBox(errmsg)
			Else : FuMsg("System Error: :" & excep.Message & ". Program will terminate.")
				
			End If
			
			OpenRecordsetNetworkTest = False
		End Try
	End Function
	
End Module
