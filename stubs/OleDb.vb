' Stand-in for the Jet OLE DB provider, which cannot be had here: Mono's System.Data.OleDb throws
' NotImplementedException. It declares only the OleDb classes and members that src/ calls, and
' does their work with SQLite through Mono.Data.Sqlite, so WLIdb.mdb is an SQLite file here.
' Compiled into WLI only off Windows (see WLI.vbproj), where a source type wins over System.Data's.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Inner As New SqliteConnection()
        Private _ConnectionString As String

        ''' <summary>
        ''' Only Jet's data source item is used, with "\" as a folder separator; the file must exist,
        ''' as Jet's must. The provider, user and password items have no SQLite counterpart.
        ''' </summary>
        Public Property ConnectionString As String
            Get
                Return _ConnectionString
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
                Dim jet As New Common.DbConnectionStringBuilder() With {.ConnectionString = value}
                Dim sqlite As New SqliteConnectionStringBuilder()
                sqlite.DataSource = CStr(jet("data source")).Replace("\"c, IO.Path.DirectorySeparatorChar)
                sqlite("FailIfMissing") = True
                Inner.ConnectionString = sqlite.ConnectionString
            End Set
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand(Inner.CreateCommand())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Friend ReadOnly Inner As SqliteCommand

        Friend Sub New(ByVal command As SqliteCommand)
            Inner = command
        End Sub

        ''' <summary>
        ''' Jet's "DELETE * FROM" is SQLite's "DELETE FROM". "?" parameters bind by position in both.
        ''' </summary>
        Public Property CommandText As String
            Get
                Return Inner.CommandText
            End Get
            Set(ByVal value As String)
                Inner.CommandText = value.Replace("DELETE * FROM", "DELETE FROM")
            End Set
        End Property

        Public ReadOnly Property Parameters As SqliteParameterCollection
            Get
                Return Inner.Parameters
            End Get
        End Property

        Public Function ExecuteScalar() As Object
            Return Inner.ExecuteScalar()
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Inner.ExecuteReader())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly Inner As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            Inner = reader
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Inner(name)
            End Get
        End Property

        Public Function Read() As Boolean
            Return Inner.Read()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Fill and Update open and close the connection themselves, as OleDb's do.
    ''' </summary>
    Public Class OleDbDataAdapter
        Implements IDisposable

        Friend ReadOnly Inner As SqliteDataAdapter

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Inner = New SqliteDataAdapter(selectCommand.Inner)
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return Inner.Fill(dataTable)
        End Function

        Public Function Update(ByVal dataTable As DataTable) As Integer
            Return Inner.Update(dataTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Derives the adapter's INSERT, UPDATE and DELETE commands from its SELECT.
    ''' </summary>
    Public Class OleDbCommandBuilder
        Implements IDisposable

        Private ReadOnly Inner As SqliteCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            Inner = New SqliteCommandBuilder(adapter.Inner)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class
End Namespace
