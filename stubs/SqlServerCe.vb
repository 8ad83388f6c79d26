' Stand-in for SQL Server Compact (System.Data.SqlServerCe), which has no build for Mono and which
' no registry serves. It holds only the members that GroceryDay calls and hands the work on to
' SQLite through Mono.Data.Sqlite; the database file is an SQLite file.
Imports Mono.Data.Sqlite

Public Class SqlCeEngine
    Private ReadOnly connectionString As String

    Public Sub New(ByVal connectionString As String)
        Me.connectionString = connectionString
    End Sub

    Public Sub CreateDatabase()
        ' SQLite makes the file when a connection to it is first opened.
        Using conn As New SqliteConnection(connectionString)
            conn.Open()
        End Using
    End Sub
End Class

Public Class SqlCeConnection
    Friend ReadOnly Inner As SqliteConnection

    Public Sub New(ByVal connectionString As String)
        Inner = New SqliteConnection(connectionString)
    End Sub

    Public Sub Open()
        Inner.Open()
    End Sub

    Public Sub Close()
        Inner.Close()
    End Sub
End Class

Public Class SqlCeCommand
    Private ReadOnly Inner As New SqliteCommand

    Public Property CommandText() As String
        Get
            Return Inner.CommandText
        End Get
        Set(ByVal value As String)
            Inner.CommandText = value
        End Set
    End Property

    Public Property CommandType() As CommandType
        Get
            Return Inner.CommandType
        End Get
        Set(ByVal value As CommandType)
            Inner.CommandType = value
        End Set
    End Property

    Public WriteOnly Property Connection() As SqlCeConnection
        Set(ByVal value As SqlCeConnection)
            Inner.Connection = value.Inner
        End Set
    End Property

    Public ReadOnly Property Parameters() As SqlCeParameterCollection
        Get
            Return New SqlCeParameterCollection(Inner.Parameters)
        End Get
    End Property

    Public Function ExecuteReader() As SqlCeDataReader
        Return New SqlCeDataReader(Inner.ExecuteReader())
    End Function

    Public Function ExecuteNonQuery() As Integer
        Return Inner.ExecuteNonQuery()
    End Function
End Class

Public Class SqlCeParameterCollection
    Private ReadOnly Inner As SqliteParameterCollection

    Friend Sub New(ByVal inner As SqliteParameterCollection)
        Me.Inner = inner
    End Sub

    Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
        Inner.AddWithValue(parameterName, value)
    End Sub
End Class

Public Class SqlCeDataReader
    Private ReadOnly Inner As SqliteDataReader

    Friend Sub New(ByVal inner As SqliteDataReader)
        Me.Inner = inner
    End Sub

    Public Function Read() As Boolean
        Return Inner.Read()
    End Function

    Default Public ReadOnly Property Item(ByVal name As String) As Object
        Get
            Return Inner(name)
        End Get
    End Property
End Class
