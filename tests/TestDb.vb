' Test helper: gives each test its own clean copy of the five database files.
Public NotInheritable Class TestDb

    Private Shared ReadOnly Files() As String = {"mdsdave.mdb", "mdsdict.mdb", "swbdict.mdb", "icd9.mdb", "icd10.mdb"}
    Private Shared lastFolder As String

    ''' <summary>
    ''' Copies the pristine database files built beside the tests into a new temporary folder, points
    ''' pubapppath there (with the trailing separator QualifyPath gives) and sets the connection strings.
    ''' Returns the folder.
    ''' </summary>
    Public Shared Function Fresh() As String
        If lastFolder IsNot Nothing AndAlso Directory.Exists(lastFolder) Then
            Try
                Directory.Delete(lastFolder, True)
            Catch
            End Try
        End If
        ' CodeBase, not Location: the test runner may run a shadow copy of the assembly.
        Dim source As String = Path.GetDirectoryName(New Uri(GetType(TestDb).Assembly.CodeBase).LocalPath)
        Dim folder As String = Path.Combine(Path.GetTempPath(), "MINERA.Tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        For Each f As String In Files
            File.Copy(Path.Combine(source, f), Path.Combine(folder, f))
        Next
        lastFolder = folder
        pubapppath = QualifyPath(folder)
        SetDataConnVars()
        Return folder
    End Function

End Class
