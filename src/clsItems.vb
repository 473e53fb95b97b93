''' <summary>
''' Holds a display name, a string item value, a numeric ID and an option string for list controls.
''' ToString returns only the name, which is what a ListBox or ComboBox shows. The parameterless
''' constructor starts every field empty or zero.
''' </summary>
Public Class clsItems
    Dim sName As String
    Dim iID As String
    Dim iNumber As Long
    Dim iOption As String

    Sub New()
        sName = ""
        iID = ""
        iNumber = 0
        iOption = ""
    End Sub
    Sub New(ByVal Name As String, ByVal ID As String, ByVal IDNumber As Long, ByVal theOption As String)
        sName = Name
        iID = ID
        iNumber = IDNumber
        iOption = theOption
    End Sub

    Property Name() As String
        Get
            Return sName
        End Get

        Set(ByVal Value As String)
            sName = Value
        End Set
    End Property

    ''' <summary>
    ''' ItemData reads and writes the string field iID, kept apart from the numeric ItemIDNumber.
    ''' </summary>
    Property ItemData() As String
        Get
            Return iID
        End Get

        Set(ByVal Value As String)
            iID = Value
        End Set
    End Property

    Property ItemIDNumber() As Long
        Get
            Return iNumber
        End Get

        Set(ByVal Value As Long)
            iNumber = Value
        End Set
    End Property

    Property OptionValue() As String
        Get
            Return iOption
        End Get

        Set(ByVal Value As String)
            iOption = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return sName
    End Function
End Class
