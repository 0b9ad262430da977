Public Class StartupTests

    ''' <summary>
    ''' Opens the main window on a database made from SOA.sql with two products, as Sub Main does
    ''' after its checks, and reads the product tree that the window docks.
    ''' </summary>
    <Fact>
    Public Sub MainWindowListsTheProductsOfTheDatabase()
        Dim dbPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SOA.dbs")
        Dim products As New List(Of String)
        Dim failure As Exception = Nothing

        CreateDatabase(dbPath)
        For Each name As String In New String() {"Order Desk", "Bug Tracker"}
            Execute("INSERT INTO tblSoftware (SoftwareName) VALUES (@name)", name)
        Next

        Dim ui As New Thread(
            Sub()
                AddHandler Application.ThreadException, Sub(sender, e) If failure Is Nothing Then failure = e.Exception
                Try
                    ' The connection class is the program's own System.Data.OleDb stand-in, whose full
                    ' name the framework's System.Data also has, so it is made from the field's type.
                    cnSOA = Activator.CreateInstance(GetType(Common.Globals).GetField("cnSOA").FieldType)
                    cnSOA.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source = " & dbPath
                    cnSOA.Open()
                    g_frmMain = New frmMain
                    g_frmMain.Show()
                    Application.DoEvents()
                    For Each node As TreeNode In goFrmExplorer.trvSoftware.Nodes
                        products.Add(node.Text)
                    Next
                    ' Disposed, not closed: on closing, the window copies SOA.dbs beside the running
                    ' program, which here is the test host.
                    g_frmMain.Dispose()
                    cnSOA.Close()
                Catch ex As Exception
                    If failure Is Nothing Then failure = ex
                End Try
            End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ui.Join()

        Assert.Null(failure)
        Assert.Equal(New String() {"Bug Tracker", "Order Desk"}, products.OrderBy(Function(p) p).ToArray())
    End Sub

End Class
