' Stand-in for the report engine of DataDynamics ActiveReports 3 (ActiveReport3, its sections and
' controls), which is not on these machines. It is a plain renderer, not a rebuilt engine: Run
' raises DataInitialize once, then FetchData until EOF, and for each record keeps the text of the
' section controls as lines of cells in Document (a row of controls at one height gives one line,
' left to right). Fonts, colours, borders and lines are kept but not drawn.
Namespace DataDynamics.ActiveReports

    Public Class ActiveReport3
        Inherits System.ComponentModel.Component

        ' ActiveReports' default page margins, one inch at top and bottom.
        Private Const MarginsHeight As Single = 2.0!

        Public ReadOnly Property PageSettings As New PageSettings
        Public Property PrintWidth As Single
        Public Property ScriptLanguage As String
        Public ReadOnly Property Sections As New SectionCollection
        Public ReadOnly Property Fields As New FieldCollection
        Public ReadOnly Property Document As New Global.DataDynamics.ActiveReports.Document.Document("ARNet Document")

        Public Event DataInitialize(ByVal sender As Object, ByVal e As EventArgs)
        Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)

        Public Class FetchEventArgs
            Inherits EventArgs
            ''' <summary>True until a handler says a record was fetched.</summary>
            Public Property EOF As Boolean = True
        End Class

        ''' <summary>Renders the report into Document: a page header at the top of each page, one
        ''' detail per fetched record, a page footer at the end of each page (each while Visible).</summary>
        Public Sub Run()
            Dim lines As List(Of String()) = Document.Lines
            lines.Clear()
            Dim header As Section = Sections.Find(GetType(PageHeader))
            Dim detail As Section = Sections.Find(GetType(Detail))
            Dim footer As Section = Sections.Find(GetType(PageFooter))
            Dim runtime As DateTime = DateTime.Now
            Dim pagecells As New List(Of String())
            Dim page As Integer = 0
            Dim used As Single = 0
            ' This PageSettings has no Margins, so the margins of a report are ignored and the
            ' room is always the paper height less two inches and the footer: 11 − 2 − 0.5 = 8.5
            ' inches for a half-inch footer. ActiveReports instead subtracts the report's own
            ' PageSettings.Margins.
            Dim room As Single = PageSettings.PaperHeight - MarginsHeight - If(footer Is Nothing, 0!, footer.Height)

            Dim startpage = Sub()
                                page += 1
                                used = 0
                                If header IsNot Nothing AndAlso header.Visible Then
                                    lines.AddRange(header.Render(Me, page, runtime, pagecells))
                                    used += header.Height
                                End If
                            End Sub
            Dim endpage = Sub()
                              If footer IsNot Nothing AndAlso footer.Visible Then
                                  lines.AddRange(footer.Render(Me, page, runtime, pagecells))
                              End If
                          End Sub

            RaiseEvent DataInitialize(Me, EventArgs.Empty)
            Do
                Dim args As New FetchEventArgs
                RaiseEvent FetchData(Me, args)
                If args.EOF Then Exit Do
                If page > 0 AndAlso detail IsNot Nothing AndAlso used + detail.Height > room Then
                    endpage()
                    startpage()
                ElseIf page = 0 Then
                    startpage()
                End If
                If detail IsNot Nothing AndAlso detail.Visible Then
                    lines.AddRange(detail.Render(Me, page, runtime, pagecells))
                    used += detail.Height
                End If
            Loop
            If page = 0 Then startpage()
            endpage()
            For Each cells As String() In pagecells
                For i As Integer = 0 To cells.Length - 1
                    If cells(i) IsNot Nothing Then cells(i) = cells(i).Replace("{PageCount}", CStr(page))
                Next
            Next
        End Sub
    End Class

    Public Class PageSettings
        Public Property PaperHeight As Single = 11.0!
        Public Property PaperWidth As Single = 8.5!
    End Class

    Public Class SectionCollection
        Private ReadOnly list As New List(Of Section)

        Public Sub Add(ByVal section As Section)
            list.Add(section)
        End Sub

        Friend Function Find(ByVal kind As Type) As Section
            Return list.Find(Function(s) kind.IsInstanceOfType(s))
        End Function
    End Class

    Public Class FieldCollection
        Private ReadOnly list As New Dictionary(Of String, Field)(StringComparer.OrdinalIgnoreCase)

        Public Sub Add(ByVal name As String)
            list.Add(name, New Field)
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Field
            Get
                Return list(name)
            End Get
        End Property

        Friend Function Has(ByVal name As String) As Boolean
            Return list.ContainsKey(name)
        End Function
    End Class

    Public Class Field
        Public Property Value As Object
    End Class

    Public MustInherit Class Section
        Public ReadOnly Property Controls As New ARControlCollection
        Public Property Height As Single
        Public Property Name As String
        Public Property Visible As Boolean = True

        Public Event Format(ByVal sender As Object, ByVal e As EventArgs)

        ''' <summary>The section's text as lines: the controls that carry text, ordered by their top
        ''' edge and then left to right; controls whose tops lie within 0.05 inch share a line.</summary>
        Friend Function Render(ByVal report As ActiveReport3, ByVal page As Integer, ByVal runtime As DateTime, ByVal pagecells As List(Of String())) As List(Of String())
            RaiseEvent Format(Me, EventArgs.Empty)
            Dim placed As New List(Of ARControl)
            For Each c As ARControl In Controls.Items
                If c.CarriesText Then placed.Add(c)
            Next
            placed = placed.OrderBy(Function(c) c.Place.Y).ThenBy(Function(c) c.Place.X).ToList()
            Dim result As New List(Of String())
            Dim i As Integer = 0
            While i < placed.Count
                Dim top As Single = placed(i).Place.Y
                Dim row As New List(Of ARControl)
                While i < placed.Count AndAlso placed(i).Place.Y <= top + 0.05!
                    row.Add(placed(i))
                    i += 1
                End While
                Dim cells As String() = row.OrderBy(Function(c) c.Place.X).Select(Function(c) c.RenderText(report, page, runtime)).ToArray()
                If row.Exists(Function(c) TypeOf c Is ReportInfo) Then pagecells.Add(cells)
                result.Add(cells)
            End While
            Return result
        End Function
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    Public Class Detail
        Inherits Section
        Public Property ColumnSpacing As Single
        ''' <summary>
        ''' NewPage has only None here, and Run reads neither NewPage nor ColumnSpacing, so a Detail
        ''' never forces a page break or lays out columns. In ActiveReports, NewPage.Before or After
        ''' breaks the page, and ColumnSpacing sets the gap between detail columns.
        ''' </summary>
        Public Property NewPage As NewPage
        Public Property BackColor As System.Drawing.Color
    End Class

    Public Enum NewPage
        None = 0
    End Enum

    Public Class ARControlCollection
        Friend ReadOnly Items As New List(Of ARControl)

        Public Sub AddRange(ByVal controls As ARControl())
            Items.AddRange(controls)
        End Sub
    End Class

    Public MustInherit Class ARControl
        Public Property Name As String
        Public ReadOnly Property Border As New Border

        Friend Overridable ReadOnly Property CarriesText As Boolean
            Get
                Return False
            End Get
        End Property

        Friend Overridable ReadOnly Property Place As System.Drawing.PointF
            Get
                Return System.Drawing.PointF.Empty
            End Get
        End Property

        Friend Overridable Function RenderText(ByVal report As ActiveReport3, ByVal page As Integer, ByVal runtime As DateTime) As String
            Return ""
        End Function
    End Class

    Public Class Border
        Public Property BottomStyle As BorderLineStyle
        Public Property LeftStyle As BorderLineStyle
        Public Property RightStyle As BorderLineStyle
        Public Property TopStyle As BorderLineStyle
    End Class

    Public Enum BorderLineStyle
        None = 0
    End Enum

    Public Enum TextAlignment
        Center
    End Enum

    ''' <summary>A control placed at Location with Size and Font; the base of the text controls.</summary>
    Public MustInherit Class PlacedControl
        Inherits ARControl
        Implements System.ComponentModel.ISupportInitialize

        Public Property Location As System.Drawing.PointF
        Public Property Size As System.Drawing.SizeF
        Public Property Font As System.Drawing.Font

        Friend Overrides ReadOnly Property CarriesText As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overrides ReadOnly Property Place As System.Drawing.PointF
            Get
                Return Location
            End Get
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class Label
        Inherits PlacedControl
        Public Property HyperLink As String
        Public Property Text As String
        Public Property Alignment As TextAlignment

        Friend Overrides Function RenderText(ByVal report As ActiveReport3, ByVal page As Integer, ByVal runtime As DateTime) As String
            Return If(Text, "")
        End Function
    End Class

    Public Class TextBox
        Inherits PlacedControl
        Public Property DistinctField As String
        Public Property OutputFormat As String
        Public Property Text As String
        Public Property CanShrink As Boolean
        Public Property DataField As String

        ''' <summary>A bound box shows its field's value (a field never added shows nothing), an unbound
        ''' one its Text; OutputFormat, when set, formats the value.</summary>
        Friend Overrides Function RenderText(ByVal report As ActiveReport3, ByVal page As Integer, ByVal runtime As DateTime) As String
            Dim value As Object = Text
            If Not String.IsNullOrEmpty(DataField) Then
                value = If(report.Fields.Has(DataField), report.Fields(DataField).Value, Nothing)
            End If
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If Not String.IsNullOrEmpty(OutputFormat) Then Return Microsoft.VisualBasic.Strings.Format(value, OutputFormat)
            Return CStr(value)
        End Function
    End Class

    Public Class ReportInfo
        Inherits PlacedControl
        Public Property FormatString As String

        ''' <summary>Expands {PageNumber} and {RunDateTime}; Run fills {PageCount} once all pages are known.</summary>
        Friend Overrides Function RenderText(ByVal report As ActiveReport3, ByVal page As Integer, ByVal runtime As DateTime) As String
            Return If(FormatString, "").Replace("{PageNumber}", CStr(page)).Replace("{RunDateTime}", runtime.ToString())
        End Function
    End Class

    Public Class Line
        Inherits ARControl
        Public Property LineWeight As Single
        Public Property X1 As Single
        Public Property X2 As Single
        Public Property Y1 As Single
        Public Property Y2 As Single
    End Class

End Namespace
