Option Strict Off
Option Explicit On
' Placeholder: its content comes with its issue.
Public Class frmreviewitem
    Inherits System.Windows.Forms.Form
    Public pubcancel As Object
    Public pubdate_partial As Object
    Public pubdo_p1b As Object
    Public pubedittype As Object
    Public pubitem_name As Object
    Public pubitem_title As Object
    Public publength As Object
    Public publocation As Object
    Public publookup As Object
    Public pubmvars As Object
    Public pubnotes As Object
    Public pubnumber_maximum As Object
    Public pubnumber_maximum_text As Object
    Public pubnumber_minimum As Object
    Public pubnumber_minimum_text As Object
    Public puboriginal_title As Object
    Public puboriginal_value As Object
    Public pubreadonly As Object
    Public pubreason As Object
    Public pubreasons_collection As Object
    Public pubreview_value As Object
    Public pubtype As Object
End Class
