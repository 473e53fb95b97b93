Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Checksum
Module basZip
  ''' <summary>
  ''' Archives only the files directly in SourceDir, not subfolders, into a new ZipFileName. Each
  ''' file is read whole into memory, so its length must fit in an Integer.
  ''' </summary>
  Public Sub ZipDirectory(ByVal SourceDir As String, ByVal ZipFileName As String)
    Dim ContainedFiles() As String = Directory.GetFiles(SourceDir)
    Dim f As String = Nothing
    Dim objCrc32 As New Crc32()
    Dim strmZipOutputStream As ZipOutputStream

    ' File.Create overwrites any existing archive of that name.
    strmZipOutputStream = New ZipOutputStream(File.Create(ZipFileName))

    'compression level 0-9 where 0=none, 9=max
    strmZipOutputStream.SetLevel(6)
    Try
      ' Size and CRC are set on the entry before PutNextEntry, so they go into the entry header.
      ' An empty file gives a zero-length buffer and an empty entry.
      For Each f In ContainedFiles
        '== Here we declare and instantiate a new filestream and pass in a filename via f.
        Dim strmFile As FileStream = File.OpenRead(f)

        '== now we declare a buffer to hold the read in data from our stream, and we size it to the length of our stream
        Dim abyBuffer(CInt(strmFile.Length - 1)) As Byte

        '== and now we read from our stream - the Read method reads the bytes into our buffer.
        strmFile.Read(abyBuffer, 0, abyBuffer.Length)

        '== associate our stream with a new ZipEntry instance,
        Dim objZipEntry As New ZipEntry(Path.GetFileName(f))
        'and set the DateTime member
        objZipEntry.DateTime = DateTime.Now

        '== and set the Size member
        objZipEntry.Size = strmFile.Length

        '== and now we close our stream, as its work is done
        strmFile.Close()

        '== now to the actual Zipping...
        '== first, we re-set the Crc32 object, in case it had been used already...
        objCrc32.Reset()

        '== Now we Update our Crc32 with our byte array
        objCrc32.Update(abyBuffer)

        '== Now we set our ZipEntry's Crc to the Value property of our Crc32 object
        objZipEntry.Crc = objCrc32.Value

        '== Now we call the PutNextEntry method of the ZipOutputStream instance we created above, and pass to it
        '  the ZipEntry instance we just created
        strmZipOutputStream.PutNextEntry(objZipEntry)

        '== And now we write the compressed data - from the byte array
        strmZipOutputStream.Write(abyBuffer, 0, abyBuffer.Length)
      Next

      '== Finally, Close the ZipOutputStream - we do this by calling the Finish method of the instance we created above.
      strmZipOutputStream.Finish()

      '== the Close method flushes and closes the stream
      strmZipOutputStream.Close()
    Catch ex As Exception
      ' Failures propagate to the caller, after the archive is closed.
      strmZipOutputStream.Close()
      Throw ex
    End Try
  End Sub
  ''' <summary>
  ''' Every item must be a clsFilesToZip, or the For Each conversion fails. Entries are flat, and
  ''' each is stamped with the item's FileDateTime rather than the current time.
  ''' </summary>
  Public Sub ZipFiles(ByVal FilesToZip As Collection, ByVal strZippedFile As String)
    'Instantiate a new instance of the Crc32 class
    Dim objCrc32 As New Crc32
    Dim strZipFileName As String
    Dim objZipFile As clsFilesToZip

    Dim strmZipOutputStream As ZipOutputStream

    'Create the ZipOutputStream instance by calling the Create method in the File class here we are passing it the file path
    strmZipOutputStream = New ZipOutputStream(File.Create(strZippedFile))

    'compression level 0-9 where 0=none, 9=max
    strmZipOutputStream.SetLevel(6)
    Try
      '== Loop through the files
      For Each objZipFile In FilesToZip
        '== Here we declare and instantiate a new filestream and pass in the file name of the entry.
        Dim strmFile As FileStream = File.OpenRead(objZipFile.FileName)

        '== now we declare a buffer to hold the read in data from our stream, and we size it to the length of our stream
        Dim abyBuffer(CInt(strmFile.Length - 1)) As Byte

        '== and now we read from our stream - the Read method reads the bytes into our buffer.
        strmFile.Read(abyBuffer, 0, abyBuffer.Length)

        '== associate our stream with a new ZipEntry instance,
        strZipFileName = Path.GetFileName(objZipFile.FileName)
        ' Only the bare file name is kept, so two files with the same name in different folders get
        ' the same entry name.
        Dim objZipEntry As New ZipEntry(strZipFileName)

        'and set the DateTime member
        objZipEntry.DateTime = objZipFile.FileDateTime

        '== and set the Size member
        objZipEntry.Size = strmFile.Length

        '== and now we close our stream, as its work is done
        strmFile.Close()

        '== now to the actual Zipping...

        '== first, we re-set the Crc32 object, in case it had been used already...
        objCrc32.Reset()

        '== Now we Update our Crc32 with our byte array
        objCrc32.Update(abyBuffer)

        '== Now we set our ZipEntry's Crc to the Value property of our Crc32 object
        objZipEntry.Crc = objCrc32.Value

        '== Now we call the PutNextEntry method of the ZipOutputStream instance we created above, and pass to it
        '  the ZipEntry instance we just created
        '  Note that this creates the ENTRY header.
        strmZipOutputStream.PutNextEntry(objZipEntry)

        '== And now we write the Entry file data
        '  this adds the file contents to the ZIP file...
        strmZipOutputStream.Write(abyBuffer, 0, abyBuffer.Length)
      Next

      '== Finally, Close the ZipOutputStream - we do this by calling the Finish method of the instance we created above.
      strmZipOutputStream.Finish()

      '== the Close method flushes and closes the stream
      strmZipOutputStream.Close()
    Catch ex As Exception
      ' The archive is closed before the failure goes to the caller.
      strmZipOutputStream.Close()
      Throw ex
    End Try
  End Sub
  ''' <summary>
  ''' ZipContents is replaced by a new Collection. Each entry adds name, date, uncompressed size and
  ''' compressed size as strings, under the keys NAME, DATE, SIZE_UNCOMPRESSED and SIZE_COMPRESSED
  ''' followed by the entry's number (1 for the first entry).
  ''' </summary>
  Public Sub GetZipContents(ByVal ZipFileName As String, ByRef ZipContents As Collection)
    'read/get contents of the zipped file

    Dim fileStr As FileStream
    Dim objZip As ZipInputStream
    Dim objZipEntry As ZipEntry
    Dim entrynumber As Integer = 0

    'Create the ZipInputStream instance by creating a new FileStream instance and calling the
    'File classes OpenRead method.
    'This passes the stream into the ZipInputStream and opens the file 
    'at the same time as passing a read only stream for this physical file
    fileStr = File.OpenRead(ZipFileName)
    objZip = New ZipInputStream(fileStr)

    Try
      'Now use the ZipInputStream's GetNextEntry method to get each
      'succeeding entry in the file.
      'The Zip classes will return Nothing at the end of the contained files
      'and the loop will cease when the last file has been retrieved
      ZipContents = New Collection
      objZipEntry = objZip.GetNextEntry
      Do Until IsNothing(objZipEntry)
        entrynumber = entrynumber + 1
        ZipContents.Add(objZipEntry.Name, "NAME" & entrynumber)
        ZipContents.Add(objZipEntry.DateTime.ToString, "DATE" & entrynumber)
        ZipContents.Add(objZipEntry.Size.ToString, "SIZE_UNCOMPRESSED" & entrynumber)
        ZipContents.Add(objZipEntry.CompressedSize.ToString, "SIZE_COMPRESSED" & entrynumber)
        objZipEntry = objZip.GetNextEntry
      Loop

      'Finally, close the ZipInputStream
      objZip.Close()
    Catch ex As Exception
      objZip.Close()
      Throw ex
    End Try
  End Sub
  ''' <summary>
  ''' Writes each entry to ZipPath &amp; its file name, and existing files are overwritten. If
  ''' ZipPath is Nothing, the first entry's folder becomes ZipPath for all entries, and later
  ''' entries' own folders are ignored.
  ''' </summary>
  Public Sub UnzipFile(ByVal ZipFileName As String, ByVal UseZipDirectory As Boolean, ByVal ZipPath As String)
    'unzips the entire file contents

    Dim objZipEntry As ZipEntry
    Dim objZip As ZipInputStream
    Dim objFileStream As FileStream

    'create the ZipInputStream instance as before
    objZip = New ZipInputStream(File.OpenRead(ZipFileName))

    Try
      'get hold of the first ZipEntry in the zip file...
      objZipEntry = objZip.GetNextEntry

      'loop through all entries in the zip file
      Dim dirname As String
      Dim filename As String
      Do Until objZipEntry Is Nothing
        'grab the directory name and file name
        dirname = Path.GetDirectoryName(objZipEntry.Name)
        filename = Path.GetFileName(objZipEntry.Name)

        'if this is the first file grab the dir name and create directory
        If ZipPath = Nothing Then
          ' A first-entry folder such as ..\out resolves above the current directory and stops
          ' extraction with an IOException.
          If Not IsWithinCurrentDirectory(dirname) Then
            Throw New IOException("Invalid entry path in zip file: " & objZipEntry.Name)
          End If
          ' Without UseZipDirectory the folder must already exist, or File.Create fails.
          If UseZipDirectory Then
            Directory.CreateDirectory(dirname)
          End If
          ZipPath = dirname & If(dirname = "", "", Path.DirectorySeparatorChar)
        End If
        'now check filename - if NOT empty
        If filename <> String.Empty Then
          'stream each file block by block into a file
          objFileStream = File.Create(ZipPath & filename)
          ' Data is copied in blocks, so an entry is never held whole in memory.
          Dim intBlockSize As Integer = 2048
          Dim abyData(2048) As Byte
          While True
            ' Read returns 0 at the end of the current entry, which ends the copy.
            intBlockSize = objZip.Read(abyData, 0, abyData.Length)
            If intBlockSize > 0 Then
              objFileStream.Write(abyData, 0, intBlockSize)
            Else
              Exit While
            End If
          End While

          objFileStream.Close()
        End If
        ' Directory entries have an empty file name and write nothing. Only their folder is used
        ' when it is the first entry.
        objZipEntry = objZip.GetNextEntry
      Loop

      'Finally, close the ZipInputStream
      objZip.Close()
    Catch ex As Exception
      If objFileStream IsNot Nothing Then objFileStream.Close()
      objZip.Close()
      Throw ex
    End Try
  End Sub

  ''' <summary>
  ''' True when relPath, resolved against the process's current directory, is that directory or a
  ''' folder below it. A rooted relPath is resolved on its own, so it must lie under that directory
  ''' to pass.
  ''' </summary>
  Private Function IsWithinCurrentDirectory(ByVal relPath As String) As Boolean
    Dim baseDir As String = Path.GetFullPath(Directory.GetCurrentDirectory())
    ' Trailing separators on both sides stop "C:\data" from matching "C:\database".
    If Not baseDir.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
      baseDir &= Path.DirectorySeparatorChar
    End If
    ' A Nothing relPath resolves to the base directory itself and passes.
    Dim fullPath As String = Path.GetFullPath(Path.Combine(baseDir, If(relPath, "")))
    If Not fullPath.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
      fullPath &= Path.DirectorySeparatorChar
    End If
    ' Compared case-insensitively, as Windows paths are.
    Return fullPath.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase)
  End Function

End Module
''' <summary>
''' FileName is read from disk, but only its last part names the entry. FileDateTime becomes the
''' entry timestamp.
''' </summary>
Public Class clsFilesToZip
  Public FileName As String
  Public FileDateTime As Date
End Class
