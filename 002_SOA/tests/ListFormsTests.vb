''' <summary>
''' The customer, bug and version lists over a database made from SOA.sql with one product. Each
''' test runs on its own UI thread; modal dialogs and questions are answered by a timer.
''' </summary>
<Collection("SOA program")>
Public Class ListFormsTests

    ''' <summary>
    ''' Each of these 23 names pairs, in order, with one of the 23 values in AddCustomer's VALUES
    ''' list, so a column added or removed here needs the same change there.
    ''' </summary>
    Private Const CustomerColumns As String = "CustomerName,CustomerCompany,CustomerSOAID,CustomerEmail,SoftwareID," &
        "CustomerSendNewsletter,CustomerAddress,CustomerCity,CustomerProvince,CustomerZip,CustomerCountry,CustomerPhone," &
        "CustomerFax,CustomerMemo,CustomerOrderID,CustomerPurchaseStatus,CustomerPurchaseMethord,CustomerPurchaseDate," &
        "CustomerLicenseQuantity,CustomerPurchaseMemo,CustomerSoftwareUniqueID,CustomerSoftwareLicenseKey,CustomerSoftwarePrice"

    <Fact>
    Public Sub AddedCustomerReachesTheList()
        RunUi(Sub()
                  OpenCustomers()
                  ' The handler is registered before DoNewCustomer because that call shows the
                  ' details dialog modally and returns only after the dialog closes; the
                  ' callback's OK click is what closes it.
                  WhenShown(Function() g_frmCustomerDetails, Sub(d As frmCustomerDetails)
                                                                 d.txtCustomerName.Text = "Eve Stone"
                                                                 d.txtLicenseQuantity.Text = ""
                                                                 d.btnOK.PerformClick()
                                                             End Sub)
                  g_frmCustomer.DoNewCustomer()

                  ' Cells skips the header row, so a one-element array also proves the list holds
                  ' exactly one customer, the new one.
                  Assert.Equal({"Eve Stone"}, Cells(g_frmCustomer.vsfGrid, "CustomerName"))
                  ' SoftwareID 1 is the single product RunUi inserts, so the new customer must
                  ' have been tied to that product.
                  Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM tblCustomer WHERE CustomerName='Eve Stone' AND SoftwareID=1"))
                  ' A blank quantity is saved as the column's default.
                  Assert.Equal(0L, Scalar("SELECT CustomerLicenseQuantity FROM tblCustomer WHERE CustomerName='Eve Stone'"))
              End Sub)
    End Sub

    <Fact>
    Public Sub BadCustomerEmailIsRefusedOnceAndNotSavedWithTheCustomer()
        RunUi(Sub()
                  OpenCustomers()
                  ' The returned list collects the text of each message box that is answered; the
                  ' callback and the code after the dialog both read the same list.
                  Dim messages As List(Of String) = Answer(DialogResult.OK)
                  WhenShown(Function() g_frmCustomerDetails, Sub(d As frmCustomerDetails)
                                                                 d.txtCustomerName.Text = "Dave Stone"
                                                                 ' The email box gets the focus before its text is
                                                                 ' set so that leaving it runs its validation; text
                                                                 ' typed while the focus is elsewhere is never
                                                                 ' validated.
                                                                 d.txtCustomerEmail.Focus()
                                                                 d.txtCustomerEmail.Text = "dave@@stone"
                                                                 ' Clicking into another box, then OK, is refused; the focus stays.
                                                                 d.txtCustomerAddress.Focus()
                                                                 d.btnOK.Focus()
                                                                 ' Pumps messages for about 400 ms (20 × 20 ms) so
                                                                 ' the focus changes, the refusal and its timed
                                                                 ' answer all happen before the checks.
                                                                 For i As Integer = 1 To 20
                                                                     Application.DoEvents()
                                                                     Threading.Thread.Sleep(20)
                                                                 Next
                                                                 ' The focus moves twice, to the address box and then
                                                                 ' to OK, but only one message appears.
                                                                 Assert.Equal({"Invalid Email."}, messages)
                                                                 Assert.Same(d.txtCustomerEmail, d.ActiveControl)
                                                                 ' Nothing is saved while the email is bad; RunUi
                                                                 ' adds no customers, so the table stays at zero.
                                                                 Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM tblCustomer"))
                                                                 d.txtCustomerEmail.Text = "dave@stone.com"
                                                                 d.btnOK.PerformClick()
                                                             End Sub)
                  g_frmCustomer.DoNewCustomer()

                  ' Still one message after the corrected save, so the valid email raised no
                  ' second refusal.
                  Assert.Single(messages)
                  Assert.Equal("dave@stone.com", Scalar("SELECT CustomerEmail FROM tblCustomer WHERE CustomerName='Dave Stone'"))
              End Sub)
    End Sub

    <Fact>
    Public Sub EditedCustomerReachesTheList()
        RunUi(Sub()
                  ' Inserted straight into the table before the list opens, so the list loads it
                  ' on Show; the test takes its CustomerID to be 1 when it checks the table.
                  AddCustomer("Dan Lee")
                  OpenCustomers()
                  WhenShown(Function() g_frmCustomerDetails, Sub(d As frmCustomerDetails)
                                                                 ' The dialog opens filled from the stored row.
                                                                 Assert.Equal("Dan Lee", d.txtCustomerName.Text)
                                                                 d.txtCustomerName.Text = "Daniel Lee"
                                                                 d.btnOK.PerformClick()
                                                             End Sub)
                  ' Shows the details dialog modally and returns after the callback's OK.
                  g_frmCustomer.DoEditUser(1)

                  ' Still one row, so the edit replaced the customer instead of adding a second
                  ' one.
                  Assert.Equal({"Daniel Lee"}, Cells(g_frmCustomer.vsfGrid, "CustomerName"))
                  Assert.Equal("Daniel Lee", Scalar("SELECT CustomerName FROM tblCustomer WHERE CustomerID=1"))
              End Sub)
    End Sub

    <Fact>
    Public Sub FindStepsThroughTheMatchingCustomers()
        RunUi(Sub()
                  AddCustomer("Anna Berg")
                  AddCustomer("Carl Holm")
                  AddCustomer("Daniel Lee")
                  OpenCustomers()
                  ' The find window is shown modeless, so this thread keeps control and can type
                  ' into it and click it.
                  g_frmCustomerFind = New frmCustomerFind
                  g_frmCustomerFind.Show()
                  ' The match ignores case: "an" is found in "Anna Berg" only as "An", and in
                  ' "Daniel Lee" as written, but not in "Carl Holm", so the first Find Next
                  ' selects row 1 and the second skips to row 3.
                  g_frmCustomerFind.txtName.Text = "an"

                  g_frmCustomerFind.btnFindNext.PerformClick()
                  ' RowSel is the list's selected row; its name cell shows which customer Find
                  ' Next moved to.
                  Assert.Equal("Anna Berg", g_frmCustomer.vsfGrid(g_frmCustomer.vsfGrid.RowSel, g_frmCustomer.vsfGrid.Cols("CustomerName").Index))
                  g_frmCustomerFind.btnFindNext.PerformClick()
                  Assert.Equal("Daniel Lee", g_frmCustomer.vsfGrid(g_frmCustomer.vsfGrid.RowSel, g_frmCustomer.vsfGrid.Cols("CustomerName").Index))
                  g_frmCustomerFind.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub DeletedCustomerLeavesListAndTable()
        RunUi(Sub()
                  AddCustomer("Anna Berg")
                  AddCustomer("Carl Holm")
                  OpenCustomers()
                  ' Row 0 is the header, so row 1 is "Anna Berg", the first customer inserted.
                  g_frmCustomer.vsfGrid.Select(1, 0)
                  ' Answers the delete confirmation with Yes, so DoDeleteCustomer goes ahead.
                  Answer(DialogResult.Yes, True)
                  g_frmCustomer.DoDeleteCustomer()

                  ' Only the unselected customer is left, so the delete acted on the selection
                  ' alone.
                  Assert.Equal({"Carl Holm"}, Cells(g_frmCustomer.vsfGrid, "CustomerName"))
                  Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM tblCustomer WHERE CustomerName='Anna Berg'"))
              End Sub)
    End Sub

    <Fact>
    Public Sub CustomerToolbarShowsOnlyWhileTheListIsActive()
        RunUi(Sub()
                  ' The main window must be shown first; the lists become its MDI children, and
                  ' their activation drives its toolbars.
                  g_frmMain.Show()
                  ' The customer toolbar is fetched once, and the same object is checked after
                  ' each activation change.
                  Dim bar As DevComponents.DotNetBar.Bar = g_frmMain.DotNetBarManager1.Bars("ToolBar_Users")
                  g_frmCustomer = New frmCustomer
                  g_frmCustomer.MdiParent = g_frmMain
                  g_frmCustomer.Show()
                  ' DoEvents lets the activation events run before the toolbar is checked.
                  Application.DoEvents()
                  Assert.True(bar.Visible)

                  ' Activating a second MDI child, the bug list, must hide the customer toolbar.
                  g_frmBUG = New frmBUG
                  g_frmBUG.MdiParent = g_frmMain
                  g_frmBUG.Show()
                  Application.DoEvents()
                  Assert.False(bar.Visible)
                  ' Bringing the customer list back to the front shows its toolbar again.
                  g_frmCustomer.Activate()
                  Application.DoEvents()
                  Assert.True(bar.Visible)

                  ' Closed while active, the list takes its toolbar with it.
                  g_frmCustomer.Close()
                  Application.DoEvents()
                  Assert.False(bar.Visible)
                  ' After the close, the bug list is the active child, so its own toolbar is the
                  ' one shown.
                  Assert.True(g_frmMain.DotNetBarManager1.Bars("ToolBar_Bugs").Visible)
                  ' Disposed, not closed: on closing, the main window copies SOA.dbs beside the test host.
                  g_frmMain.Dispose()
              End Sub)
    End Sub

    <Fact>
    Public Sub ShowColumnsHidesTheUncheckedCustomerColumns()
        RunUi(Sub()
                  OpenCustomers()
                  ' The dialog lists columns by caption; unchecking "Email" should hide the
                  ' CustomerEmail column.
                  WhenShown(Function() ShowColumnsForm, Sub(d As frmShowColumns)
                                                            d.clbColumns.SetItemChecked(d.clbColumns.Items.IndexOf("Email"), False)
                                                            d.btnOK.PerformClick()
                                                        End Sub)
                  ' The menu item shows the dialog modally; the handler above answers it.
                  g_frmCustomer.mnuShowColumns.PerformClick()

                  Assert.False(g_frmCustomer.vsfGrid.Cols("CustomerEmail").Visible)
                  ' A column left checked stays visible.
                  Assert.True(g_frmCustomer.vsfGrid.Cols("CustomerName").Visible)
              End Sub)
    End Sub

    <Fact>
    Public Sub AddedBugReachesListAndTable()
        RunUi(Sub()
                  OpenBugs()
                  ' As Bugs > New does.
                  g_frmBUGDetails = New frmBUGDetails
                  ' Add mode with ID 0 makes the dialog insert a new bug instead of loading an
                  ' existing one.
                  g_blnAddMode = True
                  g_frmBUGDetails.mlngBugID = 0
                  WhenShown(Function() g_frmBUGDetails, Sub(d As frmBUGDetails)
                                                            d.txtBugDescription.Text = "Crash on save"
                                                            d.btnOK.PerformClick()
                                                        End Sub)
                  ' Blocks until the callback's OK closes the dialog.
                  g_frmBUGDetails.ShowDialog()

                  ' The bug list, already open, must show the new bug without being reopened.
                  Assert.Equal({"Crash on save"}, Cells(g_frmBUG.vsfGrid, "BugDescription"))
                  Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM tblBug WHERE BugDescription='Crash on save' AND SoftwareID=1"))
              End Sub)
    End Sub

    <Fact>
    Public Sub EditedBugReachesListAndTable()
        RunUi(Sub()
                  ' The first bug in a fresh table; the test takes its BugID to be 1 in DoEditBug
                  ' and in the check below.
                  AddBug("Crash on save")
                  OpenBugs()
                  WhenShown(Function() g_frmBUGDetails, Sub(d As frmBUGDetails)
                                                            ' The dialog opens filled from the stored row.
                                                            Assert.Equal("Crash on save", d.txtBugDescription.Text)
                                                            d.txtBugDescription.Text = "Crash on first save"
                                                            d.btnOK.PerformClick()
                                                        End Sub)
                  g_frmBUG.DoEditBug(1)

                  Assert.Equal({"Crash on first save"}, Cells(g_frmBUG.vsfGrid, "BugDescription"))
                  Assert.Equal("Crash on first save", Scalar("SELECT BugDescription FROM tblBug WHERE BugID=1"))
              End Sub)
    End Sub

    <Fact>
    Public Sub DeletedBugLeavesListAndTable()
        RunUi(Sub()
                  AddBug("Crash on save")
                  AddBug("Typo in menu")
                  OpenBugs()
                  ' Row 2 is the second bug inserted, "Typo in menu".
                  g_frmBUG.vsfGrid.Select(2, 0)
                  ' Answers the delete confirmation with Yes.
                  Answer(DialogResult.Yes, True)
                  g_frmBUG.DoDeleteBug()

                  Assert.Equal({"Crash on save"}, Cells(g_frmBUG.vsfGrid, "BugDescription"))
                  Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM tblBug WHERE BugDescription='Typo in menu'"))
              End Sub)
    End Sub

    <Fact>
    Public Sub AddedVersionReachesListAndTable()
        RunUi(Sub()
                  OpenVersions()
                  ' As Version > New does.
                  frmVERDetails = New frmVersionDetails
                  ' Add mode with ID 0 makes the dialog insert a new version.
                  blnAddMode = True
                  frmVERDetails.mlngVersionID = 0
                  WhenShown(Function() frmVERDetails, Sub(d As frmVersionDetails)
                                                          d.txtVersion.Text = "1.2"
                                                          d.btnOK.PerformClick()
                                                      End Sub)
                  ' Blocks until the callback's OK closes the dialog.
                  frmVERDetails.ShowDialog()

                  Assert.Equal({"1.2"}, Cells(g_frmVersion.vsfGrid, "Version"))
                  Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM tblVersion WHERE Version='1.2' AND SoftwareID=1"))
              End Sub)
    End Sub

    <Fact>
    Public Sub EditedVersionReachesListAndTable()
        RunUi(Sub()
                  AddVersion("1.0")
                  AddVersion("1.1")
                  OpenVersions()
                  ' DoEditVersion takes no argument; it edits the grid's selected row, so row 2
                  ' ("1.1") is selected first, and the callback checks that this row is the one
                  ' loaded.
                  g_frmVersion.vsfGrid.Select(2, 0)
                  WhenShown(Function() frmVERDetails, Sub(d As frmVersionDetails)
                                                          Assert.Equal("1.1", d.txtVersion.Text)
                                                          d.txtVersion.Text = "1.1.1"
                                                          d.btnOK.PerformClick()
                                                      End Sub)
                  g_frmVersion.DoEditVersion()

                  ' The edited version keeps its place as the second row.
                  Assert.Equal({"1.0", "1.1.1"}, Cells(g_frmVersion.vsfGrid, "Version"))
                  Assert.Equal("1.1.1", Scalar("SELECT Version FROM tblVersion WHERE VersionID=2"))
              End Sub)
    End Sub

    <Fact>
    Public Sub DeletedVersionLeavesListAndTable()
        RunUi(Sub()
                  AddVersion("1.0")
                  AddVersion("1.1")
                  OpenVersions()
                  ' Row 1 is "1.0", the first version inserted.
                  g_frmVersion.vsfGrid.Select(1, 0)
                  Answer(DialogResult.Yes, True)
                  g_frmVersion.DoDeleteVersion()

                  Assert.Equal({"1.1"}, Cells(g_frmVersion.vsfGrid, "Version"))
                  Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM tblVersion WHERE Version='1.0'"))
              End Sub)
    End Sub

#Region " Helpers "

    ' Makes the database with one product and runs body on the program over it.
    Private Sub RunUi(ByVal body As Action)
        ' Each test gets a new database, so the first row of every table is the one the tests
        ' address as ID 1.
        CreateDatabase()
        ' This product is the SoftwareID 1 that every helper insert and check below uses.
        Execute("INSERT INTO tblSoftware (SoftwareName) VALUES ('Order Desk')")
        RunProgram(body)
    End Sub

    Private Sub OpenCustomers()
        ' Kept in the global because the tests read the list's grid through it.
        g_frmCustomer = New frmCustomer
        g_frmCustomer.Show()
    End Sub

    Private Sub OpenBugs()
        g_frmBUG = New frmBUG
        g_frmBUG.Show()
    End Sub

    Private Sub OpenVersions()
        g_frmVersion = New frmVersion
        g_frmVersion.Show()
    End Sub

    ' The texts of a column's data rows (row 0 is the header).
    Private Function Cells(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal column As String) As String()
        Dim result As New List(Of String)
        ' Starts at 1 to skip the header; a grid with only its header gives an empty array.
        For r As Integer = 1 To grid.Rows.Count - 1
            ' The column is found by name, so the result does not depend on column order or hidden
            ' columns.
            result.Add(CStr(grid(r, grid.Cols(column).Index)))
        Next
        Return result.ToArray()
    End Function

    Private Sub AddCustomer(ByVal name As String)
        ' Execute binds name to @name, which is used twice: once as the name and once appended
        ' with || to a fixed prefix, so each customer gets a distinct CustomerSOAID; the customer
        ' is registered to product 1, with a license quantity of 1 and a price of 10.
        Execute("INSERT INTO tblCustomer (" & CustomerColumns & ") VALUES (@name,'','20240101' || @name,'',1,1,'','','','','','','','','','Registered','','2024-01-01 00:00:00',1,'','','',10)", name)
    End Sub

    Private Sub AddBug(ByVal description As String)
        ' The description is bound to @name, the same parameter name the other helpers use.
        Execute("INSERT INTO tblBug (SoftwareID,BugExistVersion,BugPriority,BugImportance,BugFixedVersion,BugReporter,BugDescription) VALUES (1,'',3,3,'','',@name)", description)
    End Sub

    Private Sub AddVersion(ByVal version As String)
        ' The version text is bound to @name; the version belongs to product 1.
        Execute("INSERT INTO tblVersion (SoftwareID,Version,VersionReleaseDate,VersionDescription) VALUES (1,@name,'2024-01-01 00:00:00','')", version)
    End Sub

#End Region

End Class
