' Keeps the user's folder preferences in a hand-built XML text file and the speech and font-size
' choices in the application settings. Write_Preferences_XML joins the tags as strings and saves
' them with save_text_file; Load_Preferences_XML reads the file back with readfile_to_string and
' pulls each tag out with GetXMLString. A path that is blank or missing falls back to a subfolder
' of pubapppath, and paths pass through QualifyPath when written and when loaded.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.FileSystem
Module basXML
	
	Sub Write_Preferences_XML(ByVal filename As String)
		
		Dim outstr As String
		
		outstr = "<preferences>" & vbCrLf
		' A blank path writes no tag; on load the missing tag yields "" and the default folder is
		' used.
		If pubBackupPath.Trim = vbNullString Then
			'no writing value
		Else
			outstr = outstr & "<BACKUPPATH>" & QualifyPath(pubBackupPath.Trim) & "</BACKUPPATH>" & vbCrLf
		End If
		
		If pubExchangePath.Trim = vbNullString Then
			'no writing value
		Else
			outstr = outstr & "<EXCHANGEPATH>" & QualifyPath(pubExchangePath.Trim) & "</EXCHANGEPATH>" & vbCrLf
		End If
		
		If pubImportPath.Trim = vbNullString Then
			'no writing value
		Else
			outstr = outstr & "<IMPORTPATH>" & QualifyPath(pubImportPath.Trim) & "</IMPORTPATH>" & vbCrLf
		End If
		
		If pubReportPath.Trim = vbNullString Then
			'no writing value
		Else
			outstr = outstr & "<REPORTPATH>" & QualifyPath(pubReportPath.Trim) & "</REPORTPATH>" & vbCrLf
		End If
		
		outstr = outstr & "</preferences>"
		
		save_text_file(filename, outstr)

        My.MySettings.Default.SAPI = UsingSAPI
        If CStr(pubFontSize) & vbNullString = "" Then
            My.MySettings.Default.FontSize = 8
        Else
            My.MySettings.Default.FontSize = pubFontSize
        End If
        My.MySettings.Default.Save()

    End Sub
	
	Sub Load_Preferences_XML(ByVal filename As String)
		
		Dim inxmlstr As String
		Dim locstring As String
		
		' A missing file gives Nothing with no warning; GetXMLString then fails inside its Try and
		' returns "", so every path takes its default.
		inxmlstr = readfile_to_string(filename, False)
		
        UsingSAPI = My.MySettings.Default.SAPI
        pubFontSize = My.MySettings.Default.FontSize

        locstring = GetXMLString(inxmlstr, "BACKUPPATH")
		If locstring.Trim = "" Then
			pubBackupPath = pubapppath & "backup\"
		Else
			pubBackupPath = locstring
		End If
		pubBackupPath = QualifyPath(pubBackupPath)
		
		locstring = GetXMLString(inxmlstr, "EXCHANGEPATH")
		If locstring.Trim = "" Then
			pubExchangePath = pubapppath & "exchange\"
		Else
			pubExchangePath = locstring
		End If
		pubExchangePath = QualifyPath(pubExchangePath)
		
		locstring = GetXMLString(inxmlstr, "IMPORTPATH")
		If locstring.Trim = "" Then
			pubImportPath = pubapppath & "import\"
		Else
			pubImportPath = locstring
		End If
		pubImportPath = QualifyPath(pubImportPath)
		
		locstring = GetXMLString(inxmlstr, "REPORTPATH")
		If locstring.Trim = "" Then
			pubReportPath = pubapppath & "reports\"
		Else
			pubReportPath = locstring
		End If
		pubReportPath = QualifyPath(pubReportPath)
		
	End Sub
	
	''' <summary>
	''' Any existing file is deleted first, and WriteLine leaves one trailing line break.
	''' </summary>
	Sub save_text_file(ByVal filename As String, ByVal writetext As String)
		
		If System.IO.File.Exists(filename) Then
			My.Computer.FileSystem.DeleteFile(filename)
		End If
		Using writervar As System.IO.StreamWriter = System.IO.File.CreateText(filename)
			writervar.WriteLine(writetext)
			writervar.Close()
		End Using
		
	End Sub
	
	Function GetXMLString(ByVal xmlstr As String, ByVal loctag As String) As String
		
		Try
			Dim strstartPosition As Long
			Dim strEndposition As Long
			' Start is just past the opening tag, the name plus its two angle brackets: for
			' "<A>x</A>" start is 0+1+2=3 and end is 4, giving "x". With neither tag present start
			' is loctag.Length+1 and end is -1, so Substring throws and the Catch returns "".
			strstartPosition = xmlstr.IndexOf("<" & loctag & ">") + loctag.Length() + 2
			strEndposition = xmlstr.IndexOf("</" & loctag & ">")
			GetXMLString = xmlstr.Substring(strstartPosition, strEndposition - strstartPosition)
			
		Catch excep As Exception
			
			GetXMLString = ""
			
		End Try
		
	End Function
	
	''' <summary>
	''' Returns the text after "CDATA[" minus its last three characters, taken as the closing
	''' "]]&gt;"; if "CDATA[" is not found past the first character the input comes back unchanged.
	''' </summary>
	Function GetXMLCDATAString(ByVal xmlstr As String) As String
		On Error Resume Next
		GetXMLCDATAString = xmlstr
		'return unchanged string if not in the correct format
		Dim strstartPosition As Long
		Dim strEndposition As Long
		strstartPosition = -1
		strstartPosition = xmlstr.IndexOf("CDATA[")
		If strstartPosition > 0 Then
			GetXMLCDATAString = GetXMLCDATAString.Substring(strstartPosition + 6)
			GetXMLCDATAString = GetXMLCDATAString.Substring(0, GetXMLCDATAString.Length - 3)
		End If
		
	End Function
	
	Public Function readfile_to_string(ByVal infile As String, ByVal displaywarning As Boolean) As String
		Try
			
			'this code puts a file into a string by reading line by line and adding linefeeds back in.
			'it is very slow
			Dim locfilestream As New System.IO.StreamReader(infile)
			Dim linein As String
			Dim consolidatedstring As String = Nothing
			Do
				' read a line
				linein = locfilestream.ReadLine()
				' add this line onto the consolidated string
				consolidatedstring = consolidatedstring & linein & vbCrLf
			Loop Until linein Is Nothing
			locfilestream.Close()
			readfile_to_string = consolidatedstring
		Catch excep As Exception
			If displaywarning Then
				FuMsg("The file could not be read:" & vbCrLf & excep.Message)
			End If
			
			readfile_to_string = Nothing
		End Try
	End Function
	
End Module
