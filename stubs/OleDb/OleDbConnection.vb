' Stand-in for System.Data.OleDb.OleDbConnection (Mono's OleDb is not implemented): opens the
' Jet database file named by "Data Source" in the connection string as a SQLite database through
' Mono.Data.Sqlite. Provider and password settings are ignored (SQLite has none). This source is
' compiled into the program itself, so its types win over the framework's System.Data.OleDb.
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection

        Private mConnectionString As String = ""
        Friend Inner As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            mConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return mConnectionString
            End Get
            Set(ByVal value As String)
                mConnectionString = value
            End Set
        End Property

        ' The file path given by "Data Source", with the code's backslashes turned into the
        ' platform's separator.
        Public Overrides ReadOnly Property DataSource As String
            Get
                For Each part As String In mConnectionString.Split(";"c)
                    Dim eq As Integer = part.IndexOf("="c)
                    If eq > 0 AndAlso String.Compare(part.Substring(0, eq).Trim(), "Data Source", True) = 0 Then
                        Return part.Substring(eq + 1).Trim().Replace("\"c, Path.DirectorySeparatorChar)
                    End If
                Next
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return Inner.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                If Inner Is Nothing Then Return ConnectionState.Closed
                Return Inner.State
            End Get
        End Property

        ' Like Jet, fails with an OleDbException when the file is missing or is not a database
        ' (a file SQLite cannot read, or one without any schema).
        Public Overrides Sub Open()
            Dim builder As New SqliteConnectionStringBuilder()
            builder.DataSource = DataSource
            builder.FailIfMissing = True
            Dim conn As New SqliteConnection(builder.ToString())
            Dim version As Long
            Try
                conn.Open()
                Using cmd As New SqliteCommand("PRAGMA schema_version", conn)
                    version = Convert.ToInt64(cmd.ExecuteScalar())
                End Using
            Catch ex As SqliteException
                conn.Dispose()
                Throw New OleDbException(ex.Message, ex)
            End Try
            If version = 0 Then
                conn.Dispose()
                Throw New OleDbException("Unrecognized database format '" & DataSource & "'.", Nothing)
            End If
            Inner = conn
        End Sub

        Public Overrides Sub Close()
            If Inner Is Nothing Then Return
            Inner.Dispose()
            Inner = Nothing
        End Sub

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Inner.ChangeDatabase(databaseName)
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Return Inner.BeginTransaction(isolationLevel)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
