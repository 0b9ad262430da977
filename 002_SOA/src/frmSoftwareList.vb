' Lists each row of tblSoftware as a top-level tree node with six fixed child nodes, and opens or
' brings forward the matching MDI child window when a child node is selected. Each product node's
' Tag holds its SoftwareID, and the shared g_lngCurrentSoftware records which product the child
' windows work on; it changes only after gb_CheckInputData returns True. The toolbar routes to
' adding a product, which is refused once the row count reaches g_lngSoftwareLimitCount, or to
' deleting one along with its customer, bug and version rows. DoRefreshSoftwareList rebuilds the
' whole tree from the database on load and after each delete.
Imports System.Data.OleDb
Imports DevComponents.DotNetBar
Public Class frmSoftwareList

#Region " Constants Definition "
    ''' <summary>
    ''' Of these codes, the tree uses only BC_SOFTWARE, as the image index of every product node;
    ''' child nodes get literal image indexes.
    ''' </summary>
    Const BC_SOFTWARE As Byte = 0
    Const BC_CUSTOMER As Byte = 1
    Const BC_EMAIL As Byte = 2
    Const BC_BUG As Byte = 3
    Const BC_VERSION As Byte = 4
    Const BC_SALES As Byte = 5
    Const BC_SUPPORT As Byte = 6
    Const BC_QUERY As Byte = 7
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Adds a product in this order: check the licence limit, check pending input, insert the row,
    ''' read back its ID, add the tree branch, then show frmSoftware with default values.
    ''' </summary>
    Private Sub mnuNew_Click()
        Dim cmdCount As OleDbCommand
        Dim dadTreeView As New OleDbDataAdapter("SELECT SoftwareID,SoftwareName FROM tblSoftware", cnSOA)
        Dim rowSoftware As DataRow
        Dim dstSoftware As New DataSet
        Dim nodTemp As TreeNode
        Dim lngSoftwareCount As Integer
        Dim rdrSoftware As OleDbDataReader

        ' An empty result or a DBNull count is taken as zero products.
        cmdCount = New OleDbCommand("SELECT COUNT(SoftwareID) AS SoftwareCount FROM tblSoftware", cnSOA)
        rdrSoftware = cmdCount.ExecuteReader()
        If rdrSoftware.Read() Then
            If IsDBNull(rdrSoftware("SoftwareCount")) Then
                lngSoftwareCount = 0
            Else
                lngSoftwareCount = rdrSoftware("SoftwareCount")
            End If
        Else
            lngSoftwareCount = 0
        End If
        rdrSoftware.Close()
        rdrSoftware = Nothing
        cmdCount = Nothing

        ' With a limit of 5 and 5 existing rows, 5 >= 5 refuses the add; the warning is raised by
        ' Timer1_Tick once the timer fires, not here.
        If lngSoftwareCount >= g_lngSoftwareLimitCount Then
            Timer1.Enabled = True
            Exit Sub
        End If
        ' A False result leaves the database, the tree and the current product unchanged.
        If gb_CheckInputData() = False Then
            Exit Sub
        End If

        ' OleDb parameters are positional, so each Parameters.Add order must match the order of
        ' the ? placeholders in its SQL.
        dadTreeView.InsertCommand = New OleDbCommand("INSERT INTO tblSoftware (SoftwareName) VALUES(?)", cnSOA)
        dadTreeView.UpdateCommand = New OleDbCommand("UPDATE tblSoftware SET SoftwareName = ?, SoftwareVersion = ? WHERE SoftwareID = ?", cnSOA)

        dadTreeView.InsertCommand.Parameters.Add("@SoftwareName", OleDbType.VarChar, 100, "SoftwareName")
        dadTreeView.UpdateCommand.Parameters.Add("@SoftwareName", OleDbType.VarChar, 100, "SoftwareName")
        dadTreeView.UpdateCommand.Parameters.Add("@SoftwareVersion", OleDbType.VarChar, 20, "SoftwareVersion")
        dadTreeView.UpdateCommand.Parameters.Add("@SoftwareID", OleDbType.BigInt, 8, "SoftwareID")

        ' Fill leaves the loaded rows Unchanged, so the later Update sends only the one added row,
        ' through InsertCommand.
        dadTreeView.Fill(dstSoftware, "tblSoftware")

        'add software
        rowSoftware = dstSoftware.Tables("tblSoftware").NewRow
        rowSoftware("SoftwareName") = "New Software"
        dstSoftware.Tables("tblSoftware").Rows.Add(rowSoftware)

        dadTreeView.Update(dstSoftware, "tblSoftware")
        ' The table is dropped so that the second Fill builds a fresh table holding only the NewID
        ' column; the new product's ID is read back as the largest SoftwareID.
        dstSoftware.Tables.Remove("tblSoftware")
        dadTreeView.SelectCommand.CommandText = "SELECT MAX(SoftwareID) AS NewID FROM tblSoftware"
        dadTreeView.Fill(dstSoftware, "tblSoftware")
        rowSoftware = dstSoftware.Tables("tblSoftware").Rows(0)
        g_lngCurrentSoftware = rowSoftware("NewID")
        'add treenode
        trvSoftware.CollapseAll()
        ' The child texts must match the Select Case in trvSoftware_AfterSelect and the branch
        ' built by DoRefreshSoftwareList.
        nodTemp = trvSoftware.Nodes.Add("New Software")
        nodTemp.Tag = g_lngCurrentSoftware
        nodTemp.ImageIndex = BC_SOFTWARE
        With nodTemp.Nodes.Add("Software")
            .ImageIndex = 3
        End With
        ' Setting SelectedNode raises AfterSelect; the parent's Tag already equals
        ' g_lngCurrentSoftware, so no input check runs there and the Software case opens or
        ' activates frmSoftware.
        trvSoftware.SelectedNode = nodTemp.FirstNode
        With nodTemp.Nodes.Add("Customers")
            .ImageIndex = 5
            .SelectedImageIndex = 5
        End With
        With nodTemp.Nodes.Add("Email")
            .ImageIndex = 1
            .SelectedImageIndex = 1
        End With
        With nodTemp.Nodes.Add("Bugs")
            .ImageIndex = 2
            .SelectedImageIndex = 2
        End With
        With nodTemp.Nodes.Add("Version History")
            .ImageIndex = 6
            .SelectedImageIndex = 6
        End With
        With nodTemp.Nodes.Add("Sales Stats")
            .ImageIndex = 4
            .SelectedImageIndex = 4
        End With

        'show 'software' detail frame
        If g_frmSoftware Is Nothing Then
            g_frmSoftware = New frmSoftware
        End If
        g_frmSoftware.MdiParent = g_frmMain
        g_frmSoftware.txtSoftwareName.Text = "New Software"
        g_frmSoftware.dtpReleaseDate.Value = Today
        g_frmSoftware.dtpExpirationDate.Value = Today
        g_frmSoftware.Show()

        dstSoftware = Nothing
        dadTreeView = Nothing
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked item's Name; any other item name does nothing.
    ''' </summary>
    Private Sub DotNetBarManager1_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DotNetBarManager1.ItemClick
        Dim biApp As BaseItem

        biApp = CType(sender, BaseItem)
        Select Case biApp.Name
            Case "mnuNew"
                Call mnuNew_Click()
            Case "mnuDelete"
                Call mnuDelete_Click()
        End Select
    End Sub

    Private Sub frmSoftwareList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call DoRefreshSoftwareList()
    End Sub

    Private Sub trvSoftware_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvSoftware.AfterSelect
        Dim p_lngSoftwareKey As Long
        Dim nodActive As TreeNode

        nodActive = e.Node

        ' Selecting a product node itself opens no window and leaves the current product alone;
        ' child nodes take the product ID from their parent's Tag.
        If nodActive.Parent Is Nothing Then
            p_lngSoftwareKey = nodActive.Tag
            Return
        Else
            p_lngSoftwareKey = nodActive.Parent.Tag
        End If

        ' gb_CheckInputData runs while the old product is still current. If a window refuses to
        ' close, the old product stays current.
        If p_lngSoftwareKey <> g_lngCurrentSoftware Then
            If gb_CheckInputData() = False Then Exit Sub
            g_lngCurrentSoftware = p_lngSoftwareKey
        End If

        ' Each window is created only while its global reference is Nothing; otherwise the
        ' existing instance is just activated, and it then shows whatever product
        ' g_lngCurrentSoftware names.
        Select Case nodActive.Text
            Case "Software"
                If g_frmSoftware Is Nothing Then
                    g_frmMain.Cursor = Cursors.WaitCursor
                    g_frmSoftware = New frmSoftware
                    g_frmSoftware.MdiParent = g_frmMain
                    ' When mf_strGetOSVersion returns "Windows Vista", the window is shown
                    ' minimized and then maximized; on other systems it opens in its designer
                    ' state.
                    If mf_strGetOSVersion() = "Windows Vista" Then
                        g_frmSoftware.WindowState = FormWindowState.Minimized
                    End If
                    g_frmSoftware.Show()
                    If mf_strGetOSVersion() = "Windows Vista" Then
                        g_frmSoftware.WindowState = FormWindowState.Maximized
                    End If
                    g_frmMain.Cursor = Cursors.Default
                End If
                g_frmSoftware.Activate()
            Case "Customers"
                If g_frmCustomer Is Nothing Then
                    g_frmMain.Cursor = Cursors.WaitCursor
                    g_frmCustomer = New frmCustomer
                    g_frmCustomer.MdiParent = g_frmMain
                    g_frmCustomer.Show()
                    g_frmMain.Cursor = Cursors.Default
                End If
                g_frmCustomer.Activate()
            Case "Email"
                If g_frmEmail Is Nothing Then
                    g_frmMain.Cursor = Cursors.WaitCursor
                    g_frmEmail = New frmEmail
                    g_frmEmail.MdiParent = g_frmMain
                    If mf_strGetOSVersion() = "Windows Vista" Then
                        g_frmEmail.WindowState = FormWindowState.Normal
                    End If
                    g_frmEmail.Show()
                    If mf_strGetOSVersion() = "Windows Vista" Then
                        g_frmEmail.WindowState = FormWindowState.Maximized
                    End If
                    g_frmMain.Cursor = Cursors.Default
                    ' Fits the body box inside the group box with 8 pixels to spare: a group
                    ' height of 300 and a body top of 40 give 252. This runs only when the window
                    ' is first created.
                    g_frmEmail.txtBody.Height = g_frmEmail.grbCurrentEmail.Height - g_frmEmail.txtBody.Top - 8
                End If
                g_frmEmail.Activate()
            Case "Bugs"
                If g_frmBUG Is Nothing Then
                    g_frmMain.Cursor = Cursors.WaitCursor
                    g_frmBUG = New frmBUG
                    g_frmBUG.MdiParent = g_frmMain
                    g_frmBUG.Show()
                    g_frmMain.Cursor = Cursors.Default
                End If
                g_frmBUG.Activate()
            Case "Version History"
                If g_frmVersion Is Nothing Then
                    g_frmMain.Cursor = Cursors.WaitCursor
                    g_frmVersion = New frmVersion
                    g_frmVersion.MdiParent = g_frmMain
                    g_frmVersion.Show()
                    g_frmMain.Cursor = Cursors.Default
                End If
                g_frmVersion.Activate()
            Case "Sales Stats"
                If g_frmStat Is Nothing Then
                    g_frmMain.Cursor = Cursors.WaitCursor
                    g_frmStat = New frmStat
                    g_frmStat.MdiParent = g_frmMain
                    g_frmStat.Show()
                    g_frmMain.Cursor = Cursors.Default
                End If
                g_frmStat.Activate()
        End Select
    End Sub

    ''' <summary>
    ''' Walks the top-level nodes from the first, comparing each Tag with g_lngCurrentSoftware, and
    ''' returns the match or Nothing after the last sibling. Nodes(0) requires at least one product
    ''' node in the tree.
    ''' </summary>
    Public Function DoFindSoftwareNod() As TreeNode
        Dim nodActive As TreeNode

        nodActive = trvSoftware.Nodes(0)
        Do While nodActive.Tag <> g_lngCurrentSoftware
            nodActive = nodActive.NextNode
            If nodActive Is Nothing Then
                Exit Do
            End If
        Loop

        Return nodActive
    End Function

    ''' <summary>
    ''' The timer switches itself off first, so each refused add shows one warning. The text
    ''' includes the limit, with fixed wording when the limit is zero.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        If g_lngSoftwareLimitCount = 0 Then
            MessageBox.Show("Your license is only allowed to administrate 2 software。", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            MessageBox.Show("Your license is only allowed to administrate " & g_lngSoftwareLimitCount & " software", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected product after confirmation; nothing happens with no selection or when a
    ''' child node is selected.
    ''' </summary>
    Private Sub mnuDelete_Click()
        Dim nodCheck As TreeNode
        Dim intYesNo As Integer
        Dim lngSoftwareID As Long
        Dim cmdDelete As OleDbCommand

        nodCheck = trvSoftware.SelectedNode

        If nodCheck Is Nothing Then
            Exit Sub
        End If
        ' True when the node has a parent, that is, when it is a child node rather than a product.
        If nodCheck.Parent Is Nothing = False Then
            Exit Sub
        End If

        lngSoftwareID = nodCheck.Tag

        intYesNo = MessageBox.Show("If delete this software, all the customers, version and BUG associate to this software will be deleted too. " & Chr(13) & Chr(10) & "Are you sure to delete this software?", "Software and Order Administration", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' The Yes/No dialog result is compared with vbNo; any other answer goes on to delete.
        If intYesNo = vbNo Then
            Exit Sub
        End If

        ' Pending input for the product is checked before its rows are removed; a refused entry
        ' keeps the product. The first product left becomes current.
        If lngSoftwareID = g_lngCurrentSoftware Then
            If gb_CheckInputData() = False Then Exit Sub
            g_lngCurrentSoftware = 0
        End If

        'Delete Customers
        cmdDelete = New OleDbCommand("DELETE * FROM tblCustomer WHERE SoftwareID=?", cnSOA)
        cmdDelete.Parameters.Add("@SoftwareID", OleDbType.Integer).Value = lngSoftwareID
        cmdDelete.ExecuteNonQuery()
        cmdDelete = Nothing

        'Delete Bugs
        cmdDelete = New OleDbCommand("DELETE * FROM tblBug WHERE SoftwareID=?", cnSOA)
        cmdDelete.Parameters.Add("@SoftwareID", OleDbType.Integer).Value = lngSoftwareID
        cmdDelete.ExecuteNonQuery()
        cmdDelete = Nothing

        'Delete Versions
        cmdDelete = New OleDbCommand("DELETE * FROM tblVersion WHERE SoftwareID=?", cnSOA)
        cmdDelete.Parameters.Add("@SoftwareID", OleDbType.Integer).Value = lngSoftwareID
        cmdDelete.ExecuteNonQuery()
        cmdDelete = Nothing

        'Delete Software
        cmdDelete = New OleDbCommand("DELETE * FROM tblSoftware WHERE SoftwareID=?", cnSOA)
        cmdDelete.Parameters.Add("@SoftwareID", OleDbType.Integer).Value = lngSoftwareID
        cmdDelete.ExecuteNonQuery()
        cmdDelete = Nothing

        ' The rebuilt tree no longer contains the product. If the current product was reset to 0,
        ' the refresh picks a new one.
        Call DoRefreshSoftwareList()
    End Sub

    ''' <summary>
    ''' Clears and rebuilds the tree while the reader is open on cnSOA. Products appear in the order
    ''' the query returns them, as no ORDER BY is given.
    ''' </summary>
    Public Sub DoRefreshSoftwareList()
        Dim nodTemp As TreeNode
        Dim cmdTemp As OleDbCommand
        Dim rdrTemp As OleDbDataReader
        Dim nodParent As TreeNode

        trvSoftware.Nodes.Clear()
        cmdTemp = New OleDbCommand("SELECT SoftwareID,SoftwareName FROM tblSoftware", cnSOA)
        rdrTemp = cmdTemp.ExecuteReader()
        Do While rdrTemp.Read
            nodParent = trvSoftware.Nodes.Add(rdrTemp("SoftwareName"))
            ' This Tag is the SoftwareID that trvSoftware_AfterSelect, mnuDelete_Click and
            ' DoFindSoftwareNod read back.
            nodParent.Tag = rdrTemp("SoftwareID")
            nodParent.ImageIndex = BC_SOFTWARE
            ' When no product is current, at start-up or after its deletion, the first row read
            ' becomes current; an empty table leaves the value at 0.
            If g_lngCurrentSoftware = 0 Then
                g_lngCurrentSoftware = rdrTemp("SoftwareID")
            End If

            'add Software
            nodTemp = nodParent.Nodes.Add("Software")
            nodTemp.ImageIndex = 3
            nodTemp.SelectedImageIndex = 3

            'add Customer
            nodTemp = nodParent.Nodes.Add("Customers")
            nodTemp.ImageIndex = 5
            nodTemp.SelectedImageIndex = 5
            'add Email
            nodTemp = nodParent.Nodes.Add("Email")
            nodTemp.ImageIndex = 1
            nodTemp.SelectedImageIndex = 1
            'add Bug
            nodTemp = nodParent.Nodes.Add("Bugs")
            nodTemp.ImageIndex = 2
            nodTemp.SelectedImageIndex = 2
            'add Version
            nodTemp = nodParent.Nodes.Add("Version History")
            nodTemp.ImageIndex = 6
            nodTemp.SelectedImageIndex = 6
            'add Sales Stats
            nodTemp = nodParent.Nodes.Add("Sales Stats")
            nodTemp.ImageIndex = 4
            nodTemp.SelectedImageIndex = 4
        Loop
        rdrTemp.Close()
        cmdTemp = Nothing
        rdrTemp = Nothing
    End Sub

    ''' <summary>
    ''' Nothing is cancelled here, so every selection goes on to trvSoftware_AfterSelect.
    ''' </summary>
    Private Sub trvSoftware_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trvSoftware.BeforeSelect

    End Sub

    Private Sub frmSoftwareList_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    End Sub
End Class
