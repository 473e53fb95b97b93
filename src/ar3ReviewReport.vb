''' <summary>
''' Prints one detail row per item of a collection passed in through LoadReportData, with header
''' text boxes filled from the public string fields that the caller sets before the report runs.
''' DataInitialize copies those strings into the header controls and registers the six row fields.
''' FetchData then reads one collection item per call, starting at index 1 and advancing arraycnt,
''' until the index passes Count and it signals the end of data. LoadReportData must run before the
''' report starts, because FetchData reads DataCollection.Count. For xls or txt output the page
''' footer is hidden, and after the first fetch the page header is hidden too.
''' </summary>
Public Class ar3ReviewReport
    Dim DataCollection As Collection
    Dim arraycnt As Integer
    Dim last_version As String = Nothing
    Const DGREYcolor As Long = 8421504
    Const LGREYcolor As Long = 12632256
    Const WHITEcolor As Long = 16777215
    Const LTBLUEcolor As Long = 16777088

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub LoadReportData(ByRef RptCollection As Collection)
        On Error GoTo Err_LoadReportData
        DataCollection = RptCollection
        ' Visual Basic Collection indexes start at 1, so the row cursor starts there. Loading data
        ' again also restarts the rows from the first item.
        arraycnt = 1

        Exit Sub
Err_LoadReportData:
        MsgBox("Error in LoadReportData:  " & Err.Description)
    End Sub

#Region " Common Data Variables"


    Public pubtype As String
    Public pubassessment As String
    Public pubstatus As String
    Public theversion As String
    Public pubhic As String
    Public pubname As String
    Public puboriginal_rug As String
    Public pubreview_rug As String
    Public pubfacility_state_rug As String
    Public puboriginal_adl As String
    Public pubreview_adl As String
    Public pubmatchscore As String
    Public pubfiletype As String
    ''' <summary>
    ''' Counts FetchData calls. Nothing in this class resets it, so it keeps counting if the same
    ''' instance is reused.
    ''' </summary>
    Public fetch_count As Integer
#End Region

#Region " ActiveReports Control Creation "

    Private Sub ar3ReviewReport_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        On Error Resume Next

        If pubfiletype = "xls" Or pubfiletype = "txt" Then
            Me.PageFooter1.Visible = False
        End If
        txtassessment.Text = pubtype
        txttype.Text = pubassessment
        txtStatus.Text = pubstatus
        txtVersion.Text = theversion
        txtHIC.Text = pubhic
        txtName.Text = pubname
        txt_original_rug.Text = puboriginal_rug
        txt_review_rug.Text = pubreview_rug
        txt_facility_state_rug.Text = pubfacility_state_rug
        txt_original_adl.Text = puboriginal_adl
        txt_review_adl.Text = pubreview_adl
        txt_matchscore.Text = pubmatchscore

        ' These names must match the ones FetchData assigns through Me.Fields.
        Me.Fields.Add("Item")
        Me.Fields.Add("Value")
        Me.Fields.Add("ReviewValue")
        Me.Fields.Add("Match")
        Me.Fields.Add("Reason")
        Me.Fields.Add("Notes")

    End Sub

    Private Sub ar3ReviewReport_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        On Error GoTo Err_FetchData

        fetch_count = fetch_count + 1
        ' Only the first fetch runs with the page header and footer as designed. From the second
        ' call onward they are hidden for xls and txt output.
        If fetch_count > 1 Then
            If pubfiletype = "xls" Or pubfiletype = "txt" Then
                Me.PageHeader1.Visible = False
                Me.PageFooter1.Visible = False
            End If
        End If

        ' With three items, calls one to three read items 1 to 3, and the fourth call sees 4 > 3
        ' and ends the data. An empty collection ends at once.
        If arraycnt > DataCollection.Count Then
            eArgs.EOF = True
            Exit Sub
        End If

        Detail1.NewPage = 0

        Me.Fields("Item").Value = DataCollection(arraycnt).title

        ' If both flags are set, bold wins over italic. The size is always 8, whatever size the
        ' designer set.
        If DataCollection(arraycnt).dobold = True Then
            txtTitle.Font = New Font(txtTitle.Font.Name, 8, FontStyle.Bold)
        ElseIf DataCollection(arraycnt).doitalic = True Then
            txtTitle.Font = New Font(txtTitle.Font.Name, 8, FontStyle.Italic)
        Else
            txtTitle.Font = New Font(txtTitle.Font.Name, 8, FontStyle.Regular)
        End If

        Me.Fields("Value").Value = DataCollection(arraycnt).origval
        Me.Fields("ReviewValue").Value = DataCollection(arraycnt).ajudval
        Me.Fields("Match").Value = DataCollection(arraycnt).match
        Me.Fields("Reason").Value = DataCollection(arraycnt).reason
        Me.Fields("Notes").Value = DataCollection(arraycnt).notes
        Me.Detail1.BackColor = Color.White

        arraycnt = arraycnt + 1

        eArgs.EOF = False
        Exit Sub
Err_FetchData:
        MsgBox("Error in FetchData event:  " & Err.Description)
    End Sub
#End Region

End Class
