Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmreviewp1b_calculator
    Inherits System.Windows.Forms.Form
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Friend WithEvents txt_psy8 As System.Windows.Forms.TextBox
    Friend WithEvents txt_re8 As System.Windows.Forms.TextBox
    Friend WithEvents txt_ph8 As System.Windows.Forms.TextBox
    Friend WithEvents txt_oc8 As System.Windows.Forms.TextBox
    Friend WithEvents txt_sp8 As System.Windows.Forms.TextBox
    Friend WithEvents txt_psy9 As System.Windows.Forms.TextBox
    Friend WithEvents txt_re9 As System.Windows.Forms.TextBox
    Friend WithEvents txt_ph9 As System.Windows.Forms.TextBox
    Friend WithEvents txt_oc9 As System.Windows.Forms.TextBox
    Friend WithEvents txt_sp9 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Also a TextBox despite the lbl_ prefix.
    ''' </summary>
    Friend WithEvents lbl_p1b2 As System.Windows.Forms.TextBox
	''' <summary>
	''' Together with lbl_dt1 to lbl_dt7 this gives nine row labels, one per numbered row of text
	''' boxes.
	''' </summary>
	Friend WithEvents lbl_dt8 As System.Windows.Forms.Label
	Friend WithEvents lbl_dt9 As System.Windows.Forms.Label
	''' <summary>
	''' Public so the calling form can read the result after this form closes. A Boolean starts as
	''' False.
	''' </summary>
	Public pubcancel As Boolean
	Public puboption As String
	Public pubtype As String
	Public publocation As String
    ''' <summary>
    ''' Both detail arrays stay Nothing until the caller assigns them, so reading them before then
    ''' throws.
    ''' </summary>
    Public pubp1b_detail_arr(,) As String
    Public pubp1b_group_detail_arr As String(,)
    ''' <summary>
    ''' Nothing until assigned. Its length is set by whoever creates it.
    ''' </summary>
    Public pubp1b_values As String()
    ''' <summary>
    ''' This is the Visual Basic Collection, which indexes from 1, not 0.
    ''' </summary>
    Public pubmvars As Collection
	Public dosingleitem As Boolean 'If true, data is entered only for a single item identified by itemnumber
	''' <summary>
	''' Private, so only code inside this class can set it. It starts as False.
	''' </summary>
	Private dogroup As Boolean 'If true, data is entered only for a group of items
    ''' <summary>
    ''' Starts at 0 until set inside this class.
    ''' </summary>
    Private itemnumber As Integer 'Number of item to be displayed in dosingleitem mode
End Class
