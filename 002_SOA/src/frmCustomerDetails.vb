''' <summary>
''' Edits one tblCustomer row on the connection cnSOA, in add mode when glbCustomerDetail is True
''' and in edit mode otherwise. In add mode, Load proposes today's date and a new date-based SOA ID,
''' and Apply or OK run DoInsertCustomer, which stores the new row's key in mlngCustomerID. In edit
''' mode, DoGetCustomer fills the controls and DoUpdateCustomer writes back the row whose key is in
''' mlngCustomerID. After each save, g_frmCustomer is told through DoAddCustomer or
''' DoUpdateCustomer. subGetSoftware fills a software-name combo and an ID combo side by side, the
''' name combo drives the ID combo by index, and the ID text is what gets stored.
''' </summary>
Public Class frmCustomerDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key of the row being edited. DoInsertCustomer sets it to the new row's key, and
    ''' DoUpdateCustomer builds both its SELECT and UPDATE from it. DoGetCustomer does not set it,
    ''' so a caller that loads a row for editing must also assign it before any save.
    ''' </summary>
    Public mlngCustomerID As Long

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region " Form Procedures "

    ''' <summary>
    ''' Builds a new row against the table schema, saves it through the adapter's InsertCommand,
    ''' then reads back the new key. The schema comes from filling the adapter with SELECT *, which
    ''' also loads every existing customer row.
    ''' </summary>
    Private Sub DoInsertCustomer()
        Dim cmdInsert As OleDb.OleDbDataAdapter
        Dim recInsert As New DataSet
        Dim rowInsert As DataRow, lngSoftwareID As Long

        cmdInsert = New OleDb.OleDbDataAdapter("SELECT * FROM tblCustomer", _
            cnSOA)
        ' OleDb binds ? placeholders by position, not by name, so the parameters below must be
        ' added in exactly the order of this column list; moving one shifts values into the wrong
        ' columns.
        cmdInsert.InsertCommand = New OleDb.OleDbCommand( _
            "INSERT INTO tblCustomer (CustomerName,CustomerCompany," & _
            "CustomerSOAID,CustomerEmail," & _
            "SoftwareID,CustomerSendNewsletter," & _
            "CustomerAddress,CustomerCity,CustomerProvince,CustomerZip,CustomerCountry," & _
            "CustomerPhone,CustomerFax,CustomerMemo,CustomerOrderID," & _
            "CustomerPurchaseStatus,CustomerPurchaseMethord," & _
            "CustomerPurchaseDate,CustomerLicenseQuantity,CustomerPurchaseMemo," & _
            "CustomerSoftwareUniqueID,CustomerSoftwareLicenseKey," & _
            "CustomerSoftwarePrice) " & _
            "VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", cnSOA)
        ' The fourth argument is the source column: when Update runs, each parameter takes its
        ' value from the DataRow column of that name.
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerName", OleDb.OleDbType.VarChar, 50, "CustomerName")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerCompany", OleDb.OleDbType.VarChar, 100, "CustomerCompany")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerSOAID", OleDb.OleDbType.VarChar, 50, "CustomerSOAID")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerEmail", OleDb.OleDbType.VarChar, 50, "CustomerEmail")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@SoftwareID", OleDb.OleDbType.BigInt, 8, "SoftwareID")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerSendNewsletter", OleDb.OleDbType.Boolean, 2, "CustomerSendNewsletter")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerAddress", OleDb.OleDbType.VarChar, 100, "CustomerAddress")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerCity", OleDb.OleDbType.VarChar, 50, "CustomerCity")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerProvince", OleDb.OleDbType.VarChar, 50, "CustomerProvince")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerZip", OleDb.OleDbType.VarChar, 20, "CustomerZip")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerCountry", OleDb.OleDbType.VarChar, 50, "CustomerCountry")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerPhone", OleDb.OleDbType.VarChar, 50, "CustomerPhone")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerFax", OleDb.OleDbType.VarChar, 50, "CustomerFax")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerMemo", OleDb.OleDbType.VarChar, 10000, "CustomerMemo")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerOrderID", OleDb.OleDbType.VarChar, 50, "CustomerOrderID")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerPurchaseStatus", OleDb.OleDbType.VarChar, 25, "CustomerPurchaseStatus")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerPurchaseMethord", OleDb.OleDbType.VarChar, 25, _
            "CustomerPurchaseMethord")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerPurchaseDate", OleDb.OleDbType.DBDate, 8, "CustomerPurchaseDate")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerLicenseQuantity", OleDb.OleDbType.BigInt, 8, "CustomerLicenseQuantity")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerPurchaseMemo", OleDb.OleDbType.VarChar, 10000, "CustomerPurchaseMemo")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerSoftwareUniqueID", OleDb.OleDbType.VarChar, 2000, "CustomerSoftwareUniqueID")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerSoftwareLicenseKey", OleDb.OleDbType.VarChar, 2000, "CustomerSoftwareLicenseKey")
        cmdInsert.InsertCommand.Parameters.Add( _
            "@CustomerSoftwarePrice", OleDb.OleDbType.Currency, 16, "CustomerSoftwarePrice")
        cmdInsert.Fill(recInsert, "tblCustomer")
        ' NewRow gives a detached row with the filled table's columns; nothing is sent until it is
        ' added to Rows and Update runs.
        rowInsert = recInsert.Tables("tblCustomer").NewRow

        rowInsert("CustomerName") = Trim(txtCustomerName.Text)
        rowInsert("CustomerCompany") = Trim(txtCustomerCompany.Text)
        rowInsert("CustomerSOAID") = Trim(txtCustomerSOAID.Text)
        rowInsert("CustomerEmail") = Trim(txtCustomerEmail.Text)

        ' The software ID is taken from the ID combo's text, not from the name combo; an empty or
        ' non-numeric text makes CLng throw before anything is written.
        lngSoftwareID = CLng(cmbSoftwareID.Text)
        rowInsert("SoftwareID") = lngSoftwareID
        rowInsert("CustomerSendNewsletter") = chkSendNewsletter.Checked

        rowInsert("CustomerAddress") = Trim(txtCustomerAddress.Text)
        rowInsert("CustomerCity") = Trim(txtCustomerCity.Text)
        rowInsert("CustomerProvince") = Trim(txtProvince.Text)
        rowInsert("CustomerZip") = Trim(txtCustomerZip.Text)
        rowInsert("CustomerCountry") = Trim(cmbCustomerCountry.Text)
        rowInsert("CustomerPhone") = Trim(txtCustomerPhone.Text)
        rowInsert("CustomerFax") = Trim(txtCustomerFax.Text)
        rowInsert("CustomerMemo") = Trim(txtCustomerMemo.Text)
        rowInsert("CustomerOrderID") = Trim(txtOrderID.Text)
        rowInsert("CustomerPurchaseStatus") = Trim(cmbCustomerStatus.Text)
        rowInsert("CustomerPurchaseMethord") = Trim(cmbPurchaseMethord.Text)
        rowInsert("CustomerPurchaseDate") = dtpPurchaseDate.Value
        ' A blank quantity is saved as 0, the column's default; on update the stored value stays
        ' as it was.
        rowInsert("CustomerLicenseQuantity") = 0
        If Trim(txtLicenseQuantity.Text) <> "" Then _
            rowInsert("CustomerLicenseQuantity") = CLng(txtLicenseQuantity.Text)
        rowInsert("CustomerPurchaseMemo") = Trim(txtPurchaseMemo.Text)
        rowInsert("CustomerSoftwareUniqueID") = Trim(txtCustomerSoftwareUniqueID.Text)
        rowInsert("CustomerSoftwareLicenseKey") = Trim(txtCustomerSoftwareLicenseKey.Text)
        ' Relies on txtTotalPrice_Validating having accepted a non-negative number; CDec on blank
        ' text throws.
        rowInsert("CustomerSoftwarePrice") = CDec(Trim(txtTotalPrice.Text))
        recInsert.Tables("tblCustomer").Rows.Add(rowInsert)

        ' The row is in the Added state, so Update runs InsertCommand once, for this row only.
        cmdInsert.Update(recInsert, "tblCustomer")
        ' The table is dropped so the next Fill builds a new table holding only the NewID column
        ' instead of merging it into the customer schema.
        recInsert.Tables.Remove("tblCustomer")
        ' The adapter is reused to read the highest CustomerID, which is taken as the key of the
        ' row just inserted.
        cmdInsert.SelectCommand.CommandText = _
            "SELECT MAX(CustomerID) AS NewID FROM tblCustomer"
        cmdInsert.Fill(recInsert, "tblCustomer")

        rowInsert = recInsert.Tables("tblCustomer").Rows(0)
        mlngCustomerID = rowInsert("NewID")

        ' The other form is told only when the row was saved under the current software; e.g. with
        ' g_lngCurrentSoftware 3 and the ID combo set to 5, the row is saved but DoAddCustomer is
        ' not called.
        If lngSoftwareID = g_lngCurrentSoftware Then
            g_frmCustomer.DoAddCustomer(mlngCustomerID)
        End If

        cmdInsert = Nothing
        recInsert = Nothing
    End Sub

    ''' <summary>
    ''' Reloads only the row keyed by mlngCustomerID, overwrites its columns from the controls and
    ''' lets Update send the change. If no row has that key, Rows(0) raises an exception and nothing
    ''' is written.
    ''' </summary>
    Private Sub DoUpdateCustomer()
        Dim cmdUpdate As OleDb.OleDbDataAdapter
        Dim recUpdate As New DataSet
        Dim rowUpdate As Object, lngSoftwareID As Long

        cmdUpdate = New OleDb.OleDbDataAdapter
        cmdUpdate.SelectCommand = New OleDb.OleDbCommand( _
            "SELECT * FROM tblCustomer WHERE CustomerID=" & mlngCustomerID, _
            cnSOA)
        ' The key is concatenated into the WHERE text, so only the SET placeholders are
        ' parameters, and they are bound by position in the order added below.
        cmdUpdate.UpdateCommand = New OleDb.OleDbCommand( _
            "UPDATE tblCustomer SET " & _
            "CustomerName=?,CustomerCompany=?,CustomerSOAID=?,CustomerEmail=?," & _
            "SoftwareID=?,CustomerSendNewsletter=?," & _
            "CustomerAddress=?,CustomerCity=?,CustomerProvince=?,CustomerZip=?,CustomerCountry=?," & _
            "CustomerPhone=?,CustomerFax=?,CustomerMemo=?,CustomerOrderID=?," & _
            "CustomerPurchaseStatus=?,CustomerPurchaseMethord=?," & _
            "CustomerPurchaseDate=?,CustomerLicenseQuantity=?,CustomerPurchaseMemo=?," & _
            "CustomerSoftwareUniqueID=?,CustomerSoftwareLicenseKey=?,CustomerSoftwarePrice=? " & _
            "WHERE CustomerID=" & mlngCustomerID, cnSOA)
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerName", OleDb.OleDbType.VarChar, 50, "CustomerName")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerCompany", OleDb.OleDbType.VarChar, 100, "CustomerCompany")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerSOAID", OleDb.OleDbType.VarChar, 50, "CustomerSOAID")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerEmail", OleDb.OleDbType.VarChar, 50, "CustomerEmail")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@SoftwareID", OleDb.OleDbType.BigInt, 8, "SoftwareID")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerSendNewsletter", OleDb.OleDbType.Boolean, 2, "CustomerSendNewsletter")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerAddress", OleDb.OleDbType.VarChar, 100, "CustomerAddress")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerCity", OleDb.OleDbType.VarChar, 50, "CustomerCity")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerProvince", OleDb.OleDbType.VarChar, 50, "CustomerProvince")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerZip", OleDb.OleDbType.VarChar, 20, "CustomerZip")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerCountry", OleDb.OleDbType.VarChar, 50, "CustomerCountry")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerPhone", OleDb.OleDbType.VarChar, 50, "CustomerPhone")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerFax", OleDb.OleDbType.VarChar, 50, "CustomerFax")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerMemo", OleDb.OleDbType.VarChar, 10000, "CustomerMemo")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerOrderID", OleDb.OleDbType.VarChar, 50, "CustomerOrderID")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerPurchaseStatus", OleDb.OleDbType.VarChar, 20, "CustomerPurchaseStatus")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerPurchaseMethord", OleDb.OleDbType.VarChar, 20, "CustomerPurchaseMethord")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerPurchaseDate", OleDb.OleDbType.DBDate, 8, "CustomerPurchaseDate")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerLicenseQuantity", OleDb.OleDbType.BigInt, 8, "CustomerLicenseQuantity")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerPurchaseMemo", OleDb.OleDbType.VarChar, 10000, "CustomerPurchaseMemo")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerSoftwareUniqueID", OleDb.OleDbType.VarChar, 2000, "CustomerSoftwareUniqueID")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerSoftwareLicenseKey", OleDb.OleDbType.VarChar, 2000, "CustomerSoftwareLicenseKey")
        cmdUpdate.UpdateCommand.Parameters.Add( _
            "@CustomerSoftwarePrice", OleDb.OleDbType.Currency, 16, "CustomerSoftwarePrice")
        cmdUpdate.Fill(recUpdate, "tblCustomer")
        rowUpdate = recUpdate.Tables("tblCustomer").Rows(0)

        rowUpdate("CustomerName") = Trim(txtCustomerName.Text)
        rowUpdate("CustomerCompany") = Trim(txtCustomerCompany.Text)
        rowUpdate("CustomerSOAID") = Trim(txtCustomerSOAID.Text)
        rowUpdate("CustomerEmail") = Trim(txtCustomerEmail.Text)

        ' As on insert, the stored software ID comes from the ID combo text and must be numeric.
        lngSoftwareID = CLng(cmbSoftwareID.Text)
        rowUpdate("SoftwareID") = lngSoftwareID
        rowUpdate("CustomerSendNewsletter") = chkSendNewsletter.Checked

        rowUpdate("CustomerAddress") = Trim(txtCustomerAddress.Text)
        rowUpdate("CustomerCity") = Trim(txtCustomerCity.Text)
        rowUpdate("CustomerProvince") = Trim(txtProvince.Text)
        rowUpdate("CustomerZip") = Trim(txtCustomerZip.Text)
        rowUpdate("CustomerCountry") = Trim(cmbCustomerCountry.Text)
        rowUpdate("CustomerPhone") = Trim(txtCustomerPhone.Text)
        rowUpdate("CustomerFax") = Trim(txtCustomerFax.Text)
        ' The two memo fields are stored as typed here, without Trim.
        rowUpdate("CustomerMemo") = txtCustomerMemo.Text
        rowUpdate("CustomerOrderID") = Trim(txtOrderID.Text)
        rowUpdate("CustomerPurchaseStatus") = Trim(cmbCustomerStatus.Text)
        rowUpdate("CustomerPurchaseMethord") = Trim(cmbPurchaseMethord.Text)
        rowUpdate("CustomerPurchaseDate") = dtpPurchaseDate.Value
        If Trim(txtLicenseQuantity.Text) <> "" Then _
            rowUpdate("CustomerLicenseQuantity") = CLng(txtLicenseQuantity.Text)
        rowUpdate("CustomerPurchaseMemo") = txtPurchaseMemo.Text
        rowUpdate("CustomerSoftwareUniqueID") = Trim(txtCustomerSoftwareUniqueID.Text)
        rowUpdate("CustomerSoftwareLicenseKey") = Trim(txtCustomerSoftwareLicenseKey.Text)
        rowUpdate("CustomerSoftwarePrice") = CDec(Trim(txtTotalPrice.Text))

        ' Assigning the columns marks the row Modified, so Update runs UpdateCommand once for it.
        cmdUpdate.Update(recUpdate, "tblCustomer")

        ' Unlike the insert, the other form is notified after every update, whatever software the
        ' row now belongs to.
        g_frmCustomer.DoUpdateCustomer(mlngCustomerID)

        cmdUpdate = Nothing
        recUpdate = Nothing
    End Sub

    ''' <summary>
    ''' Copies every column of the row keyed by lngCustomerID into the controls through a data
    ''' reader. ExecuteReader needs cnSOA to be open already; if no row matches, Read returns False
    ''' and the first field access raises an exception.
    ''' </summary>
    Public Sub DoGetCustomer(ByVal lngCustomerID As Long)
        Dim cmdTemp As New OleDb.OleDbCommand("SELECT * FROM tblCustomer" & _
            " WHERE CustomerID=" & lngCustomerID, cnSOA)
        Dim recTemp As OleDb.OleDbDataReader = cmdTemp.ExecuteReader

        recTemp.Read()

        txtCustomerName.Text = recTemp("CustomerName")
        txtCustomerCompany.Text = recTemp("CustomerCompany")
        txtCustomerSOAID.Text = recTemp("CustomerSOAID")
        txtCustomerEmail.Text = recTemp("CustomerEmail")
        ' Only the ID combo is set here; the SelectedIndexChanged handler syncs from the name
        ' combo to the ID combo, never back, so nothing here changes cmbCustomerSoftware.
        cmbSoftwareID.Text = recTemp("SoftwareID")
        chkSendNewsletter.Checked = recTemp("CustomerSendNewsletter")
        txtCustomerAddress.Text = recTemp("CustomerAddress")
        txtCustomerCity.Text = recTemp("CustomerCity")
        txtProvince.Text = recTemp("CustomerProvince")
        txtCustomerZip.Text = recTemp("CustomerZip")
        cmbCustomerCountry.Text = recTemp("CustomerCountry")
        txtCustomerPhone.Text = recTemp("CustomerPhone")
        txtCustomerFax.Text = recTemp("CustomerFax")
        txtCustomerMemo.Text = recTemp("CustomerMemo")
        txtOrderID.Text = recTemp("CustomerOrderID")
        cmbCustomerStatus.Text = recTemp("CustomerPurchaseStatus")
        cmbPurchaseMethord.Text = recTemp("CustomerPurchaseMethord")
        dtpPurchaseDate.Value = recTemp("CustomerPurchaseDate")
        txtLicenseQuantity.Text = recTemp("CustomerLicenseQuantity")
        txtPurchaseMemo.Text = recTemp("CustomerPurchaseMemo")
        txtCustomerSoftwareUniqueID.Text = recTemp("CustomerSoftwareUniqueID")
        txtCustomerSoftwareLicenseKey.Text = recTemp("CustomerSoftwareLicenseKey")
        txtTotalPrice.Text = recTemp("CustomerSoftwarePrice")

        ' The reader is closed before returning because an OleDb connection allows one open reader
        ' at a time, and later commands on cnSOA would throw while it stays open.
        recTemp.Close()

        cmdTemp = Nothing
        recTemp = Nothing
    End Sub

#End Region

#Region " Form Event Procedures "

    ''' <summary>
    ''' In add mode the date and a fresh SOA ID are preset; in either mode subGetSoftware then fills
    ''' both software combos and selects the current software.
    ''' </summary>
    Private Sub frmCustomerDetails_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetupNicePanel(Me.NicePanel1)

        If glbCustomerDetail Then dtpPurchaseDate.Value = Today
        If glbCustomerDetail Then txtCustomerSOAID.Text = fncCreateSOAID()

        Call subGetSoftware()
    End Sub

    Private Sub frmCustomerDetails_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Drops the global reference so it no longer points at this closed form.
        g_frmCustomerDetails = Nothing
    End Sub

    ''' <summary>
    ''' A blank box fails IsNumeric, so a price is required; zero passes and negatives do not, e.g.
    ''' "0" is kept and "-5" is refused. Setting Cancel keeps focus in the box until the value is
    ''' accepted.
    ''' </summary>
    Private Sub txtTotalPrice_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTotalPrice.Validating
        If Not IsNumeric(txtTotalPrice.Text) Then
            RefuseInput(txtTotalPrice, "Invalid value.")
            eventArgs.Cancel = True

        ElseIf CDec(txtTotalPrice.Text) < 0 Then
            RefuseInput(txtTotalPrice, "Invalid value.")
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub txtLicenseQuantity_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtLicenseQuantity.Validating
        ' A blank quantity is allowed here; the save methods decide what to store for it.
        If Trim(txtLicenseQuantity.Text) = "" Then Exit Sub

        If Not IsNumeric(txtLicenseQuantity.Text) Then
            RefuseInput(txtLicenseQuantity, "Invalid value.")
            eventArgs.Cancel = True

        Else
            ' The text is rewritten in whole-number form: "007" becomes "7", and "2.6" is rounded
            ' to "3" by CLng.
            txtLicenseQuantity.Text = CStr(CLng(txtLicenseQuantity.Text))

            ' The sign is checked after rounding, so "-0.4" becomes "0" and passes, while "-2" is
            ' refused.
            If CLng(txtLicenseQuantity.Text) < 0 Then
                RefuseInput(txtLicenseQuantity, "Invalid value.")
                eventArgs.Cancel = True
            End If
        End If
    End Sub

    Private Sub txtCustomerEmail_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtCustomerEmail.Validating
        ' The box is trimmed in place before the check, and an empty result is accepted, so the
        ' email is optional.
        txtCustomerEmail.Text = Trim(txtCustomerEmail.Text)

        If txtCustomerEmail.Text = "" Then
            Exit Sub
        End If

        If Not IsValidEmail(txtCustomerEmail.Text) Then
            RefuseInput(txtCustomerEmail, "Invalid Email.")
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub cmbCustomerSoftware_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCustomerSoftware.SelectedIndexChanged
        ' Both combos are filled in the same loop in subGetSoftware, so the same index names the
        ' same software in each.
        cmbSoftwareID.SelectedIndex = cmbCustomerSoftware.SelectedIndex
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        ' Clears add mode so the flag is not still set the next time this form loads.
        glbCustomerDetail = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves without closing. After an insert the controls are reset for another new customer and
    ''' glbCustomerDetail stays True, so a second Apply inserts another row; in edit mode the form
    ''' stays on the same row.
    ''' </summary>
    Private Sub btnApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnApply.Click
        If Not CheckReqired() Then Exit Sub

        If glbCustomerDetail Then
            DoInsertCustomer() : DoCustomerDetailReset()

        Else
            DoUpdateCustomer()
        End If
    End Sub

    ''' <summary>
    ''' Saves the same way as Apply, then leaves add mode and closes. If the name is blank, it
    ''' returns before saving and the form stays open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        If Not CheckReqired() Then Exit Sub

        If glbCustomerDetail Then
            DoInsertCustomer() : DoCustomerDetailReset()

        Else
            DoUpdateCustomer()
        End If

        glbCustomerDetail = False
        Me.Close()
    End Sub

