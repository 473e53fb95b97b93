<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ar3ReviewReport
    Inherits DataDynamics.ActiveReports.ActiveReport3

    'Required by the ActiveReports Designer
    Private components As System.ComponentModel.IContainer

    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ar3ReviewReport))
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader
        Me.lblname = New DataDynamics.ActiveReports.Label
        Me.lblhic = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.lblType = New DataDynamics.ActiveReports.Label
        Me.lblPatchHistory = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.lblassessment = New DataDynamics.ActiveReports.Label
        Me.txtassessment = New DataDynamics.ActiveReports.TextBox
        Me.txtVersion = New DataDynamics.ActiveReports.TextBox
        Me.txttype = New DataDynamics.ActiveReports.TextBox
        Me.txtStatus = New DataDynamics.ActiveReports.TextBox
        Me.txtHIC = New DataDynamics.ActiveReports.TextBox
        Me.lblValue = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.lblTitle = New DataDynamics.ActiveReports.Label
        Me.txtName = New DataDynamics.ActiveReports.TextBox
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.txt_original_rug = New DataDynamics.ActiveReports.TextBox
        Me.txt_original_adl = New DataDynamics.ActiveReports.TextBox
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.txt_review_rug = New DataDynamics.ActiveReports.TextBox
        Me.txt_review_adl = New DataDynamics.ActiveReports.TextBox
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.txt_facility_state_rug = New DataDynamics.ActiveReports.TextBox
        Me.txt_matchscore = New DataDynamics.ActiveReports.TextBox
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.txtTitle = New DataDynamics.ActiveReports.TextBox
        Me.txtValue = New DataDynamics.ActiveReports.TextBox
        Me.txtreview = New DataDynamics.ActiveReports.TextBox
        Me.txtmatch = New DataDynamics.ActiveReports.TextBox
        Me.txtreason = New DataDynamics.ActiveReports.TextBox
        Me.txtnotes = New DataDynamics.ActiveReports.TextBox
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter
        Me.ReportInfo1 = New DataDynamics.ActiveReports.ReportInfo
        CType(Me.lblname, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblhic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatchHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblassessment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtassessment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txttype, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHIC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_original_rug, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_original_adl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_review_rug, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_review_adl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_facility_state_rug, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt_matchscore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtmatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtreason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtnotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblname, Me.lblhic, Me.Label2, Me.lblType, Me.lblPatchHistory, Me.Line2, Me.lblassessment, Me.txtassessment, Me.txtVersion, Me.txttype, Me.txtStatus, Me.txtHIC, Me.lblValue, Me.Line1, Me.Line3, Me.lblTitle, Me.txtName, Me.Line4, Me.Label4, Me.Label1, Me.Label3, Me.txt_original_rug, Me.txt_original_adl, Me.Line5, Me.Label5, Me.txt_review_rug, Me.txt_review_adl, Me.Label6, Me.Label7, Me.txt_facility_state_rug, Me.txt_matchscore, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Label12})
        Me.PageHeader1.Height = 1.291667!
        Me.PageHeader1.Name = "PageHeader1"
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
        'Label2
        '
        Me.Label2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.HyperLink = Nothing
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.Label2.Text = "Status:"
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
        Me.lblType.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.lblType.Text = "Type:"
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
        Me.lblPatchHistory.Size = New System.Drawing.SizeF(6.5!, 0.1875!)
        Me.lblPatchHistory.Text = "Review Data Report"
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
        Me.Line2.X2 = 6.375!
        Me.Line2.Y1 = 0.25!
        Me.Line2.Y2 = 0.25!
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
        Me.txtStatus.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.txtStatus.Text = Nothing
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
        Me.txtHIC.Size = New System.Drawing.SizeF(1.1875!, 0.1875!)
        Me.txtHIC.Text = Nothing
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
        Me.lblValue.Size = New System.Drawing.SizeF(1.25!, 0.1875!)
        Me.lblValue.Text = "Original Value"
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
        Me.Line1.Y1 = 1.25!
        Me.Line1.Y2 = 1.25!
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
        Me.Line3.X2 = 6.375!
        Me.Line3.Y1 = 1.0625!
        Me.Line3.Y2 = 1.0625!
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
        Me.lblTitle.Size = New System.Drawing.SizeF(1.5625!, 0.1875!)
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
        Me.txtName.Size = New System.Drawing.SizeF(1.1875!, 0.1875!)
        Me.txtName.Text = Nothing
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
        Me.Line4.X2 = 6.375!
        Me.Line4.Y1 = 0.25!
        Me.Line4.Y2 = 0.25!
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.HyperLink = Nothing
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.PointF)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.Label4.Text = "Version:"
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Label1.Text = "Original RUG:"
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.HyperLink = Nothing
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Label3.Text = "Original ADL:"
        '
        'txt_original_rug
        '
        Me.txt_original_rug.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_original_rug.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_original_rug.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_original_rug.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_original_rug.DistinctField = Nothing
        Me.txt_original_rug.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_original_rug.Location = CType(resources.GetObject("txt_original_rug.Location"), System.Drawing.PointF)
        Me.txt_original_rug.Name = "txt_original_rug"
        Me.txt_original_rug.OutputFormat = Nothing
        Me.txt_original_rug.Size = New System.Drawing.SizeF(0.4375!, 0.1875!)
        Me.txt_original_rug.Text = Nothing
        '
        'txt_original_adl
        '
        Me.txt_original_adl.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_original_adl.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_original_adl.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_original_adl.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_original_adl.DistinctField = Nothing
        Me.txt_original_adl.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_original_adl.Location = CType(resources.GetObject("txt_original_adl.Location"), System.Drawing.PointF)
        Me.txt_original_adl.Name = "txt_original_adl"
        Me.txt_original_adl.OutputFormat = Nothing
        Me.txt_original_adl.Size = New System.Drawing.SizeF(0.4375!, 0.1875!)
        Me.txt_original_adl.Text = Nothing
        '
        'Line5
        '
        Me.Line5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.X1 = 0.0!
        Me.Line5.X2 = 6.3125!
        Me.Line5.Y1 = 0.625!
        Me.Line5.Y2 = 0.625!
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.HyperLink = Nothing
        Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.PointF)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.SizeF(0.75!, 0.1875!)
        Me.Label5.Text = "Review ADL:"
        '
        'txt_review_rug
        '
        Me.txt_review_rug.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_review_rug.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_review_rug.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_review_rug.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_review_rug.DistinctField = Nothing
        Me.txt_review_rug.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_review_rug.Location = CType(resources.GetObject("txt_review_rug.Location"), System.Drawing.PointF)
        Me.txt_review_rug.Name = "txt_review_rug"
        Me.txt_review_rug.OutputFormat = Nothing
        Me.txt_review_rug.Size = New System.Drawing.SizeF(1.4375!, 0.1875!)
        Me.txt_review_rug.Text = Nothing
        '
        'txt_review_adl
        '
        Me.txt_review_adl.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_review_adl.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_review_adl.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_review_adl.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_review_adl.DistinctField = Nothing
        Me.txt_review_adl.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_review_adl.Location = CType(resources.GetObject("txt_review_adl.Location"), System.Drawing.PointF)
        Me.txt_review_adl.Name = "txt_review_adl"
        Me.txt_review_adl.OutputFormat = Nothing
        Me.txt_review_adl.Size = New System.Drawing.SizeF(2.125!, 0.1875!)
        Me.txt_review_adl.Text = Nothing
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.HyperLink = Nothing
        Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.PointF)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
        Me.Label6.Text = "Facility/State RUG:"
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.HyperLink = Nothing
        Me.Label7.Location = CType(resources.GetObject("Label7.Location"), System.Drawing.PointF)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.SizeF(0.75!, 0.1875!)
        Me.Label7.Text = "Match Score:"
        '
        'txt_facility_state_rug
        '
        Me.txt_facility_state_rug.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_facility_state_rug.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_facility_state_rug.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_facility_state_rug.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_facility_state_rug.DistinctField = Nothing
        Me.txt_facility_state_rug.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_facility_state_rug.Location = CType(resources.GetObject("txt_facility_state_rug.Location"), System.Drawing.PointF)
        Me.txt_facility_state_rug.Name = "txt_facility_state_rug"
        Me.txt_facility_state_rug.OutputFormat = Nothing
        Me.txt_facility_state_rug.Size = New System.Drawing.SizeF(0.75!, 0.1875!)
        Me.txt_facility_state_rug.Text = Nothing
        '
        'txt_matchscore
        '
        Me.txt_matchscore.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_matchscore.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_matchscore.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_matchscore.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txt_matchscore.DistinctField = Nothing
        Me.txt_matchscore.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_matchscore.Location = CType(resources.GetObject("txt_matchscore.Location"), System.Drawing.PointF)
        Me.txt_matchscore.Name = "txt_matchscore"
        Me.txt_matchscore.OutputFormat = Nothing
        Me.txt_matchscore.Size = New System.Drawing.SizeF(0.75!, 0.1875!)
        Me.txt_matchscore.Text = Nothing
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.HyperLink = Nothing
        Me.Label8.Location = CType(resources.GetObject("Label8.Location"), System.Drawing.PointF)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Label8.Text = "Review RUG:"
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.HyperLink = Nothing
        Me.Label9.Location = CType(resources.GetObject("Label9.Location"), System.Drawing.PointF)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
        Me.Label9.Text = "Review Value"
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.HyperLink = Nothing
        Me.Label10.Location = CType(resources.GetObject("Label10.Location"), System.Drawing.PointF)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.SizeF(0.4375!, 0.1875!)
        Me.Label10.Text = "Match"
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.HyperLink = Nothing
        Me.Label11.Location = CType(resources.GetObject("Label11.Location"), System.Drawing.PointF)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.Label11.Text = "Reason"
        '
        'Label12
        '
        Me.Label12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.HyperLink = Nothing
        Me.Label12.Location = CType(resources.GetObject("Label12.Location"), System.Drawing.PointF)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
        Me.Label12.Text = "Notes"
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtTitle, Me.txtValue, Me.txtreview, Me.txtmatch, Me.txtreason, Me.txtnotes})
        Me.Detail1.Height = 0.21875!
        Me.Detail1.Name = "Detail1"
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
        Me.txtTitle.Size = New System.Drawing.SizeF(1.5625!, 0.1875!)
        Me.txtTitle.Text = Nothing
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
        Me.txtValue.Size = New System.Drawing.SizeF(1.3125!, 0.1875!)
        Me.txtValue.Text = Nothing
        '
        'txtreview
        '
        Me.txtreview.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtreview.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtreview.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtreview.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtreview.CanShrink = True
        Me.txtreview.DataField = "ReviewValue"
        Me.txtreview.DistinctField = Nothing
        Me.txtreview.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtreview.Location = CType(resources.GetObject("txtreview.Location"), System.Drawing.PointF)
        Me.txtreview.Name = "txtreview"
        Me.txtreview.OutputFormat = Nothing
        Me.txtreview.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
        Me.txtreview.Text = Nothing
        '
        'txtmatch
        '
        Me.txtmatch.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtmatch.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtmatch.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtmatch.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtmatch.CanShrink = True
        Me.txtmatch.DataField = "Match"
        Me.txtmatch.DistinctField = Nothing
        Me.txtmatch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmatch.Location = CType(resources.GetObject("txtmatch.Location"), System.Drawing.PointF)
        Me.txtmatch.Name = "txtmatch"
        Me.txtmatch.OutputFormat = Nothing
        Me.txtmatch.Size = New System.Drawing.SizeF(0.4375!, 0.1875!)
        Me.txtmatch.Text = Nothing
        '
        'txtreason
        '
        Me.txtreason.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtreason.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtreason.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtreason.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtreason.CanShrink = True
        Me.txtreason.DataField = "Reason"
        Me.txtreason.DistinctField = Nothing
        Me.txtreason.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtreason.Location = CType(resources.GetObject("txtreason.Location"), System.Drawing.PointF)
        Me.txtreason.Name = "txtreason"
        Me.txtreason.OutputFormat = Nothing
        Me.txtreason.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.txtreason.Text = Nothing
        '
        'txtnotes
        '
        Me.txtnotes.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtnotes.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtnotes.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtnotes.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtnotes.CanShrink = True
        Me.txtnotes.DataField = "Notes"
        Me.txtnotes.DistinctField = Nothing
        Me.txtnotes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnotes.Location = CType(resources.GetObject("txtnotes.Location"), System.Drawing.PointF)
        Me.txtnotes.Name = "txtnotes"
        Me.txtnotes.OutputFormat = Nothing
        Me.txtnotes.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
        Me.txtnotes.Text = Nothing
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
        'ar3ReviewReport
        '
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        CType(Me.lblname, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblhic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatchHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblassessment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtassessment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txttype, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHIC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_original_rug, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_original_adl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_review_rug, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_review_adl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_facility_state_rug, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt_matchscore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtmatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtreason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtnotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportInfo1, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents lblPatchHistory As DataDynamics.ActiveReports.Label
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Friend WithEvents lblassessment As DataDynamics.ActiveReports.Label
    Friend WithEvents lblType As DataDynamics.ActiveReports.Label
    Friend WithEvents txtassessment As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtVersion As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txttype As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtStatus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblhic As DataDynamics.ActiveReports.Label
    Friend WithEvents txtHIC As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblValue As DataDynamics.ActiveReports.Label
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line3 As DataDynamics.ActiveReports.Line
    Friend WithEvents lblTitle As DataDynamics.ActiveReports.Label
    Friend WithEvents lblname As DataDynamics.ActiveReports.Label
    Friend WithEvents txtName As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line4 As DataDynamics.ActiveReports.Line
    Friend WithEvents txtTitle As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtValue As DataDynamics.ActiveReports.TextBox
    Friend WithEvents ReportInfo1 As DataDynamics.ActiveReports.ReportInfo
    Friend WithEvents Label2 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label1 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Friend WithEvents txt_original_rug As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txt_original_adl As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line5 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Friend WithEvents txt_review_rug As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txt_review_adl As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label6 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label7 As DataDynamics.ActiveReports.Label
    Friend WithEvents txt_facility_state_rug As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txt_matchscore As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label8 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label9 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label10 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label11 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label12 As DataDynamics.ActiveReports.Label
    Friend WithEvents txtreview As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtmatch As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtreason As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtnotes As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label
End Class
