' Shows registered sales either as a grid of monthly totals per year and product or as a chart
' with one series per year, for the current product or for all of them. The main form's stat
' toolbar drives it: its menu items choose table or chart, and its combos choose the product scope
' and the year. DoStatRefresh reads those settings and dispatches to DoStat or DoChart. Both read
' the same rows from GetSales over the shared connection. The grid and the chart share one spot,
' and whichever was filled last is made visible.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports DevComponents.DotNetBar

Public Class frmStat
	Inherits System.Windows.Forms.Form

	Private Sub frmStat_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Sized first so the grid and chart have their bounds before any data is shown.
        Call ResizeForm(Me)

        ' Table mode is the start state, so DoStatRefresh below takes the grid branch.
        CType(g_frmMain.DotNetBarManager1.GetItem("mnuStatTable"), ButtonItem).Checked = True
        CType(g_frmMain.DotNetBarManager1.GetItem("mnuStatChart"), ButtonItem).Checked = False

        ' The year list must be filled before index 0 can be selected on it.
        Call LoadStatYear()

		With CType(g_frmMain.DotNetBarManager1.Bars("ToolBar_Stat").Items("cmbStatSoftware"), ComboBoxItem)
			.SelectedIndex = 0
		End With
		
		With CType(g_frmMain.DotNetBarManager1.Bars("ToolBar_Stat").Items("cmbStatYear"), ComboBoxItem)
			.SelectedIndex = 0
			' The year only matters to the chart, so the combo starts disabled in table mode.
			.Enabled = False
		End With

		With chartStat
			.Data.UseMinMax = True
			.Data.ZeroAligned = True
		End With

        Call DoStatRefresh()

        Call SetGridLayout(vsfGrid, "frmStat")
    End Sub

	Private Sub frmStat_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		' The stat toolbar is shown only while this form is active.
		g_frmMain.DotNetBarManager1.Bars("ToolBar_Stat").Visible = True
	End Sub
	
	Private Sub frmStat_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		g_frmMain.DotNetBarManager1.Bars("ToolBar_Stat").Visible = False
	End Sub
	
	Private Sub frmStat_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Clears the global reference so a later request creates a new form instead of reusing the
        ' closed one.
        g_frmStat = Nothing
	End Sub

	''' <summary>
	''' Charts a single zero-value point labelled "No sales." with the legend hidden, so an empty
	''' selection still shows something.
	''' </summary>
	Private Sub SetDefaultStat()

		Dim oneRow As DataRow
		Dim graphDataTable As New DataTable("TextOnChart")
		
		graphDataTable.Columns.Add(New DataColumn("Year", GetType(String)))
		graphDataTable.Columns.Add(New DataColumn("ZeroValue", GetType(Double)))

		oneRow = graphDataTable.NewRow
		oneRow.Item("Year") = "No sales."
		oneRow.Item("ZeroValue") = 0
		graphDataTable.Rows.Add(oneRow)

		chartStat.Legend.Visible = False
        chartStat.Data.DataSource = graphDataTable
		chartStat.Data.DataBind()
		
		chartStat.Visible = True
		vsfGrid.Visible = False
		
	End Sub
	
	''' <summary>
	''' Fills the year combo with each distinct year of registered sales, followed by "All". Because
	''' the query orders by date, equal years arrive together, so comparing with the previous year
	''' is enough to add each year once. The first read always differs from the starting 0. Index 0
	''' is the oldest year, or "All" when there are no sales.
	''' </summary>
	Private Sub LoadStatYear()
        Dim cmdYear As OleDbCommand
		Dim yearReader As OleDbDataReader
		Dim yearHolder As Integer
		Dim cmbItem As ComboBoxItem
		
        cmdYear = New OleDbCommand("SELECT CustomerPurchaseDate FROM tblCustomer WHERE CustomerPurchaseStatus='Registered' ORDER BY CustomerPurchaseDate", cnSOA)
        yearReader = cmdYear.ExecuteReader
		yearHolder = 0
		
		cmbItem = CType(g_frmMain.DotNetBarManager1.GetItem("cmbStatYear"), ComboBoxItem)
		cmbItem.Items.Clear()
		
		Application.DoEvents()
		
		vsfGrid.Visible = True
		chartStat.Visible = False
		
		' A row count of 1 keeps only the header row, clearing old figures.
		vsfGrid.Rows.Count = 1

		Do While yearReader.Read
			If DatePart(DateInterval.Year, yearReader.Item("CustomerPurchaseDate")) <> yearHolder Then
				yearHolder = DatePart(DateInterval.Year, yearReader.Item("CustomerPurchaseDate"))
                cmbItem.Items.Add(CStr(yearHolder))
			End If
		Loop
		
		cmbItem.Items.Add("All")
		
		yearReader.Close()
		yearReader = Nothing
		cmdYear = Nothing
	End Sub
	
	Public Sub DoStatRefresh()

        Dim cmbComboItem As ComboBoxItem
        Dim cmbYearComboItem As ComboBoxItem
        Dim menuItem As ButtonItem

        cmbComboItem = CType(g_frmMain.DotNetBarManager1.Bars("ToolBar_Stat").Items("cmbStatSoftware"), ComboBoxItem)

        menuItem = CType(g_frmMain.DotNetBarManager1.GetItem("mnuStatTable"), ButtonItem)

        ' A checked table item means grid mode; otherwise the chart is drawn for the selected
        ' year. A software text other than these two strings draws nothing.
        If menuItem.Checked = True Then
            If cmbComboItem.SelectedItem.Text = "Current Software" Then
                DoStat(g_lngCurrentSoftware)
            End If

            If cmbComboItem.SelectedItem.Text = "All Software" Then
                DoStatAll()
            End If
        Else
            cmbYearComboItem = CType(g_frmMain.DotNetBarManager1.GetItem("cmbStatYear"), ComboBoxItem)

            If cmbComboItem.SelectedItem.Text = "Current Software" Then
                DoChart(g_lngCurrentSoftware, cmbYearComboItem.SelectedItem)
            End If

            If cmbComboItem.SelectedItem.Text = "All Software" Then
                DoChartAll(cmbYearComboItem.SelectedItem)
            End If
        End If


	End Sub

    ''' <summary>
    ''' Fills the grid with one row per year and product: the registered sales of each month and
    ''' the year's sub total. lngSoftwareID 0 takes every product.
    ''' </summary>
    Public Sub DoStat(ByVal lngSoftwareID As Long)
        Dim rdrSales As OleDbDataReader
        ' Maps "year<TAB>product" to its grid row, so each pair gets exactly one row, created on
        ' its first sale.
        Dim gridRows As New Dictionary(Of String, Integer)
        Dim strYear As String
        Dim row As Integer, i As Integer

        rdrSales = GetSales(lngSoftwareID)

        With vsfGrid
            .Rows.Count = 1
            Do While rdrSales.Read()
                strYear = CStr(DatePart(DateInterval.Year, rdrSales("CustomerPurchaseDate")))
                If Not gridRows.TryGetValue(strYear & vbTab & rdrSales("SoftwareName"), row) Then
                    ' New rows get zeros in every month column and in Total so the additions below
                    ' start from a number. The grid must have columns keyed "Year", "Software",
                    ' "1" to "12" and "Total".
                    .Rows.Add()
                    row = .Rows.Count - 1
                    gridRows.Add(strYear & vbTab & rdrSales("SoftwareName"), row)
                    .Item(row, .Cols("Year").Index) = strYear
                    .Item(row, .Cols("Software").Index) = rdrSales("SoftwareName")
                    For i = 1 To 12
                        .Item(row, .Cols(CStr(i)).Index) = 0
                    Next
                    .Item(row, .Cols("Total").Index) = 0
                End If
                ' The month number picks the column by its key. Example: sales of 10 and 15 in
                ' March 2020 of one product both go to that row's column "3", leaving it and Total
                ' at 25.
                i = .Cols(CStr(DatePart(DateInterval.Month, rdrSales("CustomerPurchaseDate")))).Index
                .Item(row, i) = .Item(row, i) + rdrSales("CustomerSoftwarePrice")
                .Item(row, .Cols("Total").Index) = .Item(row, .Cols("Total").Index) + rdrSales("CustomerSoftwarePrice")
            Loop
        End With

        rdrSales.Close()
        rdrSales = Nothing

        vsfGrid.Visible = True
        chartStat.Visible = False
    End Sub

    Public Sub DoStatAll()
        DoStat(0)
    End Sub

    ''' <summary>
    ''' Shows the chart of the registered sales of strYear ("All": of every year): one series per
    ''' year (per year and product when lngSoftwareID is 0, which takes every product) with a value
    ''' per month, or the "No sales." chart when there are none.
    ''' </summary>
    Public Sub DoChart(ByVal lngSoftwareID As Long, ByVal strYear As String)
        Dim rdrSales As OleDbDataReader
        Dim graphDataTable As New DataTable("Sales")
        Dim oneRow As DataRow
        Dim strLabel As String
        Dim i As Integer

        graphDataTable.Columns.Add(New DataColumn("Year", GetType(String)))
        ' Year is the primary key so Rows.Find can locate an existing series by its label.
        graphDataTable.PrimaryKey = New DataColumn() {graphDataTable.Columns("Year")}
        For i = 1 To 12
            ' Month columns follow Year, so month i sits at column index i, which the summing
            ' below relies on. The default of 0 fills every month of a new row.
            graphDataTable.Columns.Add(MonthName(i, True), GetType(Double)).DefaultValue = 0
        Next

        rdrSales = GetSales(lngSoftwareID)

        Do While rdrSales.Read()
            strLabel = CStr(DatePart(DateInterval.Year, rdrSales("CustomerPurchaseDate")))
            ' The year is compared as text, so strYear must be the year's digits or "All".
            If strYear = "All" Or strYear = strLabel Then
                ' With all products, the label gets the product name, giving one series per year
                ' and product, such as "2021 Name".
                If lngSoftwareID = 0 Then strLabel = strLabel & " " & rdrSales("SoftwareName")
                oneRow = graphDataTable.Rows.Find(strLabel)
                If oneRow Is Nothing Then oneRow = graphDataTable.Rows.Add(strLabel)
                i = DatePart(DateInterval.Month, rdrSales("CustomerPurchaseDate"))
                ' Example: a July 2021 sale of 30 adds 30 to column 7 of its row.
                oneRow.Item(i) = oneRow.Item(i) + rdrSales("CustomerSoftwarePrice")
            End If
        Loop

        rdrSales.Close()
        rdrSales = Nothing

        ' No matching sale leaves the table empty, which is shown with the "No sales." chart
        ' instead.
        If graphDataTable.Rows.Count = 0 Then
            SetDefaultStat()
            Exit Sub
        End If

        chartStat.Legend.Visible = True
        chartStat.Data.DataSource = graphDataTable
        chartStat.Data.DataBind()

        chartStat.Visible = True
        vsfGrid.Visible = False
    End Sub

    Public Sub DoChartAll(ByVal strYear As String)
        DoChart(0, strYear)
    End Sub

    ' The registered sales of one product (of every product for 0) with the product's name,
    ' oldest first.
    Private Function GetSales(ByVal lngSoftwareID As Long) As OleDbDataReader
        Dim cmdTemp As New OleDbCommand
        Dim strSQL As String

        strSQL = "SELECT tblSoftware.SoftwareName, tblCustomer.CustomerPurchaseDate, tblCustomer.CustomerSoftwarePrice " & _
            "FROM tblCustomer INNER JOIN tblSoftware ON tblCustomer.SoftwareID = tblSoftware.SoftwareID " & _
            "WHERE tblCustomer.CustomerPurchaseStatus='Registered'"
        If lngSoftwareID <> 0 Then
            strSQL = strSQL & " AND tblCustomer.SoftwareID=?"
            cmdTemp.Parameters.Add("@SoftwareID", OleDbType.Integer).Value = lngSoftwareID
        End If

        cmdTemp.CommandText = strSQL & " ORDER BY tblCustomer.CustomerPurchaseDate"
        cmdTemp.Connection = cnSOA
        Return cmdTemp.ExecuteReader()
    End Function
	
	Private Sub ResizeForm(ByVal frm As Form)
		' The panel fills the form and the grid and the chart fill the panel. They are sized here
		' rather than by their anchors alone, which a hidden control does not follow on Mono.
		NicePanel1.SetBounds(0, 0, frm.ClientSize.Width, frm.ClientSize.Height)
		' An 8-pixel margin is left inside the panel on each side.
		vsfGrid.SetBounds(8, 8, NicePanel1.Width - 16, NicePanel1.Height - 16)
		' The chart copies the grid's bounds so both occupy the same place and switching between
		' them keeps the layout.
		chartStat.Bounds = vsfGrid.Bounds
	End Sub
	
	Private Sub frmStat_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		' Called on every resize to keep the panel, grid and chart sized to the form.
		Call ResizeForm(Me)
	End Sub
	
	Private Sub vsfGrid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsfGrid.Click
		
	End Sub
	
End Class
