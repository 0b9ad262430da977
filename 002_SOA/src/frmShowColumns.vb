''' <summary>
''' Lets the user choose which columns of the customer grid on g_frmCustomer are shown. On load, it
''' fills a checked list with one readable label per grid column from index 1 onward, and each item
''' starts checked if its column is visible. OK writes the check states back to the grid by
''' position. Column 0 is never listed or changed. Closing the form clears the shared
''' ShowColumnsForm reference.
''' </summary>
Public Class frmShowColumns
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Form_CLosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        'removes reference
        ShowColumnsForm = Nothing
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Applies the choices but leaves the form open. Only Cancel or the close box closes it,
        ' and neither undoes changes already applied.
        Call UpdateColumns()
    End Sub

    Private Sub frmShowColumns_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'initialize the NicePanel Size, color, style, etc
        SetupNicePanel(Me.NicePanel1)
        'populate the CheckedBoxList with columns in Ihe grid
        Me.PopulateColumnList()
    End Sub
    'fills Ihe list with columns from Ihe grid
    Private Sub PopulateColumnList()
        Dim stName As String, bVisible As Boolean
        Dim v As Integer = 1

        ' Reads the current visibility straight from the grid, so each check box reflects the
        ' grid's state at the moment the form loads.
        For v = 1 To g_frmCustomer.vsfGrid.Cols.Count - 1
            stName = g_frmCustomer.vsfGrid.Cols(v).Name
            bVisible = g_frmCustomer.vsfGrid.Cols(v).Visible
            ' A column whose name matches none of these cases adds no item. That would shift the
            ' positional pairing that UpdateColumns relies on.
            Select Case stName
                Case "CustomerName"
                    clbColumns.Items.Add("Name", bVisible)
                Case "CustomerCompany"
                    clbColumns.Items.Add("Company", bVisible)
                Case "CustomerSOAID"
                    clbColumns.Items.Add("Customer ID", bVisible)
                Case "CustomerEmail"
                    clbColumns.Items.Add("Email", bVisible)
                Case "CustomerSoftware"
                    clbColumns.Items.Add("Software", bVisible)
                Case "CustomerAddress"
                    clbColumns.Items.Add("Address", bVisible)
                Case "CustomerCity"
                    clbColumns.Items.Add("City", bVisible)
                Case "CustomerProvince"
                    clbColumns.Items.Add("State", bVisible)
                Case "CustomerZip"
                    clbColumns.Items.Add("Zip", bVisible)
                Case "CustomerCountry"
                    clbColumns.Items.Add("Country", bVisible)
                Case "CustomerPhone"
                    clbColumns.Items.Add("Phone", bVisible)
                Case "CustomerFax"
                    clbColumns.Items.Add("Fax", bVisible)
                Case "CustomerOrderID"
                    clbColumns.Items.Add("Order ID", bVisible)
                Case "CustomerPurchaseStatus"
                    clbColumns.Items.Add("Status", bVisible)
                Case "CustomerPurchaseMethord"
                    clbColumns.Items.Add("Registration Methord", bVisible)
                Case "CustomerPurchaseDate"
                    clbColumns.Items.Add("Registration Date", bVisible)
                Case "CustomerLicenseQuantity"
                    clbColumns.Items.Add("Number of License Copies", bVisible)
                Case "CustomerSoftwareUniqueID"
                    clbColumns.Items.Add("Hardware ID", bVisible)
                Case "CustomerSoftwareLicenseKey"
                    clbColumns.Items.Add("Registration Key", bVisible)
                Case "CustomerSoftwarePrice"
                    clbColumns.Items.Add("Price($)", bVisible)
            End Select
        Next
    End Sub

    'Purpose:  Shows or hides the columns in vsfGrid
    '          as checked in the CheckedListBox.
    Private Sub UpdateColumns()
        Dim bVisible As Boolean
        Dim i As Integer = 1

        ' List item i-1 is paired with grid column i. For example, item 0 drives column 1 and item
        ' 2 drives column 3. This holds only when every column from 1 onward added exactly one
        ' item, in grid order.
        For i = 1 To g_frmCustomer.vsfGrid.Cols.Count - 1
            bVisible = clbColumns.GetItemChecked(i - 1)
            g_frmCustomer.vsfGrid.Cols(i).Visible = bVisible
        Next
    End Sub
End Class