#End Region

#Region " Application Specific Codes "

    ''' <summary>
    ''' Only the name is required; other fields may be blank and are checked, if at all, by the
    ''' Validating handlers.
    ''' </summary>
    Private Function CheckReqired() As Boolean
        If Trim(txtCustomerName.Text) = "" Then
            MessageBox.Show("Name can not be left blank.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Call txtCustomerName.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Fills cmbSoftwareID and cmbCustomerSoftware in parallel from tblSoftware and selects the
    ''' entry whose ID equals g_lngCurrentSoftware.
    ''' </summary>
    Private Sub subGetSoftware()
        Dim cmdTemp As New OleDb.OleDbCommand("SELECT SoftwareID,SoftwareName " & _
            "FROM tblSoftware", cnSOA)
        Dim recTemp As OleDb.OleDbDataReader = cmdTemp.ExecuteReader
        Dim i As Integer, j As Integer

        ' j counts rows read, starting from -1, so it equals the index of the item just added; i
        ' stays -1 if no ID matches.
        j = -1 : i = -1

        While recTemp.Read()
            cmbSoftwareID.Items.Add(recTemp("SoftwareID"))
            cmbCustomerSoftware.Items.Add(recTemp("SoftwareName"))
            j = j + 1
            ' E.g. IDs 4, 7 and 9 read in that order, with current software 7, give i = 1.
            If recTemp("SoftwareID") = g_lngCurrentSoftware Then i = j
        End While

        recTemp.Close()
        ' Changing the index raises cmbCustomerSoftware_SelectedIndexChanged, which selects the
        ' matching ID; -1 leaves nothing selected.
        cmbCustomerSoftware.SelectedIndex = i

        cmdTemp = Nothing
        recTemp = Nothing
    End Sub

    ''' <summary>
    ''' Prepares the form for the next new customer after an insert. The software combos are not
    ''' touched, so the last chosen software carries over; the quantity defaults to 1 and the price
    ''' to 100.00.
    ''' </summary>
    Private Sub DoCustomerDetailReset()
        txtCustomerName.Clear()
        txtCustomerCompany.Clear()
        txtCustomerEmail.Clear()
        chkSendNewsletter.Checked = True
        txtCustomerAddress.Clear()
        txtCustomerCity.Clear()
        txtProvince.Text = ""
        txtCustomerZip.Clear()
        cmbCustomerCountry.Text = ""
        txtCustomerPhone.Clear()
        txtCustomerFax.Clear()
        txtCustomerMemo.Clear()
        cmbCustomerStatus.Text = ""
        cmbPurchaseMethord.Text = ""
        txtOrderID.Clear()
        dtpPurchaseDate.Value = Today
        txtLicenseQuantity.Text = "1"
        txtCustomerSoftwareUniqueID.Clear()
        txtCustomerSoftwareLicenseKey.Clear()
        txtTotalPrice.Text = "100.00"
        txtPurchaseMemo.Clear()
        ' The new SOA ID is built only now, after the insert, so the query sees the row just saved
        ' and yields the next number.
        txtCustomerSOAID.Text = fncCreateSOAID()
        Call txtCustomerName.Focus()
    End Sub

    ''' <summary>
    ''' Returns today's date as yyyyMMdd followed by a four-digit sequence one above the highest SOA
    ''' ID already stored for today, or sequence 0001 if there is none.
    ''' </summary>
    Private Function fncCreateSOAID() As String
        Dim strSOAID As String = ""
        Dim strDate As String = Format(Today, "yyyyMMdd")
        Dim cmdTemp As New OleDb.OleDbCommand("SELECT CustomerSOAID FROM tblCustomer " & _
            "WHERE CustomerSOAID LIKE '" & strDate & "%' ORDER BY CustomerSOAID", _
            cnSOA)
        Dim i As Integer
        Dim recTemp As OleDb.OleDbDataReader = cmdTemp.ExecuteReader

        If recTemp.HasRows Then
            ' Rows arrive in ascending order and each one overwrites strSOAID, so the last and
            ' highest ID is kept; the fixed width makes text order match numeric order.
            While recTemp.Read()
                If recTemp("CustomerSOAID") Is Nothing Then
                    strSOAID = ""
                Else
                    strSOAID = recTemp("CustomerSOAID")
                End If
            End While
        Else
            strSOAID = ""
        End If

        recTemp.Close()

        If strSOAID = "" Then
            strSOAID = Format(Today, "yyyyMMdd") & "0001"
        Else
            ' Mid is 1-based, so characters 9 to 12 are the sequence; e.g. the date followed by
            ' 0041 gives 42, and the result is the date followed by 0042.
            i = CInt(Mid(strSOAID, 9, 4))
            i += 1
            strSOAID = Mid(strSOAID, 1, 8)

            ' Format pads the sequence to four digits; past 9999 it gives five, e.g. 10000.
            strSOAID = strSOAID & Format(i, "0000")
        End If

        cmdTemp = Nothing
        recTemp = Nothing

        Return strSOAID
    End Function

#End Region

End Class
