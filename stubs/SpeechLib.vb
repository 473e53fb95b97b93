' Stand-in for the Microsoft Speech Object Library (SAPI 5, COM "SAPI.SpVoice"), which is not on
' these machines. It speaks nothing: the voice writes the text it is asked to speak to standard
' output, so that the program's speech calls run and can be seen.
Namespace SpeechLib

    Public Enum SpeechVoiceSpeakFlags
        SVSFDefault = 0
        SVSFlagsAsync = 1
        SVSFPurgeBeforeSpeak = 2
    End Enum

    ''' <summary>The object CreateObject("SAPI.SpVoice") returns.</summary>
    <System.Runtime.InteropServices.ComVisible(True), System.Runtime.InteropServices.ProgId("SAPI.SpVoice")>
    Public Class SpVoice
        Private ReadOnly mvoices As New SpObjectTokens
        Public Property Voice As SpObjectToken

        Public Sub New()
            Voice = mvoices.Item(0)
        End Sub

        ''' <summary>Writes the text to standard output; a Nothing text (a purge) writes nothing.</summary>
        Public Function Speak(ByVal text As Object, Optional ByVal flags As SpeechVoiceSpeakFlags = SpeechVoiceSpeakFlags.SVSFDefault) As Integer
            If text IsNot Nothing AndAlso CStr(text) <> "" Then
                Console.WriteLine("SAPI.SpVoice (" & Voice.Id & "): " & CStr(text))
            End If
            Return 0
        End Function

        Public Function GetVoices() As SpObjectTokens
            Return mvoices
        End Function
    End Class

    Public Class SpObjectTokens
        Private ReadOnly mitems As New List(Of SpObjectToken)

        Public Sub New()
            For i As Integer = 1 To 3
                mitems.Add(New SpObjectToken With {.Id = "Voice " & i})
            Next
        End Sub

        Public Function Item(ByVal index As Integer) As SpObjectToken
            Return mitems(index)
        End Function
    End Class

    Public Class SpObjectToken
        Public Property Id As String
    End Class

End Namespace
