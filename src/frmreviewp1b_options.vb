Option Strict Off
Option Explicit On
' Placeholder: its content comes with its issue.
Public Class frmreviewp1b_options
    Inherits System.Windows.Forms.Form
    Public publocation As Object
    Public puboption As Object
    Public pubtype As Object
End Class
