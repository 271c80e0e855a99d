' Stand-in for System.Data.OleDb.OleDbConnection, whose Access provider doesn't run under Mono.
' It sits in the global namespace, so it is found before the program's Imports System.Data.OleDb,
' keeps the OleDb connection string, and hands the work on to SQLite (Mono.Data.Sqlite) on the
' file that the string's Data Source names.
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Public Class OleDbConnection

    Public ReadOnly Property ConnectionString As String
    Public ReadOnly Property DataSource As String = ""
    Friend ReadOnly Property Sqlite As SqliteConnection

    Public Sub New(cadena As String)
        ConnectionString = cadena
        Dim partes As New DbConnectionStringBuilder With {.ConnectionString = cadena}
        If partes.ContainsKey("Data Source") Then DataSource = partes("Data Source")
        Sqlite = New SqliteConnection("Data Source=" & DataSource & ";FailIfMissing=True")
    End Sub

    Public ReadOnly Property Database As String
        Get
            Return Path.GetFileNameWithoutExtension(DataSource)
        End Get
    End Property

    Public ReadOnly Property State As ConnectionState
        Get
            Return Sqlite.State
        End Get
    End Property

    Public Sub Open()
        Sqlite.Open()
    End Sub

    Public Sub Close()
        Sqlite.Close()
    End Sub

End Class
