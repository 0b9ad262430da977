Imports System.Data.OleDb

''' <summary>
''' Customer list of the current software (g_lngCurrentSoftware). Column 0 holds the hidden
''' CustomerID; every other column is named after the tblCustomer field it shows, as frmShowColumns
''' expects.
''' </summary>
Public Class frmCustomer

    Private Sub frmCustomer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetupNicePanel(NicePanel1)
        SetGridLayout(vsfGrid)
        SetColumnWidth(Me, vsfGrid)

        DoGetCustomers()
    End Sub

    Private Sub frmCustomer_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' The toolbar shows only while this form is active.
        g_frmMain.DotNetBarManager1.Bars("ToolBar_Users").Visible = True
    End Sub

    Private Sub frmCustomer_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        g_frmMain.DotNetBarManager1.Bars("ToolBar_Users").Visible = False
    End Sub

    Private Sub frmCustomer_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        g_frmCustomer = Nothing
    End Sub

    ''' <summary>
    ''' Reloads every customer of the current software, in CustomerID order, below the header row.
    ''' </summary>
    Private Sub DoGetCustomers()
        Dim cmdTemp As OleDbCommand
        Dim rdrTemp As OleDbDataReader
        Dim strSoftware As String
        Dim row As Integer, i As Integer

        ' All rows belong to the current software, so its name is read once.
        strSoftware = Software_GetSoftwareNameByID(g_lngCurrentSoftware)

        cmdTemp = New OleDbCommand("SELECT * FROM tblCustomer WHERE SoftwareID=? ORDER BY CustomerID", cnSOA)
        cmdTemp.Parameters.Add("@SoftwareID", OleDbType.Integer).Value = g_lngCurrentSoftware
        rdrTemp = cmdTemp.ExecuteReader()

        With vsfGrid
            .Rows.Count = 1
            Do While rdrTemp.Read()
                .Rows.Add()
                row = .Rows.Count - 1
                For i = 0 To .Cols.Count - 1
                    If .Cols(i).Name = "CustomerSoftware" Then
                        .Item(row, i) = strSoftware
                    Else
                        .Item(row, i) = rdrTemp(.Cols(i).Name)
                    End If
                Next
            Loop
        End With

        rdrTemp.Close()
        cmdTemp = Nothing
        rdrTemp = Nothing
    End Sub

    ''' <summary>
    ''' Selects the row holding the given CustomerID, if the list shows it.
    ''' </summary>
    Private Sub DoSelectCustomer(ByVal lngCustomerID As Long)
        Dim row As Integer

        row = vsfGrid.FindRow(CStr(lngCustomerID), 1, vsfGrid.Cols("CustomerID").Index, False, True, False)
        If row > 0 Then vsfGrid.Select(row, 0)
    End Sub

    Public Sub DoAddCustomer(ByVal lngCustomerID As Long)
        DoGetCustomers()
        DoSelectCustomer(lngCustomerID)
    End Sub

    ''' <summary>
    ''' Called after every update. A customer moved to another software drops out of the list.
    ''' </summary>
    Public Sub DoUpdateCustomer(ByVal lngCustomerID As Long)
        DoGetCustomers()
        DoSelectCustomer(lngCustomerID)
    End Sub

    Public Sub DoNewCustomer()
        g_frmCustomerDetails = New frmCustomerDetails
        g_frmCustomerDetails.Text = "New Customer"
        ' The add-mode flag is set before ShowDialog, so the dialog loads in add mode.
        glbCustomerDetail = True
        g_frmCustomerDetails.mlngCustomerID = 0
        g_frmCustomerDetails.ShowDialog()
    End Sub

    Public Sub DoEditUser(ByVal lngCustomerID As Long)
        g_frmCustomerDetails = New frmCustomerDetails
        g_frmCustomerDetails.Text = "Edit Customer"
        glbCustomerDetail = False
        g_frmCustomerDetails.mlngCustomerID = lngCustomerID
        g_frmCustomerDetails.DoGetCustomer(lngCustomerID)
        ' Modal, so this call returns only after the editor closes.
        g_frmCustomerDetails.ShowDialog()
    End Sub

    Public Sub DoDeleteCustomer()
        Dim cmdDelete As OleDbCommand
        Dim row As Integer
        Dim intYesNo As Integer

        row = vsfGrid.RowSel
        ' Row 0 is the header, so there is no selected customer.
        If row <= 0 Then Exit Sub

        intYesNo = MessageBox.Show("Are you sure to delete selected customer?", "Software and Order Administration", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If intYesNo = MsgBoxResult.No Then Exit Sub

        cmdDelete = New OleDbCommand("DELETE FROM tblCustomer WHERE CustomerID=?", cnSOA)
        cmdDelete.Parameters.Add("@CustomerID", OleDbType.Integer).Value = vsfGrid.Item(row, vsfGrid.Cols("CustomerID").Index)
        cmdDelete.ExecuteNonQuery()
        cmdDelete = Nothing

        vsfGrid.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' Opens the Email window with the customers selected in this list as recipients.
    ''' </summary>
    Public Sub DoSendEmail()
        If g_frmEmail Is Nothing Then
            g_frmEmail = New frmEmail
            g_frmEmail.MdiParent = g_frmMain
            g_frmEmail.Show()
        End If
        g_frmEmail.cmbRecipient.SelectedIndex = g_frmEmail.cmbRecipient.FindStringExact("Current Selected Customers")
        g_frmEmail.Activate()
    End Sub

    Private Sub vsfGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsfGrid.DoubleClick
        Dim row As Integer

        row = vsfGrid.MouseRow
        ' MouseRow is 0 on the header and -1 outside any row.
        If row < 1 Then Exit Sub

        DoEditUser(vsfGrid.Item(row, vsfGrid.Cols("CustomerID").Index))
    End Sub

    Private Sub mnuShowColumns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowColumns.Click
        ShowColumnsForm = New frmShowColumns
        ShowColumnsForm.ShowDialog()
    End Sub

End Class
