' Stand-in for System.Data.OleDb.OleDbCommand: runs its Jet SQL on the SQLite connection of
' its OleDbConnection, after JetSql.Translate; the parameters fill the "?" marks in order.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand

        Private mConnection As OleDbConnection
        Private ReadOnly mParameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            mConnection = connection
        End Sub

        Public Overrides Property CommandText As String = ""
        ''' <summary>
        ''' The timeout is stored only and never handed to SQLite, whereas the framework's
        ''' OleDbCommand passes it to the provider.
        ''' </summary>
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean = True
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both
        Protected Overrides Property DbTransaction As DbTransaction

        Public Shadows Property Connection As OleDbConnection
            Get
                Return mConnection
            End Get
            Set(ByVal value As OleDbConnection)
                mConnection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return mConnection
            End Get
            Set(ByVal value As DbConnection)
                mConnection = CType(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return mParameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return mParameters
            End Get
        End Property

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Try
                Return New OleDbDataReader(SqliteCommand().ExecuteReader(behavior))
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Try
                Using cmd As SqliteCommand = SqliteCommand()
                    Return cmd.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Try
                Using cmd As SqliteCommand = SqliteCommand()
                    Return cmd.ExecuteScalar()
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        ''' <summary>
        ''' Does nothing, where the framework's OleDbCommand asks the provider to stop the running
        ''' command.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        ' The translated statement on the open SQLite connection, "?" number n bound to @pn.
        Private Function SqliteCommand() As SqliteCommand
            If mConnection Is Nothing OrElse mConnection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("The command's Connection is not set or not open.")
            End If
            Dim cmd As New SqliteCommand(JetSql.Translate(CommandText), mConnection.Inner)
            For i As Integer = 0 To mParameters.Count - 1
                ' Only Value is bound, as input: Direction is ignored, so output and return values
                ' never reach the parameters, unlike the framework's command.
                cmd.Parameters.Add(New SqliteParameter("@p" & i, mParameters(i).ProviderValue()))
            Next
            Return cmd
        End Function

    End Class

End Namespace
