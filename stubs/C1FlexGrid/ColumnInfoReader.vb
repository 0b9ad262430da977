' Part of the C1FlexGrid stand-in: reads the designer's ColumnInfo string
' ("count,fixed,...,Columns:index{Key:Value;...}<Tab>index{...}<Tab>") into the grid's columns.
' Width, Name, Caption, Visible and Format are applied; the other keys are style settings.
Namespace C1.Win.C1FlexGrid

    Friend Module ColumnInfoReader

        Friend Sub Apply(ByVal grid As C1FlexGrid, ByVal info As String)
            Dim pos As Integer = info.IndexOf("Columns:")
            Dim head As String() = If(pos < 0, info, info.Substring(0, pos)).Split(","c)
            grid.Cols.Count = CInt(head(0))
            grid.Cols.Fixed = CInt(head(1))
            If pos < 0 Then Return
            For Each spec As String In info.Substring(pos + 8).Split(ChrW(9))
                Dim open As Integer = spec.IndexOf("{"c)
                If open < 0 Then Continue For
                Dim col As Column = grid.Cols(CInt(spec.Substring(0, open)))
                For Each pair As KeyValuePair(Of String, String) In Pairs(spec.Substring(open + 1, spec.LastIndexOf("}"c) - open - 1))
                    Select Case pair.Key
                        Case "Width" : col.Width = CInt(pair.Value)
                        Case "Name" : col.Name = pair.Value
                        Case "Caption" : col.Caption = pair.Value
                        Case "Visible" : col.Visible = CBool(pair.Value)
                        Case "Format" : col.Format = pair.Value
                    End Select
                Next
            Next
            grid.ApplyColumnLayout()
        End Sub

        ' Splits "Key:Value;Key:""quoted;value"";" into pairs, quotes removed.
        Private Function Pairs(ByVal body As String) As List(Of KeyValuePair(Of String, String))
            Dim result As New List(Of KeyValuePair(Of String, String))
            Dim i As Integer = 0
            Do While i < body.Length
                Dim colon As Integer = body.IndexOf(":"c, i)
                If colon < 0 Then Exit Do
                Dim key As String = body.Substring(i, colon - i)
                Dim value As String
                If colon + 1 < body.Length AndAlso body(colon + 1) = """"c Then
                    Dim close As Integer = body.IndexOf(""""c, colon + 2)
                    value = body.Substring(colon + 2, close - colon - 2)
                    i = close + 2
                Else
                    Dim semi As Integer = body.IndexOf(";"c, colon)
                    If semi < 0 Then semi = body.Length
                    value = body.Substring(colon + 1, semi - colon - 1)
                    i = semi + 1
                End If
                result.Add(New KeyValuePair(Of String, String)(key, value))
            Loop
            Return result
        End Function

    End Module

End Namespace
