' Stand-in for Jet (System.Data.OleDb with Microsoft.Jet.OLEDB.4.0 and ADOX), which Mono does not
' implement. Compiled into the program from source, so these types win over System.Data's. The
' task database is an SQLite file under its .mdb name, reached through Mono.Data.Sqlite.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Inner As SqliteConnection

        Public Sub New(ByVal ConnectionString As String)
            Inner = New SqliteConnection("Data Source=" & DataSource(ConnectionString))
        End Sub

        ''' <summary>
        ''' The Data Source of a Jet connection string, with its backslashes turned into the
        ''' platform's separator.
        ''' </summary>
        Friend Shared Function DataSource(ByVal ConnectionString As String) As String
            For Each Part As String In ConnectionString.Split(";"c)
                Dim Pair() As String = Part.Split(New Char() {"="c}, 2)
                If Pair.Length = 2 AndAlso String.Equals(Pair(0).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                    Return Pair(1).Trim().Replace("\"c, Path.DirectorySeparatorChar)
                End If
            Next
            Return ""
        End Function

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Private ReadOnly Inner As SqliteCommand
        Public ReadOnly Parameters As OleDbParameterCollection

        Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection)
            Inner = New SqliteCommand(CommandText.Replace(" COUNTER ", " INTEGER "), Connection.Inner)
            Parameters = New OleDbParameterCollection(Inner)
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

    End Class

    ''' <summary>
    ''' Jet binds "?" parameters by position, so each value is added unnamed, in order.
    ''' </summary>
    Public Class OleDbParameterCollection

        Private ReadOnly Command As SqliteCommand

        Friend Sub New(ByVal Command As SqliteCommand)
            Me.Command = Command
        End Sub

        Public Function AddWithValue(ByVal ParameterName As String, ByVal Value As Object) As SqliteParameter
            Dim Parameter As New SqliteParameter()
            Parameter.Value = Value
            Command.Parameters.Add(Parameter)
            Return Parameter
        End Function

    End Class

    Public Class OleDbDataAdapter

        Private ReadOnly Inner As SqliteDataAdapter

        Public Sub New(ByVal SelectCommandText As String, ByVal Connection As OleDbConnection)
            Inner = New SqliteDataAdapter(SelectCommandText, Connection.Inner)
        End Sub

        Public Function Fill(ByVal DataSet As DataSet, ByVal SrcTable As String) As Integer
            Return Inner.Fill(DataSet, SrcTable)
        End Function

    End Class

End Namespace

Namespace Global.ADOX

    ''' <summary>
    ''' ADOX's Catalog as CreateObject("ADOX.Catalog") finds it: Create makes the empty database file.
    ''' </summary>
    <ProgId("ADOX.Catalog")>
    Public Class Catalog

        Public Function Create(ByVal ConnectionString As String) As Object
            SqliteConnection.CreateFile(Global.System.Data.OleDb.OleDbConnection.DataSource(ConnectionString))
            Return Nothing
        End Function

    End Class

End Namespace
