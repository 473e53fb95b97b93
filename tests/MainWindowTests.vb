Public Class MainWindowTests

    Private Shared Function TempDir() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "mw" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d & Path.DirectorySeparatorChar
    End Function

    <Fact>
    Public Sub Preferences_survive_a_restart()
        Dim dir As String = TempDir()
        pubapppath = dir
        pubBackupPath = dir & "b1\" : pubExchangePath = dir & "e1\" : pubImportPath = "" : pubReportPath = dir & "r1\"
        pubFontSize = 12 : UsingSAPI = True
        Write_Preferences_XML(dir & pubpreference_file)
        pubBackupPath = "" : pubExchangePath = "" : pubReportPath = "" : pubFontSize = 8 : UsingSAPI = False
        Load_Preferences_XML(dir & pubpreference_file)
        Assert.Equal(dir & "b1\", pubBackupPath)
        Assert.Equal(dir & "e1\", pubExchangePath)
        Assert.Equal(dir & "import\", pubImportPath)
        Assert.Equal(dir & "r1\", pubReportPath)
        Assert.Equal(12, pubFontSize)
        Assert.True(UsingSAPI)
        pubFontSize = 8 : UsingSAPI = False
        Write_Preferences_XML(dir & pubpreference_file)
    End Sub

    <Fact>
    Public Sub Test_voice_speaks_the_text()
        Dim out As New StringWriter
        Dim old As TextWriter = System.Console.Out
        Voice = CreateObject("SAPI.SpVoice")
        System.Console.SetOut(out)
        Try
            TestSpeak("Testing the voice")
        Finally
            System.Console.SetOut(old)
        End Try
        Assert.Contains("Testing the voice", out.ToString())
    End Sub

    <Fact>
    Public Sub Backup_zip_holds_the_five_files_and_restore_brings_them_back()
        Dim dir As String = TempDir()
        Dim names() As String = {"mdsdave.mdb", "mdsdict.mdb", "swbdict.mdb", "icd9.mdb", "icd10.mdb"}
        Dim files As New Collection
        For Each n As String In names
            File.WriteAllText(dir & n, "data of " & n)
            files.Add(New clsFilesToZip With {.FileName = dir & n, .FileDateTime = Now})
        Next
        ZipFiles(files, dir & "backup.zip")
        Dim contents As Collection = Nothing
        GetZipContents(dir & "backup.zip", contents)
        Assert.Equal(20, contents.Count)
        Assert.Equal(names, Enumerable.Range(1, 5).Select(Function(i) CStr(contents("NAME" & i))).ToArray())
        For Each n As String In names
            File.WriteAllText(dir & n, "changed")
        Next
        UnzipFile(dir & "backup.zip", False, dir)
        For Each n As String In names
            Assert.Equal("data of " & n, File.ReadAllText(dir & n))
        Next
    End Sub

End Class
