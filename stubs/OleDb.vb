' Stand-in for the Jet engine behind System.Data.OleDb, which Mono does not implement.
' The program's own SQL runs unchanged on a SQLite file through Mono.Data.Sqlite; the ".mdb" named in
' "Data Source=" is that SQLite file. Only the members the program calls are here.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Friend ReadOnly Inner As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Inner = New SqliteConnection("Data Source=" & DataSource(connectionString))
        End Sub

        ''' <summary>The file named by "Data Source=", with Windows backslashes turned into slashes.</summary>
        Public Shared Function DataSource(ByVal connectionString As String) As String
            For Each part As String In connectionString.Split(";"c)
                Dim pair() As String = part.Split(New Char() {"="c}, 2)
                If pair.Length = 2 AndAlso pair(0).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    Return pair(1).Trim().Replace("\"c, "/"c)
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
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Private ReadOnly inner As SqliteCommand
        Public ReadOnly Parameters As OleDbParameterCollection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            inner = New SqliteCommand(sql, connection.Inner)
            Parameters = New OleDbParameterCollection(inner)
        End Sub

        Public Function ExecuteScalar() As Object
            Return inner.ExecuteScalar()
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return inner.ExecuteNonQuery()
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(inner.ExecuteReader())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            inner.Dispose()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly command As SqliteCommand

        Friend Sub New(ByVal command As SqliteCommand)
            Me.command = command
        End Sub

        ''' <summary>Jet parameters are positional ("?"), so the name only labels the value.</summary>
        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            command.Parameters.Add(New SqliteParameter(DbType.String) With {.Value = value})
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly inner As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            inner = reader
        End Sub

        Public Function Read() As Boolean
            Return inner.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return inner.GetValue(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return inner.GetValue(inner.GetOrdinal(name))
            End Get
        End Property

        Public Sub Close()
            inner.Close()
        End Sub
    End Class
End Namespace

' Stand-in for JRO.JetEngine (Jet and Replication Objects), made by CreateObject("JRO.JetEngine"):
' CompactDatabase writes a compacted copy of the Jet stand-in's file (SQLite's VACUUM INTO).
Namespace JRO
    <Runtime.InteropServices.ComVisible(True), Runtime.InteropServices.ProgId("JRO.JetEngine")>
    Public Class JetEngine
        Public Sub CompactDatabase(ByVal sourceConnection As String, ByVal destinationConnection As String)
            Dim source As New System.Data.OleDb.OleDbConnection(sourceConnection)
            source.Open()
            Using vacuum As New SqliteCommand("VACUUM INTO ?", source.Inner)
                vacuum.Parameters.Add(New SqliteParameter(DbType.String) With {.Value = System.Data.OleDb.OleDbConnection.DataSource(destinationConnection)})
                vacuum.ExecuteNonQuery()
            End Using
            source.Close()
        End Sub
    End Class
End Namespace
