' Runs an ActiveReports report, shows its document in the viewer and writes it to a file whose
' folder comes from pubReportPath or, when that is blank, the reports subfolder beside the
' executable. The two public Run methods share one sequence and differ only in report class and
' the tag kept in pubRptType: store the inputs, run the report, build the path, export by
' filetype, then close the form. For "print", a fixed-name PDF is written and handed to
' PrintReport after the form closes. Of the menu handlers, only Exit has a body.
Option Strict Off
Option Explicit On
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Export.Pdf
Imports DataDynamics.ActiveReports.Document
Imports Microsoft.VisualBasic.FileIO.FileSystem

Public Class frmAR3Viewer
    Private PubAppPath As String
    ''' <summary>
    ''' Holds the full path of the last file built by either Run method, including the print PDF.
    ''' </summary>
    Private pubdatafile As String
    ''' <summary>
    ''' Set to "ASSESS" or "REVIEW" by the Run method that was called last.
    ''' </summary>
    Private pubRptType As String
    Private pubar3PatchReport As ar3PatchReport
    Private pubar3ReviewReport As ar3ReviewReport
    ''' <summary>
    ''' Expects filetype as one of "pdf", "xls", "txt", "rtf" or "print". A value outside these
    ''' matches no export branch, so no file is written, but the completion message still shows and
    ''' the form still closes.
    ''' </summary>
    Public Sub RunAssessDataReport(ByVal rpt As ar3PatchReport, ByVal AppPath As String, ByVal HelpFile As String, ByVal landscape As Boolean, ByVal title As String, ByVal thefilename As String, ByVal filetype As String)
        Try
            pubar3PatchReport = rpt
            pubRptType = "ASSESS"
            PubAppPath = AppPath
            Me.Text = title
            Viewer1.Document = rpt.Document
            ' Run fills rpt.Document with pages, and every exporter below reads that document, so
            ' Run must come before any export.
            rpt.Run()
            Dim newfile As String
            ' Print jobs ignore the caller's file name and always write PrintReport.pdf, so each
            ' print overwrites the previous one in the same folder.
            If filetype = "print" Then
                thefilename = "PrintReport"
                ' A blank or all-space pubReportPath falls back to the executable's folder; for
                ' example, thefilename "Summary" with filetype "xls" gives StartupPath &
                ' "\reports\Summary.xls".
                If Trim(pubReportPath) = vbNullString Then
                    newfile = Application.StartupPath + "\reports\" & thefilename & ".pdf"
                Else
                    ' A configured folder that does not exist stops the method before anything is
                    ' exported, and the form stays open.
                    If My.Computer.FileSystem.DirectoryExists(pubReportPath) = False Then
                        basSpeak.FuMsg("Reports directory " & pubReportPath & " does not exist.  Change in Options menu on CYVATRA QC Management Window.")
                        Exit Sub
                    Else
                        newfile = QualifyPath(pubReportPath) & thefilename & ".pdf"
                    End If
                End If
            Else
                If Trim(pubReportPath) = vbNullString Then
                    newfile = Application.StartupPath + "\reports\" & thefilename & "." & filetype
                Else
                    If My.Computer.FileSystem.DirectoryExists(pubReportPath) = False Then
                        basSpeak.FuMsg("Reports directory " & pubReportPath & " does not exist.  Change in Options menu on CYVATRA QC Management Window.")
                        Exit Sub
                    Else
                        newfile = QualifyPath(pubReportPath) & thefilename & "." & filetype
                    End If
                End If
            End If
            pubdatafile = newfile
            If filetype = "pdf" Then
                PdfExport1.Export(rpt.Document, newfile)
            ElseIf filetype = "xls" Then
                XlsExport1.Export(rpt.Document, newfile)
            ElseIf filetype = "txt" Then
                ' Makes the text export tab-delimited; the delimiter is set again on every call.
                TextExport1.TextDelimiter = vbTab
                TextExport1.Export(rpt.Document, newfile)
            ElseIf filetype = "rtf" Then
                RtfExport1.Export(rpt.Document, newfile)
            ElseIf filetype = "print" Then
                PdfExport1.Export(rpt.Document, newfile)
                ' Close does not end this method, so PrintReport still runs, and Exit Sub skips
                ' the completion message that the file exports show.
                Me.Close()
                PrintReport(newfile)
                Exit Sub
            End If
            basSpeak.FuMsg("Report File " & newfile & " complete.")
            Me.Close()
        Catch ex As Exception
            MsgBox("Error in Run Report:  " & Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Repeats RunAssessDataReport step for step for a review report, including the path rules, the
    ''' print branch and the fallback for an unknown filetype.
    ''' </summary>
    Public Sub RunReviewDataReport(ByVal rpt As ar3ReviewReport, ByVal AppPath As String, ByVal HelpFile As String, ByVal landscape As Boolean, ByVal title As String, ByVal thefilename As String, ByVal filetype As String)
        Try
            pubar3ReviewReport = rpt
            pubRptType = "REVIEW"
            PubAppPath = AppPath
            Me.Text = title
            Viewer1.Document = rpt.Document
            rpt.Run()
            Dim newfile As String
            If filetype = "print" Then
                thefilename = "PrintReport"
                If Trim(pubReportPath) = vbNullString Then
                    newfile = Application.StartupPath + "\reports\" & thefilename & ".pdf"
                Else
                    If My.Computer.FileSystem.DirectoryExists(pubReportPath) = False Then
                        basSpeak.FuMsg("Reports directory " & pubReportPath & " does not exist.  Change in Options menu on CYVATRA QC Management Window.")
                        Exit Sub
                    Else
                        newfile = QualifyPath(pubReportPath) & thefilename & ".pdf"
                    End If
                End If
            Else
                If Trim(pubReportPath) = vbNullString Then
                    newfile = Application.StartupPath + "\reports\" & thefilename & "." & filetype
                Else
                    If My.Computer.FileSystem.DirectoryExists(pubReportPath) = False Then
                        basSpeak.FuMsg("Reports directory " & pubReportPath & " does not exist.  Change in Options menu on CYVATRA QC Management Window.")
                        Exit Sub
                    Else
                        newfile = QualifyPath(pubReportPath) & thefilename & "." & filetype
                    End If
                End If
            End If
            pubdatafile = newfile
            ' The branch is chosen by exact, case-sensitive string match, so "PDF" matches none of
            ' them.
            If filetype = "pdf" Then
                PdfExport1.Export(rpt.Document, newfile)
            ElseIf filetype = "xls" Then
                XlsExport1.Export(rpt.Document, newfile)
            ElseIf filetype = "txt" Then
                TextExport1.TextDelimiter = vbTab
                TextExport1.Export(rpt.Document, newfile)
            ElseIf filetype = "rtf" Then
                RtfExport1.Export(rpt.Document, newfile)
            ElseIf filetype = "print" Then
                PdfExport1.Export(rpt.Document, newfile)
                Me.Close()
                PrintReport(newfile)
                Exit Sub
            End If
            basSpeak.FuMsg("Report File " & newfile & " complete.")
            Me.Close()
        Catch ex As Exception
            MsgBox("Error in Run Report:  " & Err.Description)
        End Try
    End Sub
    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click

    End Sub

    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub SaveFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk

    End Sub

    Private Sub MenuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub
    ''' <summary>
    ''' Opens the file through the Windows shell, so whatever program is registered for that file
    ''' type handles it.
    ''' </summary>
    Public Sub PrintReport(ByVal filename As String)
        'Must have Adobe Acrobat Reader installed to run for pdf files.
        On Error GoTo L0
        ' The file is checked before launch so that a missing file gives its own message instead
        ' of the installation message.
        If My.Computer.FileSystem.FileExists(filename) = False Then
            MsgBox("Cannot find print file " + filename + ". Try to print the report again.")
            Exit Sub
        End If
        Dim newproc As New Process
        With newproc.StartInfo
            ' Shell execution is what lets a document path, rather than an executable, be started.
            .UseShellExecute = True
            .FileName = filename
        End With
        ' Close and Dispose free only this Process object, not the program that the shell started.
        newproc.Start()
        newproc.Close()
        newproc.Dispose()
        Exit Sub
' Any error raised from the existence check onward ends up here, and the same installation message
' is shown whatever the cause.
L0:
        MsgBox("Adobe Acrobat Reader must be installed to print this report.")

    End Sub

End Class
