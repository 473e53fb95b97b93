Imports System.Collections.Generic
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security
Imports System.Runtime.InteropServices
Imports System.Xml.XPath
Imports System.Xml.Serialization

Partial Module basMain
    Public BITS As Boolean
    Public Const ALLWORDS As String = ""
    'MULTIPART HEADER
    Public ALLPARTS() As String 'LIST OF ALL PARTS
    Public PartMaxOverAll As Integer
    Public Sub setDef(stat As TSTATICVAR)
    End Sub

    Public Sub setSubDef(statsub As TSUBSTATICVAR)
    End Sub

    Private Function INITME(nme As String) As String
        Return ""
    End Function
    ''' <summary>
    ''' A Structure is a value type, so assigning it copies every field and later changes to the
    ''' copy do not reach the original.
    ''' </summary>
    Structure TSUBSTATICVAR
        Dim SubSpec As String    ' spec - warn same as SPECS string
        Dim SubResp As String    ' response - warn same as RESPS string
        Dim SubOrig As String    '9/17 keep original so can tell if user made some real changes.
    End Structure

    ''' <summary>
    ''' Also a value type; InitGlobals sets every field except errmsg, which stays Nothing.
    ''' </summary>
    Public Structure TSTATICVAR

        Dim wordName As Integer  'if 1 word name follows
        Dim fldname As String    'field name - word or STY : STY_MTH
        Dim fldnbr As String     'llbrr for BFLDname
        Dim edittype As Integer  'dropdown, checkbox, etc.
        Dim state As Integer     'state of response A_ready for now
        Dim tSize As Integer     'total size of this field.
        Dim Spec As String       'spec - warn whats this also in SPEC string
        Dim res As String        'what user entered.
        Public Orig As String
        Dim Act As Integer       ' 1 - bfldname   2 - WORDNAME 3 - STY:WORD  'warn these names
        Dim errmsg As String     'user err messages
    End Structure

    'this is the console class, the legacy code assumes this class
    'to just mimic the basics of the class
    Public Class CONSOLE

        Public Shared Sub LINE(Y As Integer, X As String)
        End Sub

        Public Shared Sub YESNO(a1 As String, a2 As String, ByRef a3 As Integer, ByRef a4 As String)
            Dim UA As Integer  '3/18/11 was going with the a4, but it seems the only some cases work with a4 which was the only one
        End Sub

    End Class

    'MULTIPART HEADER
    '''<summary>
    ''' this is not used and should be marked obsolete
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure MULTIPART_STRUCT
        Dim ALL_SPECS() As String
        Dim ALL_RESPS() As String
        Dim MULTIPART_EXISTS As Boolean 'true if any multipart ?
        Dim MAX_SPECS As Integer
    End Structure

End Module
