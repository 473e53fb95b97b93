<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ar3PatchReport
    Inherits DataDynamics.ActiveReports.ActiveReport3

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ar3PatchReport))
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader
        Me.lblTitle = New DataDynamics.ActiveReports.Label
        Me.txtName = New DataDynamics.ActiveReports.TextBox
        Me.txtHIC = New DataDynamics.ActiveReports.TextBox
        Me.txtStatus = New DataDynamics.ActiveReports.TextBox
        Me.txttype = New DataDynamics.ActiveReports.TextBox
        Me.txtVersion = New DataDynamics.ActiveReports.TextBox
        Me.txtassessment = New DataDynamics.ActiveReports.TextBox
        Me.lblType = New DataDynamics.ActiveReports.Label
        Me.lblhic = New DataDynamics.ActiveReports.Label
        Me.lblname = New DataDynamics.ActiveReports.Label
        Me.lblversion = New DataDynamics.ActiveReports.Label
        Me.lblstatus = New DataDynamics.ActiveReports.Label
        Me.lblPatchHistory = New DataDynamics.ActiveReports.Label
        Me.lblassessment = New DataDynamics.ActiveReports.Label
        Me.lblValue = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.txtValue = New DataDynamics.ActiveReports.TextBox
        Me.txtTitle = New DataDynamics.ActiveReports.TextBox
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter
        Me.ReportInfo1 = New DataDynamics.ActiveReports.ReportInfo
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHIC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txttype, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtassessment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblhic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblname, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblversion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblstatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatchHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblassessment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblTitle, Me.txtName, Me.txtHIC, Me.txtStatus, Me.txttype, Me.txtVersion, Me.txtassessment, Me.lblType, Me.lblhic, Me.lblname, Me.lblversion, Me.lblstatus, Me.lblPatchHistory, Me.lblassessment, Me.lblValue, Me.Line1, Me.Line2, Me.Line3, Me.Line4})
        Me.PageHeader1.Height = 1.083333!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'lblTitle
        '
        Me.lblTitle.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTitle.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTitle.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTitle.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.HyperLink = Nothing
        Me.lblTitle.Location = CType(resources.GetObject("lblTitle.Location"), System.Drawing.PointF)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.SizeF(3.5!, 0.1875!)
        Me.lblTitle.Text = "Item"
        '
        'txtName
        '
        Me.txtName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtName.DistinctField = Nothing
        Me.txtName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = CType(resources.GetObject("txtName.Location"), System.Drawing.PointF)
        Me.txtName.Name = "txtName"
        Me.txtName.OutputFormat = Nothing
        Me.txtName.Size = New System.Drawing.SizeF(1.0625!, 0.1875!)
        Me.txtName.Text = Nothing
        '
        'txtHIC
        '
        Me.txtHIC.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtHIC.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtHIC.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtHIC.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtHIC.DistinctField = Nothing
        Me.txtHIC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHIC.Location = CType(resources.GetObject("txtHIC.Location"), System.Drawing.PointF)
        Me.txtHIC.Name = "txtHIC"
        Me.txtHIC.OutputFormat = Nothing
        Me.txtHIC.Size = New System.Drawing.SizeF(1.0625!, 0.1875!)
        Me.txtHIC.Text = Nothing
        '
        'txtStatus
        '
        Me.txtStatus.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtStatus.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtStatus.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtStatus.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtStatus.DistinctField = Nothing
        Me.txtStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.Location = CType(resources.GetObject("txtStatus.Location"), System.Drawing.PointF)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.OutputFormat = Nothing
        Me.txtStatus.Size = New System.Drawing.SizeF(2.5625!, 0.1875!)
        Me.txtStatus.Text = Nothing
        '
        'txttype
        '
        Me.txttype.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txttype.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txttype.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txttype.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txttype.DistinctField = Nothing
        Me.txttype.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttype.Location = CType(resources.GetObject("txttype.Location"), System.Drawing.PointF)
        Me.txttype.Name = "txttype"
        Me.txttype.OutputFormat = Nothing
        Me.txttype.Size = New System.Drawing.SizeF(2.5625!, 0.1875!)
        Me.txttype.Text = Nothing
        '
        'txtVersion
        '
        Me.txtVersion.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVersion.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVersion.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVersion.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVersion.DistinctField = Nothing
        Me.txtVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVersion.Location = CType(resources.GetObject("txtVersion.Location"), System.Drawing.PointF)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.OutputFormat = Nothing
        Me.txtVersion.Size = New System.Drawing.SizeF(0.4375!, 0.1875!)
        Me.txtVersion.Text = Nothing
        '
        'txtassessment
        '
        Me.txtassessment.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtassessment.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtassessment.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtassessment.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtassessment.DistinctField = Nothing
        Me.txtassessment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtassessment.Location = CType(resources.GetObject("txtassessment.Location"), System.Drawing.PointF)
        Me.txtassessment.Name = "txtassessment"
        Me.txtassessment.OutputFormat = Nothing
        Me.txtassessment.Size = New System.Drawing.SizeF(0.4375!, 0.1875!)
        Me.txtassessment.Text = Nothing
        '
        'lblType
        '
        Me.lblType.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblType.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblType.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblType.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblType.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.HyperLink = Nothing
        Me.lblType.Location = CType(resources.GetObject("lblType.Location"), System.Drawing.PointF)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.SizeF(0.375!, 0.1875!)
        Me.lblType.Text = "Type:"
        '
        'lblhic
        '
        Me.lblhic.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblhic.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblhic.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblhic.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblhic.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhic.HyperLink = Nothing
        Me.lblhic.Location = CType(resources.GetObject("lblhic.Location"), System.Drawing.PointF)
        Me.lblhic.Name = "lblhic"
        Me.lblhic.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.lblhic.Text = "HIC:"
        '
        'lblname
        '
        Me.lblname.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblname.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblname.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblname.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblname.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblname.HyperLink = Nothing
        Me.lblname.Location = CType(resources.GetObject("lblname.Location"), System.Drawing.PointF)
        Me.lblname.Name = "lblname"
        Me.lblname.Size = New System.Drawing.SizeF(0.75!, 0.1875!)
        Me.lblname.Text = "Last Name:"
        '
        'lblversion
        '
        Me.lblversion.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblversion.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblversion.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblversion.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblversion.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblversion.HyperLink = Nothing
        Me.lblversion.Location = CType(resources.GetObject("lblversion.Location"), System.Drawing.PointF)
        Me.lblversion.Name = "lblversion"
        Me.lblversion.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.lblversion.Text = "Version:"
        '
        'lblstatus
        '
        Me.lblstatus.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblstatus.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblstatus.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblstatus.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblstatus.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblstatus.HyperLink = Nothing
        Me.lblstatus.Location = CType(resources.GetObject("lblstatus.Location"), System.Drawing.PointF)
        Me.lblstatus.Name = "lblstatus"
        Me.lblstatus.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.lblstatus.Text = "Status:"
        '
        'lblPatchHistory
        '
        Me.lblPatchHistory.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblPatchHistory.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPatchHistory.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPatchHistory.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPatchHistory.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPatchHistory.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatchHistory.HyperLink = Nothing
        Me.lblPatchHistory.Location = CType(resources.GetObject("lblPatchHistory.Location"), System.Drawing.PointF)
        Me.lblPatchHistory.Name = "lblPatchHistory"
        Me.lblPatchHistory.Size = New System.Drawing.SizeF(6.25!, 0.1875!)
        Me.lblPatchHistory.Text = "Assessment Data Report"
        '
        'lblassessment
        '
        Me.lblassessment.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblassessment.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblassessment.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblassessment.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblassessment.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblassessment.HyperLink = Nothing
        Me.lblassessment.Location = CType(resources.GetObject("lblassessment.Location"), System.Drawing.PointF)
        Me.lblassessment.Name = "lblassessment"
        Me.lblassessment.Size = New System.Drawing.SizeF(0.75!, 0.1875!)
        Me.lblassessment.Text = "Assessment:"
        '
        'lblValue
        '
        Me.lblValue.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblValue.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblValue.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblValue.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblValue.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValue.HyperLink = Nothing
        Me.lblValue.Location = CType(resources.GetObject("lblValue.Location"), System.Drawing.PointF)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.lblValue.Text = "Value"
        '
        'Line1
        '
        Me.Line1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 0.0625!
        Me.Line1.X2 = 6.375!
        Me.Line1.Y1 = 1.125!
        Me.Line1.Y2 = 1.125!
        '
        'Line2
        '
        Me.Line2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.0625!
        Me.Line2.X2 = 6.25!
        Me.Line2.Y1 = 0.25!
        Me.Line2.Y2 = 0.25!
        '
        'Line3
        '
        Me.Line3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0.0625!
        Me.Line3.X2 = 6.25!
        Me.Line3.Y1 = 0.8125!
        Me.Line3.Y2 = 0.8125!
        '
        'Line4
        '
        Me.Line4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.X1 = 0.0625!
        Me.Line4.X2 = 6.0!
        Me.Line4.Y1 = 0.25!
        Me.Line4.Y2 = 0.25!
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtValue, Me.txtTitle})
        Me.Detail1.Height = 0.2395833!
        Me.Detail1.Name = "Detail1"
        '
        'txtValue
        '
        Me.txtValue.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtValue.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtValue.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtValue.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtValue.CanShrink = True
        Me.txtValue.DataField = "Value"
        Me.txtValue.DistinctField = Nothing
        Me.txtValue.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue.Location = CType(resources.GetObject("txtValue.Location"), System.Drawing.PointF)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.OutputFormat = Nothing
        Me.txtValue.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.txtValue.Text = Nothing
        '
        'txtTitle
        '
        Me.txtTitle.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTitle.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTitle.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTitle.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtTitle.CanShrink = True
        Me.txtTitle.DataField = "Item"
        Me.txtTitle.DistinctField = Nothing
        Me.txtTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle.Location = CType(resources.GetObject("txtTitle.Location"), System.Drawing.PointF)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.OutputFormat = Nothing
        Me.txtTitle.Size = New System.Drawing.SizeF(3.5!, 0.1875!)
        Me.txtTitle.Text = Nothing
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.ReportInfo1})
        Me.PageFooter1.Height = 0.25!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'ReportInfo1
        '
        Me.ReportInfo1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.ReportInfo1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.ReportInfo1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.ReportInfo1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.ReportInfo1.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportInfo1.FormatString = "Page {PageNumber} of {PageCount} on {RunDateTime}"
        Me.ReportInfo1.Location = CType(resources.GetObject("ReportInfo1.Location"), System.Drawing.PointF)
        Me.ReportInfo1.Name = "ReportInfo1"
        Me.ReportInfo1.Size = New System.Drawing.SizeF(4.0!, 0.25!)
        '
        'ar3PatchReport
        '
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 6.3125!
        Me.ScriptLanguage = "VB.NET"
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHIC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txttype, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtassessment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblhic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblname, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblversion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblstatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatchHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblassessment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents lblPatchHistory As DataDynamics.ActiveReports.Label
    Friend WithEvents ReportInfo1 As DataDynamics.ActiveReports.ReportInfo
    Friend WithEvents txtValue As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblType As DataDynamics.ActiveReports.Label
    Friend WithEvents lblversion As DataDynamics.ActiveReports.Label
    Friend WithEvents txtassessment As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtVersion As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblassessment As DataDynamics.ActiveReports.Label
    Friend WithEvents lblstatus As DataDynamics.ActiveReports.Label
    Friend WithEvents txttype As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtStatus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblhic As DataDynamics.ActiveReports.Label
    Friend WithEvents txtHIC As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblValue As DataDynamics.ActiveReports.Label
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line3 As DataDynamics.ActiveReports.Line
    Friend WithEvents lblTitle As DataDynamics.ActiveReports.Label
    Friend WithEvents txtTitle As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblname As DataDynamics.ActiveReports.Label
    Friend WithEvents txtName As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line4 As DataDynamics.ActiveReports.Line
End Class
