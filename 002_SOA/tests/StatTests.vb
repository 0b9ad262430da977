''' <summary>
''' The sales statistics of frmStat over a database made from SOA.sql with two products and
''' registered sales in 2022 and 2024 (and a trial customer, which is no sale).
''' </summary>
<Collection("SOA program")>
Public Class StatTests

    <Fact>
    Public Sub TableShowsEachMonthAndTheYearTotalPerYearAndProduct()
        RunStat(Sub(stat As frmStat)
                    ' Fills the grid with one row per year and product.
                    stat.DoStatAll()

                    ' Each row holds the year, the product, 12 months and the total. Order Desk in
                    ' 2022 has January 100 + 50.5 = 150.5 and March 200, for 350.5; Bug Tracker's
                    ' 75 falls in March; 2024 has only Order Desk's June 120, because the Trial
                    ' customer's 80 does not count as a sale.
                    Assert.Equal({"2022|Order Desk|150.5|0|200|0|0|0|0|0|0|0|0|0|350.5",
                                  "2022|Bug Tracker|0|0|75|0|0|0|0|0|0|0|0|0|75",
                                  "2024|Order Desk|0|0|0|0|0|120|0|0|0|0|0|0|120"}, GridRows(stat))
                End Sub)
    End Sub

    <Fact>
    Public Sub ChartBindsTheMonthsOfTheChosenYear()
        RunStat(Sub(stat As frmStat)
                    ' Product 1 for 2022 gives one table row: the year, then the 12 monthly sums.
                    stat.DoChart(1, "2022")

                    Dim table As DataTable = CType(stat.chartStat.Data.DataSource, DataTable)
                    Assert.Equal(1, table.Rows.Count)
                    Assert.Equal({"2022", "150.5", "0", "200", "0", "0", "0", "0", "0", "0", "0", "0", "0"},
                                 table.Rows(0).ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)).ToArray())
                    Assert.True(stat.chartStat.Visible)
                End Sub)
    End Sub

    <Fact>
    Public Sub ChartOfAYearWithoutSalesSaysNoSales()
        RunStat(Sub(stat As frmStat)
                    ' Product 2 has only the Trial customer in 2024, so it has no sales that year,
                    ' and the table holds one row whose Year reads "No sales.".
                    stat.DoChart(2, "2024")

                    Dim table As DataTable = CType(stat.chartStat.Data.DataSource, DataTable)
                    Assert.Equal({"No sales."}, table.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Year"))).ToArray())
                End Sub)
    End Sub

    ' Makes the database, opens the program's connection and frmStat on it (as the product tree
    ' does) and runs body on an STA thread.
    Private Sub RunStat(ByVal body As Action(Of frmStat))
        CreateDatabase()
        ' Inserted in this order, the products are SoftwareID 1 and 2, the IDs used in the
        ' customer rows and DoChart.
        Execute("INSERT INTO tblSoftware (SoftwareName) VALUES ('Order Desk'), ('Bug Tracker')")
        Execute("INSERT INTO tblCustomer (SoftwareID,CustomerPurchaseStatus,CustomerPurchaseDate,CustomerSoftwarePrice) VALUES " &
                "(1,'Registered','2022-01-15 00:00:00',100), (1,'Registered','2022-01-20 00:00:00',50.5), " &
                "(1,'Registered','2022-03-02 00:00:00',200), (2,'Registered','2022-03-10 00:00:00',75), " &
                "(1,'Registered','2024-06-01 00:00:00',120), (2,'Trial','2024-06-30 00:00:00',80)")

        RunSta(Sub()
                   OpenConnection()
                   ' Makes Order Desk the current product, as it would be when the tree opens
                   ' frmStat.
                   g_lngCurrentSoftware = 1
                   g_frmMain = New frmMain
                   ' frmMain is created but never shown; the cleanup disposes it.
                   g_frmStat = New frmStat
                   g_frmStat.Show()
                   body(g_frmStat)
               End Sub,
               Sub()
                   If g_frmStat IsNot Nothing Then g_frmStat.Close()
                   g_frmMain.Dispose()
                   If cnSOA IsNot Nothing Then cnSOA.Close()
                   File.Delete(DbPath)
               End Sub, "the form did not finish in time")
    End Sub

    ' The grid's data rows, their cells (hidden column 0 left out) joined by "|".
    Private Function GridRows(ByVal stat As frmStat) As String()
        Dim result As New List(Of String)
        ' Row 0 is the header and column 0 is hidden, so both loops start at 1.
        For r As Integer = 1 To stat.vsfGrid.Rows.Count - 1
            Dim cells As New List(Of String)
            For c As Integer = 1 To stat.vsfGrid.Cols.Count - 1
                ' The invariant culture writes 150.5 with a dot whatever the machine's locale is,
                ' matching the expected strings.
                cells.Add(Convert.ToString(stat.vsfGrid(r, c), Globalization.CultureInfo.InvariantCulture))
            Next
            result.Add(String.Join("|", cells))
        Next
        Return result.ToArray()
    End Function

End Class
