' Stand-in for the Jet 4.0 OLE DB provider (System.Data.OleDb with Microsoft.Jet.OLEDB.4.0), which does
' not exist here. Only the members src/Transaction.vb calls. The work is done by SQLite through
' Mono.Data.Sqlite on the file named by "Data Source=" in the connection string; the few Jet SQL forms
' that SQLite reads differently are rewritten outside quoted literals. Errors are thrown, as Jet's are.

Namespace OleDb

    Public Class OleDbConnection
        Friend ReadOnly Inner As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Dim file As String = ""
            For Each part As String In connectionString.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq > 0 AndAlso String.Equals(part.Substring(0, eq).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                    file = part.Substring(eq + 1).Trim().Replace("\"c, IO.Path.DirectorySeparatorChar)
                End If
            Next
            ' Jet never creates a missing database file; neither does this.
            Inner = New SqliteConnection("Data Source=" & file & ";FailIfMissing=True")
        End Sub

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As OleDbConnection

        Friend Function ToSqlite() As SqliteCommand
            Return New SqliteCommand(JetSql.ToSqlite(CommandText), Connection.Inner)
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = ToSqlite()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Public Property SelectCommand As OleDbCommand

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Using cmd As SqliteCommand = SelectCommand.ToSqlite()
                Using adapter As New SqliteDataAdapter(cmd)
                    Return adapter.Fill(dataSet, srcTable)
                End Using
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Rewrites the Jet SQL forms SQLite reads differently, only outside quoted literals.</summary>
    Friend Module JetSql
        Private ReadOnly NullConcat As New Regex("\b(SYSTEM_EXCLUDE|itm_sect_label|screens)\s*&\s*$", RegexOptions.IgnoreCase)
        Private ReadOnly MidCall As New Regex("\bmid\$?\s*\(", RegexOptions.IgnoreCase)
        Private ReadOnly UserPassword As New Regex("\busers\.PASSWORD\s*=", RegexOptions.IgnoreCase)
        Private ReadOnly ScreensetOrder As New Regex("\bSCREENSETS\.ORDER\b", RegexOptions.IgnoreCase)

        Public Function ToSqlite(ByVal sql As String) As String
            ' Even pieces lie outside quoted literals; a doubled quote inside one gives an empty even piece.
            Dim parts() As String = sql.Split("'"c)
            For i As Integer = 0 To parts.Length - 1 Step 2
                Dim s As String = parts(i)
                ' "x & ''": Jet reads a Null x as ''; the empty literal is the next piece.
                If i + 2 < parts.Length AndAlso parts(i + 1) = "" AndAlso NullConcat.IsMatch(s) Then
                    s = NullConcat.Replace(s, "IFNULL($1,")
                    parts(i + 2) = ")" & parts(i + 2)
                End If
                s = MidCall.Replace(s, "substr(")
                s = s.Replace("&", "||")
                s = UserPassword.Replace(s, "PASSWORD=")
                s = ScreensetOrder.Replace(s, "SCREENSETS.""ORDER""")
                parts(i) = s
            Next
            Return String.Join("'", parts)
        End Function
    End Module

End Namespace
