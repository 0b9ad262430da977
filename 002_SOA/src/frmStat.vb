Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports DevComponents.DotNetBar

Public Class frmStat
	Inherits System.Windows.Forms.Form

	Private Sub frmStat_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call ResizeForm(Me)

        ' Table view starts checked, so the first DoStatRefresh fills the grid, not the chart.
        CType(frmMDI.DotNetBarManager1.GetItem("mnuStatTable"), ButtonItem).Checked = True
        CType(frmMDI.DotNetBarManager1.GetItem("mnuStatChart"), ButtonItem).Checked = False

        Call LoadStatYear()

		With CType(frmMDI.DotNetBarManager1.Bars("ToolBar_Stat").Items("cmbStatSoftware"), ComboBoxItem)
			.SelectedIndex = 0
		End With
		
		' Must follow LoadStatYear, which clears the items. Index 0 is the earliest year, or "All"
		' when there are none.
		With CType(frmMDI.DotNetBarManager1.Bars("ToolBar_Stat").Items("cmbStatYear"), ComboBoxItem)
			.SelectedIndex = 0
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
		' The toolbar shows only while this form is active.
		frmMDI.DotNetBarManager1.Bars("ToolBar_Stat").Visible = True
	End Sub
	
	Private Sub frmStat_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		frmMDI.DotNetBarManager1.Bars("ToolBar_Stat").Visible = False
	End Sub
	
	Private Sub frmStat_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Me_Stat = Nothing
	End Sub

	Private Sub SetDefaultStat()

		Dim oneRow As DataRow
		Dim graphDataTable As New DataTable("TextOnChart")
		
		graphDataTable.Columns.Add(New DataColumn("Year", GetType(String)))
		graphDataTable.Columns.Add(New DataColumn("ZeroValue", GetType(Double)))

		' One zero-valued row labelled "No sales." gives the chart something to draw when there is
		' no data.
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
	
	Private Sub LoadStatYear()
        Dim rdo As OleDbCommand
		Dim yearReader As OleDbDataReader
		Dim yearHolder As Integer
		Dim cmbItem As ComboBoxItem
		
        rdo = New OleDbCommand("SELECT CustomerPurchaseDate FROM tblCustomer WHERE CustomerPurchaseStatus='Registered' ORDER BY CustomerPurchaseDate", CNSOA)
        yearReader = rdo.ExecuteReader
		yearHolder = 0
		
		cmbItem = CType(frmMDI.DotNetBarManager1.GetItem("cmbStatYear"), ComboBoxItem)
		cmbItem.Items.Clear()
		
		Application.DoEvents()
		
		vsfGrid.Visible = True
		chartStat.Visible = False
		
		' Keeps only the header row.
		vsfGrid.Rows.Count = 1

		Do While yearReader.Read
			' Rows arrive in date order, so comparing with the previous year adds each year once,
			' ascending. 0 never equals a real year, so the first row always adds one.
			If DatePart(DateInterval.Year, yearReader.Item("CustomerPurchaseDate")) <> yearHolder Then
				yearHolder = DatePart(DateInterval.Year, yearReader.Item("CustomerPurchaseDate"))
                cmbItem.Items.Add(CStr(yearHolder))
			End If
		Loop
		
		' "All" always goes last, so with no registered customers it is the only item, at index 0.
		cmbItem.Items.Add("All")
		
		yearReader.Close()
		yearReader = Nothing
		rdo = Nothing
	End Sub
	
	Public Sub DoStatRefresh()

        Dim cmbComboItem As ComboBoxItem
        Dim cmbYearComboItem As ComboBoxItem
        Dim menuItem As ButtonItem

        cmbComboItem = CType(frmMDI.DotNetBarManager1.Bars("ToolBar_Stat").Items("cmbStatSoftware"), ComboBoxItem)

        menuItem = CType(frmMDI.DotNetBarManager1.GetItem("mnuStatTable"), ButtonItem)

        ' The table path ignores the year combo. The software text must match exactly; any other
        ' text refreshes nothing.
        If menuItem.Checked = True Then
            If cmbComboItem.SelectedItem.Text = "Current Software" Then
                DoStat(CurrentSoftwareID)
            End If

            If cmbComboItem.SelectedItem.Text = "All Software" Then
                DoStatAll()
            End If
        Else
            cmbYearComboItem = CType(frmMDI.DotNetBarManager1.GetItem("cmbStatYear"), ComboBoxItem)

            If cmbComboItem.SelectedItem.Text = "Current Software" Then
                DoChart(CurrentSoftwareID, cmbYearComboItem.SelectedItem)
            End If

            If cmbComboItem.SelectedItem.Text = "All Software" Then
                DoChartAll(cmbYearComboItem.SelectedItem)
            End If
        End If


	End Sub
	
	Private Sub vsfGrid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles vsfGrid.Click
		
	End Sub
	
End Class
