''' <summary>
''' The product tree (frmSoftwareList) and the product editor (frmSoftware) in the main window, over
''' a database made from SOA.sql, unlicensed (2 products allowed). Message boxes are answered by a
''' timer that keeps their texts.
''' </summary>
<Collection("SOA program")>
Public Class ProductTests

    <Fact>
    Public Sub NewAddsProductsUpToTheLicensedCountThenRefuses()
        RunUi(Sub()
                  Dim messages As List(Of String) = Answer(DialogResult.OK)
                  ClickItem(goFrmExplorer, "mnuNew")
                  ClickItem(goFrmExplorer, "mnuNew")
                  Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM tblSoftware WHERE SoftwareName='New Software'"))
                  Assert.Equal("New Software", g_frmSoftware.txtSoftwareName.Text)
                  Assert.Empty(messages)

                  ClickItem(goFrmExplorer, "mnuNew")
                  WaitFor(Function() messages.Count > 0)
                  Assert.Equal({"Your license is only allowed to administrate 2 software"}, messages)
                  Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM tblSoftware"))
                  Assert.Equal(2, goFrmExplorer.trvSoftware.Nodes.Count)
              End Sub)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheProductWithItsCustomersBugsAndVersions()
        Dim rows As String = "SELECT (SELECT COUNT(*) FROM tblSoftware WHERE SoftwareID=@name) || (SELECT COUNT(*) FROM tblCustomer WHERE SoftwareID=@name) || " &
            "(SELECT COUNT(*) FROM tblBug WHERE SoftwareID=@name) || (SELECT COUNT(*) FROM tblVersion WHERE SoftwareID=@name)"
        RunUi(Sub()
                  ' The deleted product is the current one; the one left becomes current.
                  OpenProduct(2)
                  goFrmExplorer.trvSoftware.SelectedNode = goFrmExplorer.trvSoftware.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Bug Tracker")
                  Answer(DialogResult.Yes)
                  ClickItem(goFrmExplorer, "mnuDelete")
                  Assert.Equal(1L, g_lngCurrentSoftware)
                  Assert.Null(g_frmSoftware)

                  Assert.Equal("0000", Scalar(rows, 2))
                  Assert.Equal("1111", Scalar(rows, 1))
                  Assert.Equal({"Order Desk"}, goFrmExplorer.trvSoftware.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
              End Sub, "Order Desk", "Bug Tracker")
    End Sub

    <Fact>
    Public Sub GenerateLicenseRunsTheProductsGenerator()
        Dim marker As String = Path.Combine(Path.GetTempPath(), "SOA.Generator." & Guid.NewGuid().ToString("N"))
        File.WriteAllText(marker & ".sh", "#!/bin/sh" & vbLf & "touch """ & marker & """" & vbLf)
        Process.Start("chmod", "+x """ & marker & ".sh""").WaitForExit()
        RunUi(Sub()
                  Execute("UPDATE tblSoftware SET LicenseGenerator=@name", marker & ".sh")
                  OpenProduct(1)
                  ' Choosing a generator, then typing another path and cancelling the next choice, keeps the typed path.
                  ChooseFile(g_frmSoftware.OpenFileDialog1, "/bin/true")
                  g_frmSoftware.btnGenerateLicense.PerformClick()
                  Assert.Equal("/bin/true", g_frmSoftware.txtLicenseGenerator.Text)
                  g_frmSoftware.txtLicenseGenerator.Text = marker & ".sh"
                  ChooseFile(g_frmSoftware.OpenFileDialog1, Nothing)
                  g_frmSoftware.btnGenerateLicense.PerformClick()
                  ClickItem(g_frmMain, "mnuGenerateLicense")
                  WaitFor(Function() File.Exists(marker))
                  Assert.True(File.Exists(marker))
              End Sub, "Order Desk")
        File.Delete(marker)
        File.Delete(marker & ".sh")
    End Sub

    <Fact>
    Public Sub BadPriceIsRefused()
        RunUi(Sub()
                  Dim messages As List(Of String) = Answer(DialogResult.OK)
                  OpenProduct(1)
                  ' Typed while the focus is elsewhere, so never validated: saving keeps the stored size.
                  g_frmSoftware.txtDownloadSize.Text = "big"
                  g_frmSoftware.txtPrice.Focus()
                  g_frmSoftware.txtPrice.Text = "abc"

                  ' Leaving the product (as the tree does on a switch) is refused while the price is bad.
                  Assert.False(gb_CheckInputData())
                  Assert.Equal({"Invalid value."}, messages)
                  g_frmSoftware.txtPrice.Text = "19.95"
                  Assert.True(gb_CheckInputData())
                  Assert.Equal(19.95, CDbl(Scalar("SELECT SoftwarePrice FROM tblSoftware WHERE SoftwareID=1")))
              End Sub, "Order Desk")
    End Sub

    <Fact>
    Public Sub BlankNameIsRefusedOnceAndKeepsItsProduct()
        RunUi(Sub()
                  Dim messages As List(Of String) = Answer(DialogResult.OK)
                  OpenProduct(1)
                  g_frmSoftware.txtSoftwareName.Focus()
                  g_frmSoftware.txtSoftwareName.Text = ""

                  ' Switching to the other product is refused; coming back to the editor asks no more.
                  OpenProduct(2)
                  Assert.Equal(1L, g_lngCurrentSoftware)
                  OpenProduct(1)
                  Assert.Equal({"Software name can not be left blank."}, messages)
                  Assert.Same(g_frmSoftware.txtSoftwareName, g_frmSoftware.ActiveControl)
                  g_frmSoftware.txtSoftwareName.Text = "Order Desk"
              End Sub, "Order Desk", "Bug Tracker")
    End Sub

#Region " Helpers "

    ' Makes the database (with the given products, each with one customer, bug and version), opens
    ' the program's connection and main window on it as Sub Main does, and runs body on an STA thread.
    Private Sub RunUi(ByVal body As Action, ByVal ParamArray products() As String)
        CreateDatabase()
        For Each product As String In products
            Execute("INSERT INTO tblSoftware (SoftwareName) VALUES (@name)", product)
        Next
        Execute("INSERT INTO tblCustomer (SoftwareID,CustomerName) SELECT SoftwareID,'Ann' FROM tblSoftware")
        Execute("INSERT INTO tblBug (SoftwareID,BugDescription) SELECT SoftwareID,'Crash' FROM tblSoftware")
        Execute("INSERT INTO tblVersion (SoftwareID,Version) SELECT SoftwareID,'1.0' FROM tblSoftware")

        RunSta(Sub()
                   OpenConnection()
                   ' As ReadLicense leaves them without a licence; no product window is open yet.
                   g_lngSoftwareLimitCount = 2
                   g_lngCurrentSoftware = 0
                   g_frmSoftware = Nothing : g_frmCustomer = Nothing : g_frmBUG = Nothing : g_frmVersion = Nothing : g_frmEmail = Nothing : g_frmStat = Nothing
                   g_frmMain = New frmMain
                   g_frmMain.Show()
                   Application.DoEvents()
                   body()
               End Sub,
               Sub()
                   If g_frmSoftware IsNot Nothing Then g_frmSoftware.Close()
                   ' Disposed, not closed: on closing, the window copies SOA.dbs beside the test host.
                   g_frmMain.Dispose()
                   If cnSOA IsNot Nothing Then cnSOA.Close()
                   File.Delete(DbPath)
               End Sub, "the forms did not finish in time")
    End Sub

    ' Selects the product's "Software" node, which opens the product editor.
    Private Sub OpenProduct(ByVal softwareID As Long)
        goFrmExplorer.trvSoftware.SelectedNode = goFrmExplorer.trvSoftware.Nodes.Cast(Of TreeNode)().First(Function(n) n.Tag = softwareID).FirstNode
        Application.DoEvents()
    End Sub

#End Region

End Class
