' Runs the main window: it routes menu and toolbar clicks to the global child forms, builds the
' docked software list, saves and restores the toolbar layout, and drives the statistics view.
' Database files, the layout file and the help file are all found in the startup folder, with or
' without a trailing backslash on that path. The shared connection cnSOA is used throughout. It
' can be switched to a chosen backup file, and a copy of the database file is taken when the
' window closes. The Stat toolbar's two combo boxes and the table/chart buttons together pick
' which statistics call runs.
Option Explicit On 
Imports System.IO
Public Class frmMain

#Region " Menu Click Events "
    'Handle menu events
    Private Sub pr_DotNetBarManager1_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DotNetBarManager1.ItemClick
        ' Every DotNetBar item click comes here, and the item's Name selects the action. A name
        ' with no matching Case is ignored.
        Dim BaseItem As DevComponents.DotNetBar.BaseItem
        Dim liShellReturn As Integer
        Dim llngBugID As Long, llngEmailTemplateID As Long, llngCustomerID As Long

        BaseItem = CType(sender, DevComponents.DotNetBar.BaseItem)

        Select Case BaseItem.Name
            Case "mnuFileExit"
                pr_UnLoadLayout()

                Me.Close()

            Case "mnuFileBackupDB"
                pr_DoBackup()

            Case "mnuFileOpenBackupDB"
                pr_OpenBackupDatabase()

            ' Cut, copy and paste are sent as keystrokes to whatever control has focus. ActiveForm
            ' is Nothing when another application has focus, so no keys are sent then.
            Case "mnuEditCut"
                If Form.ActiveForm Is Nothing Then Exit Select
                SendKeys.Send("^x")

            Case "mnuEditCopy"
                If Form.ActiveForm Is Nothing Then Exit Select
                SendKeys.Send("^c")

            Case "mnuEditPaste"
                If Form.ActiveForm Is Nothing Then Exit Select
                SendKeys.Send("^v")

            Case "mnuGenerateLicense"
                'Testing for license generator
                If g_frmSoftware.txtLicenseGenerator.Text = "" Then
                    MessageBox.Show("There is not a license generator, you must first select the license generator file.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    g_frmSoftware.txtLicenseGenerator.Focus()
                    Exit Sub
                End If

                Try
                    liShellReturn = Shell(g_frmSoftware.txtLicenseGenerator.Text, AppWinStyle.NormalFocus)
                Catch ex As FileNotFoundException
                    MessageBox.Show("The license generator can not run.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End Try

            Case "mnuUsersNew"
                g_frmCustomer.DoNewCustomer()

            Case "mnuUsersDelete"
                g_frmCustomer.DoDeleteCustomer()

            Case "mnuUsersEdit"
                'Edit the selected customer
                If g_frmCustomer.vsfGrid.RowSel <= 0 Then Exit Select
                ' The key is read from the grid column named CustomerID in the selected row, so
                ' the lookup still works if columns are reordered.
                llngCustomerID = g_frmCustomer.vsfGrid.Item(g_frmCustomer.vsfGrid.RowSel, g_frmCustomer.vsfGrid.Cols("CustomerID").Index)
                g_frmCustomer.DoEditUser(llngCustomerID)

            Case "mnuUsersSearch"
                'Find
                If g_frmCustomerFind Is Nothing Then
                    g_frmCustomerFind = New frmCustomerFind
                    g_frmCustomerFind.Owner = g_frmCustomer
                    g_frmCustomerFind.Show()
                End If

                g_frmCustomer.Activate()

            Case "mnuUsersEmail"
                g_frmCustomer.DoSendEmail()

            Case "mnuBugsNew"
                'Add new Bug
                g_frmBUGDetails = New frmBUGDetails
                g_frmBUGDetails.Text = "New Bug"
                g_blnAddMode = True
                g_frmBUGDetails.mlngBugID = 0
                g_frmBUGDetails.ShowDialog()

            Case "mnuBugsDelete"
                g_frmBUG.DoDeleteBug()

            Case "mnuBugsEdit"
                'Edit bug
                If g_frmBUG.vsfGrid.RowSel <= 0 Then Exit Select
                llngBugID = g_frmBUG.vsfGrid.Item(g_frmBUG.vsfGrid.RowSel, g_frmBUG.vsfGrid.Cols("BugID").Index)
                g_frmBUG.DoEditBug(llngBugID)

            Case "mnuVersionNew"
                'Add new version
                frmVERDetails = New frmVersionDetails
                frmVERDetails.Text = "New version"
                blnAddMode = True
                frmVERDetails.mlngVersionID = 0
                frmVERDetails.ShowDialog()

            Case "mnuVersionDelete"
                g_frmVersion.DoDeleteVersion()

            Case "mnuVersionEdit"
                'Edit version
                g_frmVersion.DoEditVersion()

            Case "mnuGenerateVersionHistory"
                frmGenerateVersionHistory_Main = New frmGenerateVersionHistory
                frmGenerateVersionHistory_Main.ShowDialog()

            Case "mnuEmailNewTemplate"
                'Add new email template
                frmEmailTemplateInst = New frmEmailTemplate
                frmEmailTemplateInst.Text = "New Template"
                gblnIsAddEmailTemplateMode = True
                frmEmailTemplateInst.mlngEmailTemplateID = 0
                frmEmailTemplateInst.ShowDialog()

            Case "mnuEmailEditTemplate"
                'Edit Email Template
                If g_frmEmail.vsfGridTemplate.RowSel < 0 Then Exit Select
                llngEmailTemplateID = g_frmEmail.vsfGridTemplate.Item(g_frmEmail.vsfGridTemplate.RowSel, g_frmEmail.vsfGridTemplate.Cols("EmailTemplateID").Index)
                g_frmEmail.DoEditEmailTemplate(llngEmailTemplateID)

            Case "mnuEmailDeleteTemplate"
                g_frmEmail.DoDeleteEmailTemplate()

            Case "mnuEmailSend"
                g_frmEmail.DoSendEmail()

            Case "mnuStatTable"
                pr_Stat()

            Case "mnuStatChart"
                pr_Chart()

            Case "mnuStatRefresh"
                g_frmStat.DoStatRefresh()

            Case "mnuSetting"
                g_frmSetting = New frmSetting
                g_frmSetting.ShowDialog()

            Case "mnuHelpContent"
                pr_Help()

            Case "mnuHelpSupport"
                pr_SendEmail()

            Case "mnuAbout"
                'About
                g_frmAbout = New frmAbout
                g_frmAbout.ShowDialog()
                Application.DoEvents()

            Case "mnuHelpWebsite"
                OpenDocument("http://www.bralatec.com")

            Case "lblBralaTec"
                OpenDocument("http://www.bralatec.com")

            Case "mnuHelpRegistration"
                g_frmRegistration = New frmRegistration
                g_frmRegistration.ShowDialog()

            Case "mnuHelpPurchase"
                OpenDocument("http://www.bralatec.com/purchase.htm")

        End Select

    End Sub

#End Region
    ''' <summary>
    ''' DotNetBar raises this when a dock container needs its content. Only the software-list
    ''' container is filled here.
    ''' </summary>
    Private Sub pr_DotNetBarManager1_ContainerLoadControl(ByVal sender As Object, ByVal e As System.EventArgs) Handles DotNetBarManager1.ContainerLoadControl
        Dim Item As DevComponents.DotNetBar.BaseItem
        Dim dwItem As DevComponents.DotNetBar.DockContainerItem

        Item = CType(sender, DevComponents.DotNetBar.BaseItem)
        'Create child form if the bar is docking window
        If Item.Name = "dwSoftwareList" Then
            dwItem = CType(Item, DevComponents.DotNetBar.DockContainerItem)
            goFrmExplorer = New frmSoftwareList
            ' A Form must stop being top-level before it can be placed inside another control as a
            ' child.
            goFrmExplorer.TopLevel = False
            ' The list form is also stored in goFrmExplorer, which pr_OpenBackupDatabase uses to
            ' refresh the list after switching databases.
            dwItem.Control = goFrmExplorer

            dwItem.Control.Show()
        End If

    End Sub

    ' Closing checks only the active window's focused box (Mono's Close would check every box of every window).
    Public Overrides Function ValidateChildren() As Boolean
        Return ActiveMdiChild Is Nothing OrElse ActiveMdiChild.ValidateChildren()
    End Function

    ''' <summary>
    ''' Runs after the window has closed, including after mnuFileExit, which saves the layout first.
    ''' </summary>
    Private Sub frmMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Dim lsTempDBPath As String
        Dim lsDBPath As String
        Dim lsEncDBPath As String

        'Close the database
        cnSOA.Close()

        cnSOA = Nothing

        Application.DoEvents()

        lsTempDBPath = Application.StartupPath

        ' For example, "C:\" gives "C:\SOA.dbs" and "C:\Apps" gives "C:\Apps\SOA.dbs". The same
        ' test is used wherever a startup-folder file is located.
        If lsTempDBPath.Substring(lsTempDBPath.Length - 1) = "\" Then
            lsDBPath = lsTempDBPath & "SOA.dbs"
            lsEncDBPath = Application.StartupPath & "SOAc.dbs"

            'Copy the database
            lsTempDBPath = Application.StartupPath & "SOA.sck"
        Else
            lsDBPath = lsTempDBPath & "\SOA.dbs"
            lsEncDBPath = Application.StartupPath & "\SOAc.dbs"

            'Copy the database
            lsTempDBPath = Application.StartupPath & "\SOA.sck"
        End If

        If File.Exists(lsTempDBPath) = True Then
            ' File.Copy with overwrite fails on a read-only destination, so any existing copy has
            ' its attributes reset first.
            File.SetAttributes(lsTempDBPath, FileAttributes.Normal)
        End If

        File.Copy(lsDBPath, lsTempDBPath, True)

    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The saved layout is restored before anything else so that the bars referenced below
        ' exist in their restored state.
        pr_InitializeDockingWindows()

        'Main form 
        TabStrip1.MdiForm = Me

        'reference the Stat toolbar items
        Dim msCmbYear As DevComponents.DotNetBar.ComboBoxItem
        Dim msCmbSoftware As DevComponents.DotNetBar.ComboBoxItem

        'stat bar item
        msCmbSoftware = CType(DotNetBarManager1.Bars("ToolBar_Stat").Items("cmbStatSoftware"), DevComponents.DotNetBar.ComboBoxItem)
        msCmbYear = CType(DotNetBarManager1.Bars("ToolBar_Stat").Items("cmbStatYear"), DevComponents.DotNetBar.ComboBoxItem)

        ' The inner combo boxes of both Stat toolbar items are hooked to the same refresh logic,
        ' so changing either the software scope or the year redraws the statistics.
        AddHandler DirectCast(msCmbSoftware.ComboBoxEx, ComboBox).SelectedIndexChanged, AddressOf ComboBoxEx_SelectedIndexChanged
        AddHandler DirectCast(msCmbYear.ComboBoxEx, ComboBox).SelectedIndexChanged, AddressOf cmbStatYear_SelectedIndexChanged

        Me.WindowState = FormWindowState.Maximized

        Exit Sub

    End Sub

    ''' <summary>
    ''' Chooses between a table and a chart from the checked state of mnuStatTable, which pr_Stat
    ''' and pr_Chart keep exclusive. It then chooses the current software or all software from the
    ''' software combo's text. Text other than the two expected captions runs nothing.
    ''' </summary>
    Private Sub ComboBoxEx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Item As DevComponents.DotNetBar.ComboBoxItem
        Dim StatItem As DevComponents.DotNetBar.ButtonItem
        Dim ChartItem As DevComponents.DotNetBar.ComboBoxItem

        Item = CType(DotNetBarManager1.Bars("ToolBar_Stat").Items("cmbStatSoftware"), DevComponents.DotNetBar.ComboBoxItem)

        StatItem = CType(DotNetBarManager1.GetItem("mnuStatTable"), DevComponents.DotNetBar.ButtonItem)

        If StatItem.Checked = True Then
            If Item.SelectedItem.Text = "Current Software" Then
                g_frmStat.DoStat(g_lngCurrentSoftware)
            End If

            If Item.SelectedItem.Text = "All Software" Then
                g_frmStat.DoStatAll()
            End If
        Else
            ' In chart mode the year combo's selected item is passed on as a string. Table mode
            ' does not use the year.
            ChartItem = CType(DotNetBarManager1.GetItem("cmbStatYear"), DevComponents.DotNetBar.ComboBoxItem)

            If Item.SelectedItem.Text = "Current Software" Then
                g_frmStat.DoChart(g_lngCurrentSoftware, CType(ChartItem.SelectedItem, String))
            End If

            If Item.SelectedItem.Text = "All Software" Then
                g_frmStat.DoChartAll(CType(ChartItem.SelectedItem, String))
            End If
        End If

    End Sub

    ''' <summary>
    ''' A year change reuses the software-combo handler, so both combos share one decision path.
    ''' </summary>
    Private Sub cmbStatYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ComboBoxEx_SelectedIndexChanged(sender, e)
    End Sub

    'Layout operations
    Private Sub pr_UnLoadLayout()
        Dim lsTempLayoutPath As String
        Dim lsLayoutPath As String

        lsTempLayoutPath = Application.StartupPath

        'Initialize the layout
        If lsTempLayoutPath.Substring(lsTempLayoutPath.Length - 1) = "\" Then
            lsLayoutPath = lsTempLayoutPath & "SOA.lyt"
        Else
            lsLayoutPath = lsTempLayoutPath & "\SOA.lyt"
        End If

        'Hide all other toolbars
        With DotNetBarManager1
            .Bars("ToolBar_Software").Visible = False
            .Bars("ToolBar_Users").Visible = False
            .Bars("ToolBar_Bugs").Visible = False
            .Bars("ToolBar_Versions").Visible = False
            .Bars("ToolBar_Email").Visible = False
            .Bars("ToolBar_Stat").Visible = False
        End With

        DotNetBarManager1.SaveLayout(lsLayoutPath)

    End Sub

    Private Sub pr_InitializeDockingWindows()
        Dim lsTempLayoutPath As String
        Dim lsLayoutPath As String

        lsTempLayoutPath = Application.StartupPath

        'Initialize the layout
        If lsTempLayoutPath.Substring(lsTempLayoutPath.Length - 1) = "\" Then
            lsLayoutPath = lsTempLayoutPath & "SOA.lyt"
        Else
            lsLayoutPath = lsTempLayoutPath & "\SOA.lyt"
        End If

        ' On the first run there is no layout file, and the designer layout stays in place.
        If File.Exists(lsLayoutPath) = True Then
            DotNetBarManager1.LoadLayout(lsLayoutPath)
        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''
        'By default, show the Software List
        '''''''''''''''''''''''''''''''''''''''''''''''''
        Me.DotNetBarManager1.Bars("dwSoftwareList").Visible = True
    End Sub

    Private Sub pr_SendEmail()
        ' Opens a support message whose subject carries the running product version. The body is
        ' empty.
        SendMessage("support@bralatec.com", "Support for SOA version " & Application.ProductVersion, "")
    End Sub

    ''' <summary>
    ''' Switches the statistics view to table mode, then draws the table for the selected scope.
    ''' </summary>
    Private Sub pr_Stat()
        Dim StatItem As DevComponents.DotNetBar.ButtonItem
        Dim ChartItem As DevComponents.DotNetBar.ButtonItem
        Dim YearItem As DevComponents.DotNetBar.ComboBoxItem
        Dim Item As DevComponents.DotNetBar.ComboBoxItem

        StatItem = CType(DotNetBarManager1.GetItem("mnuStatTable"), DevComponents.DotNetBar.ButtonItem)
        ChartItem = CType(DotNetBarManager1.GetItem("mnuStatChart"), DevComponents.DotNetBar.ButtonItem)
        YearItem = CType(DotNetBarManager1.GetItem("cmbStatYear"), DevComponents.DotNetBar.ComboBoxItem)
        Item = CType(DotNetBarManager1.GetItem("cmbStatSoftware"), DevComponents.DotNetBar.ComboBoxItem)

        'make stat item checked and others unchecked
        StatItem.Checked = True

        ' Table and chart buttons are kept mutually exclusive, and ComboBoxEx_SelectedIndexChanged
        ' depends on this to know which mode is active.
        ChartItem.Checked = False

        'Disable the Year combobox
        YearItem.Enabled = False

        If Item.SelectedItem.Text = "Current Software" Then
            g_frmStat.DoStat(g_lngCurrentSoftware)
        End If

        If Item.SelectedItem.Text = "All Software" Then
            g_frmStat.DoStatAll()
        End If

    End Sub

    ''' <summary>
    ''' Mirror of pr_Stat: it switches to chart mode, enables the year, and draws the chart for the
    ''' selected scope and year.
    ''' </summary>
    Private Sub pr_Chart()
        Dim StatItem As DevComponents.DotNetBar.ButtonItem
        Dim ChartItem As DevComponents.DotNetBar.ButtonItem
        Dim YearItem As DevComponents.DotNetBar.ComboBoxItem
        Dim Item As DevComponents.DotNetBar.ComboBoxItem

        StatItem = CType(DotNetBarManager1.GetItem("mnuStatTable"), DevComponents.DotNetBar.ButtonItem)
        ChartItem = CType(DotNetBarManager1.GetItem("mnuStatChart"), DevComponents.DotNetBar.ButtonItem)
        YearItem = CType(DotNetBarManager1.GetItem("cmbStatYear"), DevComponents.DotNetBar.ComboBoxItem)
        Item = CType(DotNetBarManager1.GetItem("cmbStatSoftware"), DevComponents.DotNetBar.ComboBoxItem)

        'make chart item checked and others unchecked
        StatItem.Checked = False

        ChartItem.Checked = True

        'Enable the Year combobox
        YearItem.Enabled = True

        If Item.SelectedItem.Text = "Current Software" Then
            g_frmStat.DoChart(g_lngCurrentSoftware, CType(YearItem.SelectedItem, String))
        End If

        If Item.SelectedItem.Text = "All Software" Then
            g_frmStat.DoChartAll(CType(YearItem.SelectedItem, String))
        End If

    End Sub

    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Copies the global limit count into the shared flag each time the window is activated.
        ' The method returns early unless the flag holds one of the listed values.
        gshwInterruptedFlag = g_lngSoftwareLimitCount

        If Not (gshwInterruptedFlag = 2 Or _
                gshwInterruptedFlag = 5 Or _
                gshwInterruptedFlag = 10 Or _
                gshwInterruptedFlag = 10000) Then
            Exit Sub
        End If

        If gstrPWD = "" Then
            Exit Sub
        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is stopped first. Otherwise it could tick again while the modal message box is
        ' open and stack more prompts.
        Timer1.Enabled = False

        MessageBox.Show("SOA expired, register SOA at http://www.bralatec.com to continue use it.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        g_frmRegistration = New frmRegistration
        g_frmRegistration.ShowDialog()

        ' The application exits after the registration dialog closes, whatever the user did in it.
        Application.Exit()
    End Sub

    Private Sub pr_DoBackup()
        Dim lsDestinationDBFile As String = ""
        Dim lsTempDBPath As String
        Dim lsDBPath As String

        With SaveFileDialog1
            '''''''''''''''''''''''''''''''''''''''''''
            'Allow users to choose location and name
            '''''''''''''''''''''''''''''''''''''''''''
            .Title = "Backup Database"
            .Filter = "SOA Dadabase File(*.dbs)|*.dbs"
            ' The dialog asks before replacing an existing file, which is why the copy below may
            ' overwrite.
            .OverwritePrompt = True
            If .ShowDialog() = DialogResult.OK Then lsDestinationDBFile = .FileName
        End With

        ' A cancelled dialog leaves the file name empty.
        If lsDestinationDBFile = "" Then 'the file dialog was canceled
            Exit Sub
        End If

        lsTempDBPath = Application.StartupPath

        ' The source is always the SOA.dbs file in the startup folder, built with the same
        ' trailing-backslash test as elsewhere.
        If lsTempDBPath.Substring(lsTempDBPath.Length - 1) = "\" Then
            lsDBPath = lsTempDBPath & "SOA.dbs"
        Else
            lsDBPath = lsTempDBPath & "\SOA.dbs"
        End If

        '''''''''''''''''''''''''''''''''''''''''''
        ' Copy the database file into the new path
        '''''''''''''''''''''''''''''''''''''''''''
        File.Copy(lsDBPath, lsDestinationDBFile, True)

    End Sub

    ''' <summary>
    ''' Switches the shared connection to a user-chosen database file. The old connection string is
    ''' kept so the program can return to it if the new file cannot be opened.
    ''' </summary>
    Private Sub pr_OpenBackupDatabase()
        Dim lsDBFile As String = ""
        Dim lsBackUpFile As String = ""
        Dim bResult

        ' Saved before any change so the failure branch can restore exactly the previous data
        ' source.
        lsDBFile = cnSOA.ConnectionString

        bResult = MessageBox.Show("All opened windows will be closed, continue?", "Software and Order Administration", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If bResult = vbNo Then
            Exit Sub
        End If

        ' gb_CheckInputData can stop the switch before any file is chosen or the connection is
        ' touched.
        If gb_CheckInputData() = False Then
            Exit Sub
        End If

        With OpenFileDialog1
            '''''''''''''''''''''''''''''''''''''''''''
            'Allow users to choose location and name
            '''''''''''''''''''''''''''''''''''''''''''
            .Title = "Open Database File"
            ' CheckFileExists makes the dialog refuse names of files that are not there, so only
            ' existing files reach the open step.
            .CheckFileExists = True
            .Filter = "SOA Database File(*.dbs)|*.dbs"
            If .ShowDialog() = DialogResult.OK Then lsBackUpFile = .FileName
        End With

        If lsBackUpFile = "" Then 'the file dialog was canceled
            Exit Sub
        End If

        ' The old connection is closed and replaced with a new object whose data source is the
        ' chosen file.
        cnSOA.Close()
        cnSOA = Nothing
        cnSOA = New OleDb.OleDbConnection
        cnSOA.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source = " & lsBackUpFile & _
                                    ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
        Try
            cnSOA.Open()
        Catch ex As Exception
            MessageBox.Show("Can not open database file: " & lsBackUpFile & " .", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Error)
            'change to previous database
            cnSOA.ConnectionString = lsDBFile
            cnSOA.Open()
            Exit Sub
        End Try

        'successful to open backup database
        'refresh all forms
        goFrmExplorer.DoRefreshSoftwareList()

    End Sub

    ''' <summary>
    ''' Locates the help file in the startup folder and opens it with OpenDocument.
    ''' </summary>
    Private Sub pr_Help()
        Dim lsStartupPath As String
        Dim lsHelpPath As String

        lsStartupPath = Application.StartupPath

        If lsStartupPath.Substring(lsStartupPath.Length - 1) = "\" Then
            lsHelpPath = lsStartupPath & "SOA.chm"
        Else
            lsHelpPath = lsStartupPath & "\SOA.chm"
        End If

        OpenDocument(lsHelpPath)
    End Sub

End Class
