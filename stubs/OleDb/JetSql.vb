' Part of the OleDb stand-in: turns the program's Jet SQL into SQLite SQL. Jet's "DELETE * FROM"
' becomes "DELETE FROM"; each positional "?" outside quotes becomes @p0, @p1, ... in order.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.System.Data.OleDb

    Friend Module JetSql

        Private ReadOnly DeleteStar As New Regex("^\s*DELETE\s+\*\s+FROM\b", RegexOptions.IgnoreCase)

        Friend Function Translate(ByVal sql As String) As String
            sql = DeleteStar.Replace(sql, "DELETE FROM")
            Dim sb As New StringBuilder(sql.Length + 16)
            Dim quote As Char = Nothing
            Dim n As Integer = 0
            For Each c As Char In sql
                If quote <> Nothing Then
                    If c = quote Then quote = Nothing
                    sb.Append(c)
                ElseIf c = "'"c OrElse c = """"c Then
                    quote = c
                    sb.Append(c)
                ElseIf c = "["c Then
                    quote = "]"c
                    sb.Append(c)
                ElseIf c = "?"c Then
                    sb.Append("@p").Append(n)
                    n += 1
                Else
                    sb.Append(c)
                End If
            Next
            Return sb.ToString()
        End Function

    End Module

End Namespace
