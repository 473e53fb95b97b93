' Prints an ActiveReports 3 report with header text boxes filled from the public string fields and
' one detail row per item of a caller-supplied Collection. Callers set those fields and call
' LoadReportData before the report runs. DataInitialize copies the strings into the header
' controls and declares the bound fields. FetchData then walks the collection with the 1-based
' cursor arraycnt, filling Item and Value per row. Option Strict Off lets the items' members such
' as title, dobold and origval be read late-bound.
Option Strict Off
Option Explicit On

Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Public Class ar3PatchReport
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Private DataCollection As Collection
    Private arraycnt As Integer

    Const DGREYcolor As Long = &H808080 'VB Dark Gray Color is 8421504
    Const LGREYcolor As Long = &HC0C0C0 'VB Light Gray Color is 12632256
    Const WHITEcolor As Long = &HFFFFFF 'VB White color is 16777215
    Const LTBLUEcolor As Long = &HFFFF80 'VB Light Teal Color is 16777088

    Public pubtype As String
    Public pubassessment As String
    Public pubstatus As String
    Public theversion As String
    Public pubhic As String
    Public pubname As String
    Public pubfiletype As String


    Public Sub LoadReportData(ByRef RptCollection As Collection)
        On Error GoTo LoadReportData_Error
        'load the report with data collection

        DataCollection = RptCollection
        ' VB Collections are 1-based, so FetchData reads item 1 first; this must run before the
        ' report starts because FetchData reads DataCollection.Count.
        arraycnt = 1


        Exit Sub

LoadReportData_Error:
        MsgBox("Error in LoadReportData:  " & Err.Description)
        Exit Sub
    End Sub

    Dim last_version As String = Nothing
    Public fetch_count As Integer

    Private Sub ar3PatchReport_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize

        On Error Resume Next

        If pubfiletype = "xls" Or pubfiletype = "txt" Then
            Me.PageFooter1.Visible = False
        End If

        If pubfiletype = "xls" Or pubfiletype = "txt" Then
            Me.txtassessment.Text = pubassessment
            Me.txttype.Text = pubtype
        Else
            Me.txtassessment.Text = pubassessment
            Me.txttype.Text = pubtype
        End If

        Me.txtStatus.Text = pubstatus
        Me.txtVersion.Text = theversion
        Me.txtHIC.Text = pubhic
        Me.txtName.Text = pubname

        ' These unbound fields are filled by name in FetchData for each row.
        Me.Fields.Add("Item")
        Me.Fields.Add("Value")
        Me.Fields.Add("SBVerID")

    End Sub

    Private Sub ar3PatchReport_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        On Error GoTo FetchData_Error
        fetch_count = fetch_count + 1

        ' The first fetch keeps the page header; from the second fetch on, xls and txt output
        ' hides both page header and footer.
        If fetch_count > 1 Then
            If pubfiletype = "xls" Or pubfiletype = "txt" Then
                Me.PageHeader1.Visible = False
                Me.PageFooter1.Visible = False
            End If
        End If

        ' With 3 items, fetches 1 to 3 return rows and leave arraycnt at 4, so the fourth fetch
        ' ends the data; an empty collection ends on the first fetch.
        If arraycnt > DataCollection.Count Then
            eArgs.EOF = True
            Exit Sub
        End If


        Me.Detail1.NewPage = 0

        Fields("Item").Value = DataCollection.Item(arraycnt).title
        ' Bold takes precedence over italic when both flags are set, and the title size is always
        ' 8 points.
        If DataCollection.Item(arraycnt).dobold = True Then
            txtTitle.Font = New Font(Me.txtTitle.Font.Name, 8, FontStyle.Bold)
        Else
            If DataCollection.Item(arraycnt).doitalic = True Then
                txtTitle.Font = New Font(Me.txtTitle.Font.Name, 8, FontStyle.Italic)
            Else
                txtTitle.Font = New Font(Me.txtTitle.Font.Name, 8, FontStyle.Regular)
            End If
        End If

        Fields("Value").Value = DataCollection.Item(arraycnt).origval


        Me.Detail1.BackColor = Color.White
        arraycnt = arraycnt + 1
        ' EOF False tells the report to print this detail row and fetch again.
        eArgs.EOF = False

        Exit Sub
FetchData_Error:
        MsgBox("Error in FetchData event:  " & Err.Description)
        Exit Sub

    End Sub

    Private Sub PageFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter1.Format

    End Sub
End Class
