' Stand-in for System.Data.OleDb.OleDbException: the error of the SQLite engine behind the
' OleDb stand-in (see OleDbConnection.vb).
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    <Serializable()>
    Public NotInheritable Class OleDbException
        Inherits DbException

        Friend Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

    End Class

End Namespace
