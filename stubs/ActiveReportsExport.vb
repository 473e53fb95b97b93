' Stand-in for the document, export filters and viewer control of DataDynamics ActiveReports 3,
' which are not on these machines. A Document holds the lines a report's Run produced; each export
' writes those lines to the named file as plain text (the text export joins a line's cells with
' its TextDelimiter, the PDF, RTF and Excel exports with a tab). The viewer is a plain control that
' holds a Document.
Namespace DataDynamics.ActiveReports.Document

    Public Class Document
        Friend ReadOnly Name As String
        ''' <summary>One entry per rendered line, holding the texts of its cells left to right.</summary>
        Friend ReadOnly Lines As New List(Of String())

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Friend Sub WriteTo(ByVal filename As String, ByVal delimiter As String, ByVal encoding As System.Text.Encoding)
            Dim text As IEnumerable(Of String) = Lines.Select(Function(cells) String.Join(If(delimiter, ""), cells))
            If encoding Is Nothing Then
                System.IO.File.WriteAllLines(filename, text)
            Else
                System.IO.File.WriteAllLines(filename, text, encoding)
            End If
        End Sub
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Export.Pdf

    Public Class PdfExport
        Public ReadOnly Property Security As New PdfSecurity

        Public Sub Export(ByVal document As Global.DataDynamics.ActiveReports.Document.Document, ByVal filename As String)
            document.WriteTo(filename, vbTab, Nothing)
        End Sub
    End Class

    Public Class PdfSecurity
        Public Property Permissions As PdfPermissions
    End Class

    <Flags>
    Public Enum PdfPermissions
        None = 0
    End Enum

End Namespace

Namespace DataDynamics.ActiveReports.Export.Html

    Public Class HtmlExport
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Export.Rtf

    Public Class RtfExport
        Public Property EnableShapes As Boolean

        Public Sub Export(ByVal document As Global.DataDynamics.ActiveReports.Document.Document, ByVal filename As String)
            document.WriteTo(filename, vbTab, Nothing)
        End Sub
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Export.Text

    Public Class TextExport
        Public Property Encoding As System.Text.Encoding
        Public Property TextDelimiter As String

        Public Sub Export(ByVal document As Global.DataDynamics.ActiveReports.Document.Document, ByVal filename As String)
            document.WriteTo(filename, TextDelimiter, Encoding)
        End Sub
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Export.Xls

    Public Class XlsExport
        Public Property Tweak As Integer

        Public Sub Export(ByVal document As Global.DataDynamics.ActiveReports.Document.Document, ByVal filename As String)
            document.WriteTo(filename, vbTab, Nothing)
        End Sub
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Viewer

    Public Enum ViewType
        Normal
    End Enum

    Public Class Viewer
        Inherits System.Windows.Forms.Control

        Public Property Document As Global.DataDynamics.ActiveReports.Document.Document
        Public ReadOnly Property ReportViewer As New ReportView
        Public ReadOnly Property TableOfContents As New TableOfContentsPane
        Public Property TabTitleLength As Integer
        Public ReadOnly Property Toolbar As New ViewerToolbar
    End Class

    Public Class ReportView
        Public Property BackColor As System.Drawing.Color
        Public Property CurrentPage As Integer
        Public Property MultiplePageCols As Integer
        Public Property MultiplePageRows As Integer
        Public Property ViewType As ViewType
    End Class

    Public Class TableOfContentsPane
        Public Property Text As String
        Public Property Width As Integer
    End Class

    Public Class ViewerToolbar
        Public Property Font As System.Drawing.Font
    End Class

End Namespace
