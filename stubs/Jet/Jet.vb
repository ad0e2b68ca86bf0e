' Stand-in for the Jet OLE DB provider and ADOX, compiled into the add-in where it is not built
' on Windows: System.Data.OleDb and ADOX.Catalog on SQLite through Mono.Data.Sqlite. The file
' keeps the name the add-in gives it; Jet's dialect is translated (see README.md).
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.ADOX
    ''' <summary>
    ''' SQLite files stand in for Jet databases. Commands are rewritten for SQLite on every
    ''' execution, and parameters are bound in the order they were added, whatever their names.
    ''' </summary>
    Public Class Catalog
        Public Property ActiveConnection As Object

        ''' <summary>Legt die leere Datenbankdatei an, die "Data Source" nennt.</summary>
        Public Function Create(ByVal ConnectString As String) As Object
            ' A file that already exists is simply opened, unlike ADOX, whose Create fails when
            ' the database already exists.
            Dim con As New Global.System.Data.OleDb.OleDbConnection With {.ConnectionString = ConnectString}
            con.Open()
            ActiveConnection = con
            Return con
        End Function
    End Class
End Namespace

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Implements IDisposable
        Public Property ConnectionString As String
        Friend Inner As SqliteConnection

        Public Sub Open()
            Dim m = Regex.Match(ConnectionString, "Data Source\s*=\s*'?([^';]+)'?", RegexOptions.IgnoreCase)
            Inner = New SqliteConnection("Data Source=" & IO.Path.GetFullPath(m.Groups(1).Value.Trim()) & ";Pooling=False")
            Inner.Open()
        End Sub

        Public Function GetSchema(ByVal collectionName As String) As DataTable
            Dim dt As New DataTable
            ' collectionName is ignored. Only a TABLE_NAME column listing SQLite's tables comes
            ' back, without the other schema columns that OleDb returns.
            Using da As New SqliteDataAdapter("SELECT name AS TABLE_NAME FROM sqlite_master WHERE type = 'table'", Inner)
                da.Fill(dt)
            End Using
            Return dt
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If Inner IsNot Nothing Then Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Werte As New List(Of Object)
        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As Object
            Werte.Add(value)
            Return value
        End Function
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText : Me.Connection = connection
        End Sub

        ''' <summary>Jets Dialekt für SQLite: COUNTER, True/False als -1/0, DELETE *, @name nach Position.</summary>
        Friend Function Sqlite() As SqliteCommand
            Dim n = 0
            Dim sql = Regex.Replace(CommandText, "'[^']*'|\bCOUNTER\b|\bTRUE\b|\bFALSE\b|DELETE \* FROM|@\w+",
                Function(m As Match) As String
                    Dim t = m.Value.ToUpperInvariant()
                    If t.StartsWith("'") Then Return m.Value
                    If t = "COUNTER" Then Return "INTEGER"
                    If t = "TRUE" Then Return "-1"
                    If t = "FALSE" Then Return "0"
                    If t.StartsWith("DELETE") Then Return "DELETE FROM"
                    n += 1
                    Return "@p" & (n - 1)
                End Function, RegexOptions.IgnoreCase)
            Dim cmd As New SqliteCommand(sql, Connection.Inner)
            For i = 0 To Parameters.Werte.Count - 1
                Dim v = Parameters.Werte(i)
                If TypeOf v Is Boolean Then v = If(CBool(v), -1, 0)
                cmd.Parameters.AddWithValue("@p" & i, v)
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd = Sqlite()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using cmd = Sqlite()
                Return cmd.ExecuteScalar()
            End Using
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand
        Friend MitBuilder As Boolean

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Private Function Inner() As SqliteDataAdapter
            Return New SqliteDataAdapter(SelectCommand.Sqlite())
        End Function

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Inner().Fill(dataSet)
        End Function

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return Inner().Fill(dataSet, srcTable)
        End Function

        ''' <summary>Schreibt die Änderungen der Tabelle mit den Befehlen, die der OleDbCommandBuilder erzeugt.</summary>
        Public Function Update(ByVal dataTable As DataTable) As Integer
            Using da = Inner()
                ' Der Builder hängt sich an den Adapter und liefert ihm Insert, Update und Delete.
                Dim builder = If(MitBuilder, New SqliteCommandBuilder(da), Nothing)
                Return da.Update(dataTable)
            End Using
        End Function
    End Class

    Public Class OleDbCommandBuilder
        Public Sub New(ByVal adapter As OleDbDataAdapter)
            adapter.MitBuilder = True
        End Sub
    End Class
End Namespace
