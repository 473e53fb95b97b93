Option Strict Off
Option Explicit On
' Placeholder: its content comes with its issue.
Public Class frmmain
    Inherits System.Windows.Forms.Form
End Class
