' Stand-in for SQL Server Compact (System.Data.SqlServerCe), a database engine that no registry
' serves here. It holds only the members that the program calls; no database can be opened, so
' Open and every Execute fail with a plain message.
Imports System.Data

Namespace System.Data.SqlServerCe

    <Flags()> Public Enum ResultSetOptions
        None = 0
        Updatable = 1
        Scrollable = 2
    End Enum

    Public Class SqlCeConnection
        Private ReadOnly strConnection As String

        Public Sub New(ByVal connectionString As String)
            strConnection = connectionString
        End Sub

        Public Sub Open()
            ' Always throws here, so no database is ever opened; SQL Server Compact's Open opens
            ' the database that the connection string names.
            Throw New InvalidOperationException("SQL Server Compact is not available: " & strConnection)
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class SqlCeCommand
        Public Property CommandType As CommandType
        Public Property CommandText As String
        Public Property Connection As SqlCeConnection

        Public Function ExecuteNonQuery() As Integer
            Throw NotOpen()
        End Function

        Public Function ExecuteReader() As SqlCeDataReader
            Throw NotOpen()
        End Function

        Public Function ExecuteResultSet(ByVal options As ResultSetOptions) As SqlCeResultSet
            Throw NotOpen()
        End Function

        Private Function NotOpen() As Exception
            Return New InvalidOperationException("SQL Server Compact is not available: the connection is not open.")
        End Function
    End Class

    Public Class SqlCeDataReader
        Friend Sub New()
        End Sub

        Public ReadOnly Property IsClosed As Boolean = True

        Public Sub Close()
        End Sub
    End Class

    Public Class SqlCeResultSet
        Inherits SqlCeDataReader

        Friend Sub New()
        End Sub

        Public ReadOnly Property HasRows As Boolean = False

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                ' Any column name throws here, while SQL Server Compact returns the named column's
                ' value for the current row.
                Throw New IndexOutOfRangeException(name)
            End Get
        End Property

        Public Function Read() As Boolean
            Return False
        End Function
    End Class

    Public Class SqlCeDataAdapter
    End Class
End Namespace
