' Replaces the OLE DB provider, which Mono does not implement, with what Form1 calls
' of it: the work is handed on to SQLite through Mono.Data.Sqlite, on the file that
' the connection string names as Data Source.

Imports System.ComponentModel
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public Enum OleDbType
        VarWChar
    End Enum

    Public Class OleDbConnection
        Inherits Component

        Public Property ConnectionString As String
        Friend Connection As SqliteConnection

        Public Sub Open()
            Dim builder As New DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
            ' Only Data Source is read from the connection string and every other key, Provider
            ' included, is dropped; the real OleDbConnection passes the whole string to the
            ' provider it names.
            Connection = New SqliteConnection("Data Source=" & CStr(builder("Data Source")))
            Connection.Open()
        End Sub

        Public Sub Close()
            If Connection IsNot Nothing Then Connection.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Inherits Component

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Private Function CreateCommand() As SqliteCommand
            Dim command As New SqliteCommand(CommandText, Connection.Connection)
            For Each parameter As OleDbParameter In Parameters
                command.Parameters.Add(New SqliteParameter With {.Value = parameter.Value})
            Next
            Return command
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(CreateCommand().ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return CreateCommand().ExecuteNonQuery()
        End Function
    End Class

    Public Class OleDbParameterCollection
        Inherits Collections.ObjectModel.KeyedCollection(Of String, OleDbParameter)

        Protected Overrides Function GetKeyForItem(ByVal item As OleDbParameter) As String
            Return item.ParameterName
        End Function
    End Class

    Public Class OleDbParameter
        Public ReadOnly ParameterName As String
        Public Property Value As Object

        ''' <summary>
        ''' The dataType, size and sourceColumn arguments are ignored here, while the real
        ''' OleDbParameter keeps them as properties.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer, ByVal sourceColumn As String)
            ParameterName = name
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly m_reader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            m_reader = reader
        End Sub

        Public Function Read() As Boolean
            Return m_reader.Read()
        End Function

        Public Sub Close()
            m_reader.Close()
        End Sub
    End Class

End Namespace
