Option Strict Off
Option Explicit On
' Placeholder: its content comes with its issue.
Public Class frmreviewoptions
    Inherits System.Windows.Forms.Form
    Public pubaa8a As Object
    Public pubaa8b As Object
    Public pubmdsfacop As Object
    Public pubmdstandu As Object
    Public puboption As Object
    Public pubrectype As Object
    Public pubreport As Object
    Public pubrugsfilter As Object
    Public pubscreens As Object
    Public pubscreenset As Object
    Public pubtype As Object
End Class
