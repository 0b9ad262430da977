Imports Microsoft.Win32

''' <summary>
''' File → Backup Database and Open Database, the SOA.sck copy made on closing and used by the start,
''' and the trial's date rules as Sub Main runs them. The program keeps SOA.dbs and SOA.sck beside the
''' running program, which here is the test host; the registry is Mono's file registry, moved beside
''' the tests with MONO_REGISTRY_PATH. Message boxes are answered by a timer that keeps their texts.
''' </summary>
<Collection("SOA program")>
Public Class FileAndTrialTests
    Implements IDisposable

    Private Shared ReadOnly RegistryDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "registry")
    Private ReadOnly mDbPath As String = Path.Combine(Application.StartupPath, "SOA.dbs")
    Private ReadOnly mSckPath As String = Path.Combine(Application.StartupPath, "SOA.sck")
    Private ReadOnly mFiles As New List(Of String)

    Shared Sub New()
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", RegistryDir)
    End Sub

    Public Sub New()
        ' Mono reads MONO_REGISTRY_PATH at the first use of the registry; no test may run on the machine's.
        Dim store As Object = Type.GetType("Microsoft.Win32.KeyHandler").GetProperty("MachineStore", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Assert.Equal(RegistryDir, store)
        Registry.LocalMachine.DeleteSubKeyTree("Software\BralaTec", False)
        mFiles.AddRange({mDbPath, mSckPath, Path.Combine(Application.StartupPath, "SOA.lyt")})
        Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As String In mFiles
            File.Delete(f)
        Next
    End Sub

    <Fact>
    Public Sub BackupIsCopiedAndOpenDatabaseSwitchesToItOrKeepsTheCurrentOne()
        Dim backup As String = TempFile("backup.dbs")
        Dim notes As String = TempFile("notes.dbs")
        File.WriteAllText(notes, "not a database")
        MakeDatabase("Order Desk")

        RunSta(Sub()
                  OpenConnection()
                  ' No product window is open yet, as at the program's start.
                  g_frmSoftware = Nothing : g_frmCustomer = Nothing : g_frmBUG = Nothing : g_frmVersion = Nothing : g_frmEmail = Nothing : g_frmStat = Nothing
                  g_frmMain = New frmMain
                  g_frmMain.Show()
                  Application.DoEvents()

                  ChooseFile(g_frmMain.SaveFileDialog1, backup)
                  ClickItem(g_frmMain, "mnuFileBackupDB")
                  Assert.Equal({"Order Desk"}, ProductsIn(backup))

                  ' A cancelled backup writes nothing, not even over the last one.
                  Execute("INSERT INTO tblSoftware (SoftwareName) VALUES ('Help Desk')")
                  ChooseFile(g_frmMain.SaveFileDialog1, Nothing)
                  ClickItem(g_frmMain, "mnuFileBackupDB")
                  Assert.Equal({"Order Desk"}, ProductsIn(backup))

                  goFrmExplorer.DoRefreshSoftwareList()
                  OpenFirstProduct()
                  Assert.NotNull(g_frmSoftware)

                  ' A file that is no database: the open windows are closed, the current database stays.
                  Dim texts As List(Of String) = Answer(DialogResult.Yes)
                  ChooseFile(g_frmMain.OpenFileDialog1, notes)
                  ClickItem(g_frmMain, "mnuFileOpenBackupDB")
                  Assert.Equal({"All opened windows will be closed, continue?", "Can not open database file: " & notes & " ."}, texts)
                  Assert.Null(g_frmSoftware)
                  Assert.Equal(mDbPath, cnSOA.DataSource)
                  Assert.Equal({"Help Desk", "Order Desk"}, TreeProducts())

                  ' A cancelled choice opens nothing, not even the file chosen before.
                  texts.Clear()
                  ChooseFile(g_frmMain.OpenFileDialog1, Nothing)
                  ClickItem(g_frmMain, "mnuFileOpenBackupDB")
                  Assert.Equal({"All opened windows will be closed, continue?"}, texts)
                  Assert.Equal(mDbPath, cnSOA.DataSource)

                  ' The backup opens and the tree shows its products.
                  ChooseFile(g_frmMain.OpenFileDialog1, backup)
                  ClickItem(g_frmMain, "mnuFileOpenBackupDB")
                  Assert.Equal(backup, cnSOA.DataSource)
                  Assert.Equal({"Order Desk"}, TreeProducts())
                  g_frmMain.Close()
              End Sub, AddressOf CloseForms, "the forms did not finish in time")
    End Sub

    <Fact>
    Public Sub FileExitWritesTheBarLayoutWithTheProductToolbarsHidden()
        MakeDatabase("Order Desk")
        RunSta(Sub()
                   OpenConnection()
                   g_frmSoftware = Nothing : g_frmCustomer = Nothing : g_frmBUG = Nothing : g_frmVersion = Nothing : g_frmEmail = Nothing : g_frmStat = Nothing
                   g_frmMain = New frmMain
                   g_frmMain.Show()
                   Application.DoEvents()
                   OpenFirstProduct()
                   Assert.True(g_frmMain.DotNetBarManager1.Bars("ToolBar_Software").Visible)
                   ClickItem(g_frmMain, "mnuFileExit")
               End Sub, AddressOf CloseForms, "the forms did not finish in time")

        Dim layout As New Xml.XmlDocument
        layout.Load(Path.Combine(Application.StartupPath, "SOA.lyt"))
        Assert.Equal("true", layout.SelectSingleNode("//bar[@name='MainMenu']/@visible").Value)
        Assert.Equal("false", layout.SelectSingleNode("//bar[@name='ToolBar_Software']/@visible").Value)
    End Sub

    <Fact>
    Public Sub ACorruptDatabaseIsRestoredAtTheStartFromTheCopyMadeOnClosing()
        MakeDatabase("Order Desk")
        Assert.Empty(Start().Messages)
        Assert.True(File.Exists(mSckPath))

        File.WriteAllText(mDbPath, New String("x"c, 4096))
        mFiles.Add(mDbPath & ".bad")
        Dim started As StartResult = Start()
        Assert.Empty(started.Messages)
        Assert.Equal({"Order Desk"}, started.Products)
        Assert.Equal({"Order Desk"}, ProductsIn(mDbPath))
        ' The database that failed to open is kept, whatever made it fail.
        Assert.Equal(New String("x"c, 4096), File.ReadAllText(mDbPath & ".bad"))
    End Sub

    <Fact>
    Public Sub TheFirstStartRecordsTheFirstUseAndLaterStartsKeepIt()
        MakeDatabase("Order Desk")
        Assert.False(Start().Expired)
        Dim firstUse As String = CStr(Registry.LocalMachine.OpenSubKey("Software\BralaTec\SOA").GetValue("TrialInfoI"))
        Assert.NotEmpty(firstUse)
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM tblTrialInfo"))

        Assert.False(Start().Expired)
        Assert.Equal(firstUse, CStr(Registry.LocalMachine.OpenSubKey("Software\BralaTec\SOA").GetValue("TrialInfoI")))
    End Sub

    ''' <summary>
    ''' First and last use, in days before today, stored in the registry and the database; whether the
    ''' start finds the trial expired. An expired start spoils the registry copy, so the next start
    ''' expires as well.
    ''' </summary>
    <Theory>
    <InlineData(30, 0, False)>
    <InlineData(31, 1, True)>
    <InlineData(10, -1, True)>
    <InlineData(-1, -1, True)>
    Public Sub TheTrialRunsThirtyDaysFromTheFirstUseUpToTheLastUse(ByVal firstDaysAgo As Integer, ByVal lastDaysAgo As Integer, ByVal expired As Boolean)
        MakeDatabase("Order Desk")
        WriteTrial(Today.AddDays(-firstDaysAgo), Today.AddDays(-lastDaysAgo))
        Assert.Equal(expired, Start().Expired)
        Assert.Equal(expired, Start().Expired)
    End Sub

    <Fact>
    Public Sub DisagreeingCopiesExpireWithTheMessageThenTheRegistrationDialogAndTheEnd()
        MakeDatabase("Order Desk")
        Assert.False(Start().Expired)
        Execute("UPDATE tblTrialInfo SET TrialInfoA = TrialInfoB")

        Dim started As StartResult = Start(closeWhenShown:=False)
        Assert.True(started.Expired)
        Assert.Equal({"SOA expired, register SOA at http://www.bralatec.com to continue use it."}, started.Messages)
        Assert.True(started.RegistrationShown)
    End Sub

#Region " Helpers "

    Private Class StartResult
        Public Expired As Boolean
        Public Products As String()
        Public Messages As List(Of String)
        Public RegistrationShown As Boolean
    End Class

    ' Runs the program's start (Sub Main) on its own UI thread. Message boxes are answered with OK
    ' and the registration dialog with Cancel; once the main window shows, its state is kept and,
    ' with closeWhenShown, the window is closed (which ends the start).
    Private Function Start(Optional ByVal closeWhenShown As Boolean = True) As StartResult
        Dim result As New StartResult
        Dim timer As System.Windows.Forms.Timer = Nothing

        RunSta(Sub()
                   g_frmMain = Nothing
                   g_frmRegistration = Nothing
                   result.Messages = Answer(DialogResult.OK)
                   timer = New System.Windows.Forms.Timer With {.Interval = 50}
                   AddHandler timer.Tick, Sub()
                                              If g_frmRegistration IsNot Nothing AndAlso g_frmRegistration.Visible Then
                                                  result.RegistrationShown = True
                                                  g_frmRegistration.btnCancel.PerformClick()
                                              End If
                                              If g_frmMain IsNot Nothing AndAlso g_frmMain.Visible AndAlso result.Products Is Nothing Then
                                                  result.Expired = g_frmMain.Timer1.Enabled
                                                  result.Products = TreeProducts()
                                                  If closeWhenShown Then g_frmMain.Close()
                                              End If
                                          End Sub
                   timer.Start()
                   Common.Globals.Main()
               End Sub,
               Sub() If timer IsNot Nothing Then timer.Dispose(),
               "the start did not end in time")
        Return result
    End Function

    ' Selects the first product's "Software" node, which opens the product editor.
    Private Sub OpenFirstProduct()
        goFrmExplorer.trvSoftware.SelectedNode = goFrmExplorer.trvSoftware.Nodes(0).FirstNode
        Application.DoEvents()
    End Sub

    Private Function TreeProducts() As String()
        Return goFrmExplorer.trvSoftware.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).OrderBy(Function(t) t).ToArray()
    End Function

    Private Function TempFile(ByVal name As String) As String
        Dim p As String = Path.Combine(Path.GetTempPath(), "SOA.File." & Guid.NewGuid().ToString("N") & "." & name)
        mFiles.Add(p)
        Return p
    End Function

    ' SOA.dbs beside the program, made from SOA.sql, with one product.
    Private Sub MakeDatabase(ByVal product As String)
        CreateDatabase(mDbPath)
        Execute("INSERT INTO tblSoftware (SoftwareName) VALUES (@name)", product)
    End Sub

    ' Stores the trial data as WriteTrialInfo stores it on the day of the last use: the same ten
    ' dates in the registry (rijndael) and in tblTrialInfo (twofish), the first use as given.
    Private Sub WriteTrial(ByVal firstUse As Date, ByVal lastUse As Date)
        Dim dates As New Dictionary(Of String, Date) From {
            {"TrialInfoA", lastUse.AddDays(1)}, {"TrialInfoB", lastUse.AddDays(17)}, {"TrialInfoC", lastUse.AddDays(29)},
            {"TrialInfoD", lastUse.AddDays(31)}, {"TrialInfoE", lastUse.AddDays(37)}, {"TrialInfoF", lastUse.AddDays(7)},
            {"TrialInfoG", lastUse}, {"TrialInfoH", lastUse.AddDays(13)}, {"TrialInfoI", firstUse}, {"TrialInfoJ", lastUse.AddDays(61)}}

        Dim regKey As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\BralaTec\SOA")
        For Each pair As KeyValuePair(Of String, Date) In dates
            regKey.SetValue(pair.Key, Encrypt(CType(pair.Value, String), "rijndael", "TRIAL_REGISTRY_PASSPHRASE"))
        Next
        regKey.Close()

        Using con As New SqliteConnection("Data Source=" & mDbPath)
            con.Open()
            Using cmd As New SqliteCommand("INSERT INTO tblTrialInfo (" & String.Join(",", dates.Keys) & ") VALUES (@" & String.Join(",@", dates.Keys) & ")", con)
                For Each pair As KeyValuePair(Of String, Date) In dates
                    cmd.Parameters.AddWithValue("@" & pair.Key, Encrypt(CType(pair.Value, String), "twofish", "TRIAL_DATABASE_PASSPHRASE"))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Function Encrypt(ByVal text As String, ByVal algorithm As String, ByVal passphrase As String) As String
        Dim crypt As New Chilkat.Crypt2
        crypt.CryptAlgorithm = algorithm
        crypt.EncodingMode = "Hex"
        crypt.Charset = "unicode"
        crypt.SecretKey = crypt.GenerateSecretKey(passphrase)
        Return crypt.EncryptStringENC(text)
    End Function

    Private Function ProductsIn(ByVal dbPath As String) As String()
        Dim names As New List(Of String)
        Using con As New SqliteConnection("Data Source=" & dbPath)
            con.Open()
            Using cmd As New SqliteCommand("SELECT SoftwareName FROM tblSoftware ORDER BY SoftwareName", con)
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        names.Add(reader.GetString(0))
                    End While
                End Using
            End Using
        End Using
        Return names.ToArray()
    End Function

#End Region

End Class
