' Starts the program and holds the state its forms share: the form instances, the one open
' database connection and the license results. Main refuses to run a second copy, then opens the
' Jet database beside the program, falling back to a backup copy if it will not open. It then
' shows the splash, reads the license from the registry and creates the main window, running the
' trial checks only when no valid license was found. License and trial data go through Chilkat
' Crypt2 with fixed algorithm and passphrase pairs. The trial dates are kept twice, in the
' registry and in tblTrialInfo, and CheckTrialInfo must run before WriteTrialInfo. Smaller helpers
' check e-mail addresses, build mailto links, open documents on Windows and on Linux under Mono,
' and colour grids and panels after the main menu.
Option Explicit On
Imports SOA
Imports Chilkat
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Global.Common
Module Globals
    ''' <summary>
    ''' The single connection that every query in this module uses. Main opens it before anything
    ''' else reads data, and nothing here closes it.
    ''' </summary>
    Public cnSOA As OleDbConnection
    ''' <summary>
    ''' Main creates this only after ReadLicense. CheckTrialInfo, WriteTrialInfo, SetupNicePanel and
    ''' SetGridLayout all read from it, so none of them may run before it exists.
    ''' </summary>
    Public g_frmMain As frmMain
    Public g_frmSoftware As frmSoftware
    Public g_frmCustomer As frmCustomer
    Public g_frmBUG As frmBUG
    Public g_frmBUGDetails As frmBUGDetails
    Public g_frmVersion As frmVersion
    Public frmVERDetails As frmVersionDetails
    Public g_frmCustomerDetails As frmCustomerDetails
    Public goFrmExplorer As frmSoftwareList
    Public ShowColumnsForm As frmShowColumns
    Public frmGenerateVersionHistory_Main As frmGenerateVersionHistory
    Public g_frmEmail As frmEmail
    Public frmEmailTemplateInst As frmEmailTemplate
    Public g_frmSetting As frmSetting
    Public g_frmAbout As frmAbout
    Public g_frmSendMail As frmSendMail
    Public g_frmStat As frmStat
    Public g_frmSplash As frmSplash
    Public g_frmCustomerFind As frmCustomerFind
    Public g_frmRegistration As frmRegistration
    Public g_lngCurrentSoftware As Long
    Public g_blnAddMode As Boolean
    Public blnAddMode As Boolean
    Public glbCustomerDetail As Boolean
    Public gblnIsAddEmailTemplateMode As Boolean
    ''' <summary>
    ''' Registered name from a valid license. Empty means unlicensed, which makes Main run the trial
    ''' checks.
    ''' </summary>
    Public gstrPWD As String
    ''' <summary>
    ''' The allowed user count. Main sets it to 0, ReadLicense then sets it to 2 and replaces it
    ''' only with a license value of 2, 5, 10 or 10000.
    ''' </summary>
    Public g_lngSoftwareLimitCount As Integer
    Public gshwInterruptedFlag As Integer
    Public Const gstrDBPassword As String = "www.bralatec.com"

    ''' <summary>
    ''' Returns 1 or 0 rather than a Boolean, so callers compare the result with 1. A count above
    ''' one for this process name means another copy is running. On Windows the /proc files do not
    ''' exist, so only that count decides there.
    ''' </summary>
    Public Function PrevInstance() As Integer
        'return 1 if another instance is already running
        If Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Length > 1 Then
            Return 1
        End If
        ' Mono names the other copies after the runtime, not the program, so their command lines are read.
        For Each proc As Process In Process.GetProcesses()
            ' The current process is skipped so that its own command line does not count.
            ' Processes without a /proc entry are passed over.
            If proc.Id <> Process.GetCurrentProcess().Id And File.Exists("/proc/" & proc.Id & "/cmdline") Then
                ' The cmdline file holds the arguments separated by NUL characters. The file name
                ' of each argument is compared, ignoring case, with this process's name plus .exe.
                For Each arg As String In File.ReadAllText("/proc/" & proc.Id & "/cmdline").Split(ChrW(0))
                    If LCase(Path.GetFileName(arg)) = LCase(Process.GetCurrentProcess().ProcessName & ".exe") Then Return 1
                Next
            End If
        Next
        Return 0
    End Function

    <STAThread()> _
    Public Sub Main()

        ' This returns before the database is touched, so a second copy never opens or replaces
        ' SOA.dbs.
        If PrevInstance() = 1 Then
            MessageBox.Show("Software and Order Administration already running.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Application.Exit()
            Exit Sub
        End If

        Dim dbPath As String
        Dim backupPath As String

        ' The database and its backup are both looked for in the program's own folder.
        dbPath = Application.StartupPath
        backupPath = Application.StartupPath

        ' The separator is added only when the folder text does not already end with one, so both
        ' names are joined correctly either way.
        If (dbPath.Substring(dbPath.Length - 1) = "\") Then
            dbPath = dbPath + "SOA.dbs"
            backupPath = backupPath + "SOA.sck"
        Else
            dbPath = dbPath + "\SOA.dbs"
            backupPath = backupPath + "\SOA.sck"
        End If

        If File.Exists(dbPath) = True Then
            ' Setting Normal clears attributes such as read-only, so the database can be opened
            ' for writing.
            File.SetAttributes(dbPath, FileAttributes.Normal)
        Else
            MessageBox.Show("SOA.dbs does not exist, Software and Order Administration can not run.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.Exit()
            Exit Sub
        End If

        cnSOA = New OleDbConnection
        ' The database password is taken from the constant gstrDBPassword.
        cnSOA.ConnectionString = "Provider = Microsoft.Jet.OLEDB.4.0;Data Source = " & dbPath & ";Jet OLEDB:Database Password=" & gstrDBPassword
        Try
            cnSOA.Open()
        Catch ex As Exception
            ' On a failed open, the backup file is copied over the database and the open is tried
            ' once more. The database that failed (locked, say, not spoilt) is kept as SOA.dbs.bad,
            ' so its newer data is not lost.
            If File.Exists(backupPath) = True Then
                File.Copy(dbPath, dbPath & ".bad", True)
                File.Copy(backupPath, dbPath, True)
                ' This second Open is not inside a Try, so if the restored copy fails as well, the
                ' exception leaves Main.
                cnSOA.Open()
            Else
                MessageBox.Show("SOA.dbs is not correct, Software and Order Administration can not run.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Application.Exit()
                Exit Sub
            End If
        End Try

        ' Reset before ReadLicense, which fills gstrPWD and the user limit only when a license
        ' passes every check.
        gstrPWD = ""
        g_lngSoftwareLimitCount = 0
        g_frmSplash = New frmSplash
        Application.DoEvents()
        ' The splash is modal, so license reading waits until it closes.
        g_frmSplash.ShowDialog()
        Application.DoEvents()
        ReadLicense()

        g_frmMain = New frmMain
        g_frmMain.WindowState = FormWindowState.Normal
        If gstrPWD = "" Then
            ' CheckTrialInfo must run before WriteTrialInfo, because WriteTrialInfo reads the
            ' Timer1 state that the check sets. Both need g_frmMain to exist already.
            CheckTrialInfo()
            WriteTrialInfo()
        End If
        ' Run returns when the main window closes, and Main then ends.
        Application.Run(g_frmMain)
        Application.DoEvents()

    End Sub

    Public Function Software_GetSoftwareNameByID(ByVal softwareID As Long) As String
        'return software name of given software ID

        Dim cmd As OleDbCommand
        Dim reader As OleDbDataReader
        Dim softwareName As String

        ' The ID is a Long, so it goes into the SQL text as plain digits. A matching row must
        ' exist, because the result of Read is not checked before the column is read.
        cmd = New OleDbCommand("SELECT SoftwareName FROM tblSoftware WHERE SoftwareID=" & softwareID, cnSOA)
        reader = cmd.ExecuteReader
        reader.Read()
        softwareName = CType(reader.Item("SoftwareName"), String)
        reader.Close()

        Return softwareName

    End Function

    ''' <summary>
    ''' Opens a file or an address (http:, mailto:) with the program the desktop assigns to it.
    ''' Mono hands neither on to the desktop, so on Linux xdg-open is started with it; a path's
    ''' backslashes become slashes, as MONO_IOMAP does for the program's own file calls.
    ''' </summary>
    Public Sub OpenDocument(ByVal target As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' The target is wrapped in quotes so that a path containing spaces stays one argument
            ' to xdg-open.
            Process.Start("xdg-open", """" & target.Replace("\", "/") & """")
        Else
            ' On Windows the shell chooses the handler from the file type or the URL scheme.
            Process.Start(target)
        End If
    End Sub

    Public Function SendMessage(ByVal address As String, Optional ByVal subject As String = "", Optional ByVal body As String = "") As Boolean
        Dim success As Boolean = True

        Dim url As String
        url = address
        If LCase(Left(url, 7)) <> "mailto:" Then url = "mailto:" & url
        If subject <> "" Then url = url & "?subject=" & Uri.EscapeDataString(subject)
        If body <> "" Then
            ' The body joins with ? when it is the first query part and with & after a subject.
            ' For example, subject A and body B give mailto:x?subject=A&body=B.
            url = url & IIf(subject = "", "?", "&")
            url = url & "body=" & Uri.EscapeDataString(body)
        End If
        ' Any exception from starting the handler turns into False. True says only that the start
        ' did not throw.
        Try
            OpenDocument(url)
        Catch
            success = False
        End Try

        Return success
    End Function

    ' Shows a Validating handler's refusal. Mono raises Validating again while the focus stays in the
    ' refused box: a second time for the same click, and each time the main window is activated again,
    ' as when the message closes (the message came back without end). Those refuse without a message.
    Private mblnRefusing As Boolean

    Public Sub RefuseInput(ByVal box As Control, ByVal text As String)
        ' The flag drops every repeat raised while a message is showing or waiting to reset. A box
        ' that is still the form's active control is one of the repeats the note above describes,
        ' so it is refused without a message.
        If mblnRefusing OrElse box.FindForm().ActiveControl Is box Then Exit Sub
        ' The flag is set before the modal message, so Validating raised while the message is open
        ' returns at once.
        mblnRefusing = True
        MessageBox.Show(text, "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ' BeginInvoke posts the reset, so it runs only after the message box closes and after the
        ' events already queued. Those queued events therefore still see the flag set. Cancelling
        ' the validation is left to the caller.
        box.BeginInvoke(New MethodInvoker(Sub() mblnRefusing = False))
    End Sub

    Public Function IsValidEmail(ByVal email As String) As Boolean
        'Return True if email is correct
        'Return False if email is not correct

        Dim atPos As Integer, dotPos As Integer

        'Check if contains invalid characters
        If Regex.IsMatch(email, "^[-A-Za-z0-9_@.]+$") = False Then
            Return False
        End If

        atPos = email.IndexOf("@"c)
        If atPos <= 0 Or atPos >= (email.Length - 3) Then
            Return False
        End If

        ' A second at sign anywhere after the first refuses the address.
        If email.IndexOf("@"c, atPos + 1) >= 0 Then
            Return False
        End If

        dotPos = email.LastIndexOf("."c)
        ' The last dot must come at least two places after the at sign. For example, ab@.cd has
        ' dotPos 3 and atPos+1 also 3, so it is refused, and an address with no dot is refused
        ' too.
        If dotPos < 0 Or dotPos <= (atPos + 1) Then
            Return False
        End If

        ' Mid is 1-based, so position atPos+2 is the character right after the at sign. This
        ' catches a@.b.cd, whose later dot passed the check above.
        If Mid(email, atPos + 2, 1) = "." Then
            Return False
        End If

        ' Leading and trailing dots are refused. Other placements, such as two dots in a row, are
        ' not checked.
        If Mid(email, 1, 1) = "." Then
            Return False
        End If

        If Mid(email, email.Length, 1) = "." Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Widths are stored per form name in tblColumnWidth. Each row found sets the width of the grid
    ''' column with that name, and columns without a row keep their current width. The form name is
    ''' passed as a parameter, not joined into the SQL.
    ''' </summary>
    Public Sub SetColumnWidth(ByVal frm As Form, ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid)
        'Update gridview column width
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader

        cmd = New OleDbCommand("SELECT ColumnName,ColumnWidth FROM tblColumnWidth WHERE FormName=?", cnSOA)
        cmd.Parameters.AddWithValue("@FormName", frm.Name)
        dr = cmd.ExecuteReader
        While dr.Read
            grid.Cols.Item(dr.Item("ColumnName")).width = dr.Item("ColumnWidth")
        End While
        dr.Close()
        dr = Nothing
        cmd = Nothing

    End Sub

    Private Function GetDriveSerialNumber() As String
        'return hard drive serial number

        Dim serial As String
        serial = ""
        ' Drive numbers 0 to 3 are tried in turn, and the first serial that is not Nothing is
        ' kept.
        For i As Integer = 0 To 3
            Dim drive As New SOA.DriveInfo(i)
            If drive.SerialNumber Is Nothing = False Then
                serial = drive.SerialNumber
                Exit For
            End If
        Next
        ' A fixed value is used when no drive gives a serial, so the license checks always compare
        ' against non-empty text.
        If serial = "" Then serial = "1234567890"
        Return serial

    End Function

    ''' <summary>
    ''' Hex text of the rijndael-encrypted drive serial. ReadLicense and DecryptString use the same algorithm,
    ''' encoding, charset and passphrase; all of them must change together.
    ''' </summary>
    Public Function getHardwareSerial() As String
        'return license based on Hard drive

        Dim serial As String
        Dim crypt As Crypt2
        Dim license As String

        'read Serial Number
        serial = GetDriveSerialNumber()

        'encrypt
        crypt = New Crypt2
        ' Unlocking comes first, as in every Crypt2 set-up in this module, before the algorithm,
        ' the hex encoding, the unicode charset and the key are set.
        crypt.UnlockComponent("CHILKAT_UNLOCK_CODE")
        crypt.CryptAlgorithm = "rijndael"
        crypt.EncodingMode = "Hex"
        crypt.Charset = "unicode"
        ' The key is derived from the passphrase, so every method using this passphrase with
        ' rijndael gets the same key.
        crypt.SecretKey = crypt.GenerateSecretKey("LICENSE_KEY_PASSPHRASE")
        license = crypt.EncryptStringENC(serial)

        crypt = Nothing

        Return license

    End Function

    ''' <summary>
    ''' Reverses getHardwareSerial and any other value encrypted with the same settings.
    ''' </summary>
    Public Function DecryptString(ByVal text As String) As String
        'return decrypted string
        Dim crypt As Crypt2
        Dim result As String
        crypt = New Crypt2
        crypt.UnlockComponent("CHILKAT_UNLOCK_CODE")
        crypt.CryptAlgorithm = "rijndael"
        crypt.EncodingMode = "Hex"
        crypt.Charset = "unicode"
        crypt.SecretKey = crypt.GenerateSecretKey("LICENSE_KEY_PASSPHRASE")

        ' Only text encrypted with rijndael and this passphrase comes back readable. The license
        ' value and the trial data use other algorithms or passphrases.
        result = crypt.DecryptStringENC(text)
        crypt = Nothing

        Return result
    End Function

    ''' <summary>
    ''' g_lngSoftwareLimitCount is set to 2 before parsing, so every early exit leaves 2 users and an empty gstrPWD, which
    ''' makes Main run the trial checks.
    ''' </summary>
    Private Sub ReadLicense()
        'read license key from registry
        'License is "#2#"+HardDrive Serial Number+"#"+Registered Name+"#"+Date+"#"+Number of users

        g_lngSoftwareLimitCount = 2

        Dim serial As String
        Dim license As String
        Dim regKey As RegistryKey
        Dim licenseSerial As String
        Dim pos As Integer

        Dim crypt As Crypt2

        ' The program's key under HKLM\Software is opened read-only. A missing key or an empty
        ' License value leaves the defaults set above.
        regKey = Registry.LocalMachine.OpenSubKey("Software\BralaTec\SOA", False)
        If regKey Is Nothing Then
            Exit Sub
        End If
        license = CType(regKey.GetValue("License", ""), String)
        If license = "" Then
            Try
                regKey.Close()
            Catch ex As Exception
                'do nothing
            End Try
            Exit Sub
        End If

        regKey.Close()

        crypt = New Chilkat.Crypt2
        crypt.UnlockComponent("CHILKAT_UNLOCK_CODE")
        crypt.CryptAlgorithm = "blowfish"
        crypt.EncodingMode = "Hex"
        crypt.Charset = "unicode"
        crypt.SecretKey = crypt.GenerateSecretKey("LICENSE_BLOWFISH_PASSPHRASE")
        ' The stored value is hex text, decrypted with blowfish and a passphrase of its own, not
        ' the rijndael key used for the drive serial.
        license = crypt.DecryptStringENC(license)
        crypt = Nothing

        'first three characters are #2#
        If license.Length < 4 Then Exit Sub
        If Mid(license, 1, 3) <> "#2#" Then Exit Sub
        ' This drops the #2# prefix. Worked example: #2#ABC#Name#<date>#5 becomes
        ' ABC#Name#<date>#5.
        license = Mid(license, 4, license.Length - 3)

        'find next "#"
        pos = license.IndexOf("#")
        If pos < 1 Then Exit Sub

        'get Serial Number
        licenseSerial = Mid(license, 1, pos)
        serial = GetDriveSerialNumber() 'serial number

        ' The license serial must equal the current drive's serial in length and in every
        ' character, which ties the license to this machine.
        If licenseSerial.Length <> serial.Length Then Exit Sub
        For i As Integer = 1 To licenseSerial.Length
            If Mid(licenseSerial, i, 1) <> Mid(serial, i, 1) Then Exit Sub
        Next

        crypt = New Chilkat.Crypt2

        crypt.UnlockComponent("CHILKAT_UNLOCK_CODE")
        crypt.CryptAlgorithm = "rijndael"
        crypt.EncodingMode = "Hex"
        crypt.Charset = "unicode"
        crypt.SecretKey = crypt.GenerateSecretKey("LICENSE_KEY_PASSPHRASE")

        Dim encrypted As String
        ' The serial from the license is encrypted again and compared with getHardwareSerial(), which encrypts
        ' the current drive serial with the same settings.
        encrypted = crypt.EncryptStringENC(licenseSerial)
        crypt = Nothing
        Dim expected As String
        expected = getHardwareSerial()
        ' Ciphertexts of different lengths stop here, before the character comparison.
        If encrypted.Length <> expected.Length Then Exit Sub
        For i As Integer = 1 To licenseSerial.Length
            If Mid(encrypted, i, 1) <> Mid(expected, i, 1) Then Exit Sub
        Next

        ' This skips the serial and its #. Reading from pos+2 turns ABC#Name#<date>#5 into
        ' Name#<date>#5.
        license = Mid(license, pos + 2, license.Length - pos - 1)

        pos = license.IndexOf("#")
        ' Only a missing or empty name field shows a warning. Every other failure in this sub
        ' returns silently.
        If pos < 1 Then
            MessageBox.Show("Invaliad License", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim userName As String
        Dim licenseDate As Date
        Dim users As Integer

        userName = Mid(license, 1, pos)
        license = Mid(license, pos + 2, license.Length - pos - 1)

        pos = license.IndexOf("#")
        If pos < 1 Then Exit Sub

        Try
            ' CType parses the text with the current culture. Text that is not a date there ends
            ' parsing.
            licenseDate = CType(Mid(license, 1, pos), Date)
        Catch ex As Exception
            Exit Sub
        End Try

        license = Mid(license, pos + 2, license.Length - pos - 1)
        pos = license.IndexOf("#")
        ' The user count must be the last field, so any further # ends parsing.
        If pos > 0 Then Exit Sub

        Try
            users = CType(license, Integer)
        Catch ex As InvalidCastException
            Exit Sub
        End Try

        ' Only 2, 5, 10 or 10000 users are accepted. Any other number leaves the defaults.
        If users <> 2 And users <> 5 And users <> 10 And users <> 10000 Then
            Exit Sub
        End If

        'do not check registered user now.
        gstrPWD = userName
        g_lngSoftwareLimitCount = users

    End Sub

    'write trial info
    Private Sub WriteTrialInfo()

        ' Stores the trial dates twice: in the registry with rijndael and in tblTrialInfo with
        ' twofish, each under its own passphrase. CheckTrialInfo decrypts and compares both
        ' copies. Each run rewrites every field from today's date except TrialInfoI, the first-use
        ' date, which is written only when it is absent.
        Dim adapter As OleDbDataAdapter
        Dim ds As DataSet
        Dim dateToday As Date
        Dim datePlus1 As Date
        Dim datePlus17 As Date
        Dim datePlus29 As Date
        Dim datePlus31 As Date
        Dim datePlus37 As Date
        Dim datePlus7 As Date
        Dim datePlus13 As Date
        Dim dateFirstUse As Date
        Dim datePlus61 As Date
        Dim infoG As String
        Dim infoA As String
        Dim infoB As String
        Dim infoC As String
        Dim infoD As String
        Dim infoE As String
        Dim infoF As String
        Dim infoH As String
        Dim infoI As String
        Dim infoJ As String

        Dim crypt As Crypt2
        Dim regKey As RegistryKey

        ' Timer1 enabled means CheckTrialInfo refused the trial. All ten registry values then get
        ' the same fixed text while the database is left alone. The database's A and B hold
        ' different dates, so on the next check the two copies cannot both match.
        If g_frmMain.Timer1.Enabled = True Then
            'MUST EXPIRED
            'Write Registry
            regKey = Registry.LocalMachine.OpenSubKey("Software", True)
            regKey = regKey.CreateSubKey("BralaTec")
            regKey = regKey.CreateSubKey("SOA")

            regKey.SetValue("TrialInfoA", "EE31E7058E7FFC82955D9E948E20241B8FE4939DBA545E0A68BA61FDB4B067EA")
            regKey.SetValue("TrialInfoB", "EE31E7058E7FFC82955D9E948E20241B8FE4939DBA545E0A68BA61FDB4B067EA")
            regKey.SetValue("TrialInfoC", "EE31E7058E7FFC82955D9E948E20241B8FE4939DBA545E0A68BA61FDB4B067EA")
            regKey.SetValue("TrialInfoD", "EE31E7058E7FFC82955D9E948E20241B8FE4939DBA545E0A68BA61FDB4B067EA")
            regKey.SetValue("TrialInfoE", "EE31E7058E7FFC82955D9E948E20241B8FE4939DBA545E0A68BA61FDB4B067EA")
            regKey.SetValue("TrialInfoF", "EE31E7058E7FFC82955D9E948E20241B8FE4939DBA545E0A68BA61FDB4B067EA")
            regKey.SetValue("TrialInfoG", "EE31E7058E7FFC82955D9E948E20241B8FE4939DBA545E0A68BA61FDB4B067EA")
            regKey.SetValue("TrialInfoH", "EE31E7058E7FFC82955D9E948E20241B8FE4939DBA545E0A68BA61FDB4B067EA")
            regKey.SetValue("TrialInfoI", "EE31E7058E7FFC82955D9E948E20241B8FE4939DBA545E0A68BA61FDB4B067EA")
            regKey.SetValue("TrialInfoJ", "EE31E7058E7FFC82955D9E948E20241B8FE4939DBA545E0A68BA61FDB4B067EA")

            regKey.Close()

            Exit Sub
        End If

        ' CheckTrialInfo reads back only G (today, the last use) and I (the first use) as dates.
        ' The other offsets, such as A = today+1 and B = today+17, are only compared between the
        ' two copies.
        dateToday = Today
        datePlus1 = dateToday.AddDays(1)
        datePlus17 = dateToday.AddDays(17)
        datePlus29 = dateToday.AddDays(29)
        datePlus31 = dateToday.AddDays(31)
        datePlus37 = dateToday.AddDays(37)
        datePlus7 = dateToday.AddDays(7)
        datePlus13 = dateToday.AddDays(13)
        dateFirstUse = Today
        datePlus61 = dateToday.AddDays(61)

        infoG = CType(dateToday, String)
        infoA = CType(datePlus1, String)
        infoB = CType(datePlus17, String)
        infoC = CType(datePlus29, String)
        infoD = CType(datePlus31, String)
        infoE = CType(datePlus37, String)
        infoF = CType(datePlus7, String)
        infoH = CType(datePlus13, String)
        infoI = CType(dateFirstUse, String)
        infoJ = CType(datePlus61, String)

        crypt = New Chilkat.Crypt2

        crypt.UnlockComponent("CHILKAT_UNLOCK_CODE")
        crypt.CryptAlgorithm = "rijndael"
        crypt.EncodingMode = "Hex"
        crypt.Charset = "unicode"
        crypt.SecretKey = crypt.GenerateSecretKey("TRIAL_REGISTRY_PASSPHRASE")

        ' Encrypted with the registry passphrase. CheckTrialInfo decrypts the registry copy with
        ' the same settings.
        infoG = crypt.EncryptStringENC(infoG)
        infoA = crypt.EncryptStringENC(infoA)
        infoB = crypt.EncryptStringENC(infoB)
        infoC = crypt.EncryptStringENC(infoC)
        infoD = crypt.EncryptStringENC(infoD)
        infoE = crypt.EncryptStringENC(infoE)
        infoF = crypt.EncryptStringENC(infoF)
        infoH = crypt.EncryptStringENC(infoH)
        infoI = crypt.EncryptStringENC(infoI)
        infoJ = crypt.EncryptStringENC(infoJ)

        crypt = Nothing

        'Write Registry
        regKey = Registry.LocalMachine.OpenSubKey("Software", True)
        regKey = regKey.CreateSubKey("BralaTec")
        regKey = regKey.CreateSubKey("SOA")

        regKey.SetValue("TrialInfoA", infoA)
        regKey.SetValue("TrialInfoB", infoB)
        regKey.SetValue("TrialInfoC", infoC)
        regKey.SetValue("TrialInfoD", infoD)
        regKey.SetValue("TrialInfoE", infoE)
        regKey.SetValue("TrialInfoF", infoF)
        regKey.SetValue("TrialInfoG", infoG)
        regKey.SetValue("TrialInfoH", infoH)

        ' A first-use date, once written, is kept, so later runs do not move the 30-day window.
        If regKey.GetValue("TrialInfoI", "") = "" Then
            regKey.SetValue("TrialInfoI", infoI)
        End If

        regKey.SetValue("TrialInfoJ", infoJ)

        regKey.Close()

        'write db
        infoG = CType(dateToday, String)
        infoA = CType(datePlus1, String)
        infoB = CType(datePlus17, String)
        infoC = CType(datePlus29, String)
        infoD = CType(datePlus31, String)
        infoE = CType(datePlus37, String)
        infoF = CType(datePlus7, String)
        infoH = CType(datePlus13, String)
        infoI = CType(dateFirstUse, String)
        infoJ = CType(datePlus61, String)

        crypt = New Chilkat.Crypt2

        crypt.UnlockComponent("CHILKAT_UNLOCK_CODE")
        crypt.CryptAlgorithm = "twofish"
        crypt.EncodingMode = "Hex"
        crypt.Charset = "unicode"
        ' The database copy uses twofish and its own passphrase, so the same date is stored as
        ' different text in the two places.
        crypt.SecretKey = crypt.GenerateSecretKey("TRIAL_DATABASE_PASSPHRASE")

        infoG = crypt.EncryptStringENC(infoG)
        infoA = crypt.EncryptStringENC(infoA)
        infoB = crypt.EncryptStringENC(infoB)
        infoC = crypt.EncryptStringENC(infoC)
        infoD = crypt.EncryptStringENC(infoD)
        infoE = crypt.EncryptStringENC(infoE)
        infoF = crypt.EncryptStringENC(infoF)
        infoH = crypt.EncryptStringENC(infoH)
        infoI = crypt.EncryptStringENC(infoI)
        infoJ = crypt.EncryptStringENC(infoJ)

        crypt = Nothing

        adapter = New OleDbDataAdapter("SELECT * FROM tblTrialInfo", cnSOA)
        ds = New DataSet()

        ' OleDb parameters are positional: each ? takes the parameter added in the same order. The
        ' Add calls below must therefore follow the column order of the SQL. Each one maps to its
        ' source column in the DataRow.
        adapter.InsertCommand = New OleDbCommand("INSERT INTO tblTrialInfo (TrialInfoA,TrialInfoB,TrialInfoC,TrialInfoD,TrialInfoE,TrialInfoF,TrialInfoG,TrialInfoH,TrialInfoI,TrialInfoJ) VALUES(?,?,?,?,?,?,?,?,?,?)", cnSOA)
        ' The UPDATE has no WHERE clause, so it writes every row. The code reads and changes only
        ' the first row.
        adapter.UpdateCommand = New OleDbCommand("UPDATE tblTrialInfo SET TrialInfoA=?,TrialInfoB=?,TrialInfoC=?,TrialInfoD=?,TrialInfoE=?,TrialInfoF=?,TrialInfoG=?,TrialInfoH=?,TrialInfoI=?,TrialInfoJ=?", cnSOA)

        adapter.InsertCommand.Parameters.Add("@TrialInfoA", OleDbType.VarChar, 1000, "TrialInfoA")
        adapter.InsertCommand.Parameters.Add("@TrialInfoB", OleDbType.VarChar, 1000, "TrialInfoB")
        adapter.InsertCommand.Parameters.Add("@TrialInfoC", OleDbType.VarChar, 1000, "TrialInfoC")
        adapter.InsertCommand.Parameters.Add("@TrialInfoD", OleDbType.VarChar, 1000, "TrialInfoD")
        adapter.InsertCommand.Parameters.Add("@TrialInfoE", OleDbType.VarChar, 1000, "TrialInfoE")
        adapter.InsertCommand.Parameters.Add("@TrialInfoF", OleDbType.VarChar, 1000, "TrialInfoF")
        adapter.InsertCommand.Parameters.Add("@TrialInfoG", OleDbType.VarChar, 1000, "TrialInfoG")
        adapter.InsertCommand.Parameters.Add("@TrialInfoH", OleDbType.VarChar, 1000, "TrialInfoH")
        adapter.InsertCommand.Parameters.Add("@TrialInfoI", OleDbType.VarChar, 1000, "TrialInfoI")
        adapter.InsertCommand.Parameters.Add("@TrialInfoJ", OleDbType.VarChar, 1000, "TrialInfoJ")

        adapter.UpdateCommand.Parameters.Add("@TrialInfoA", OleDbType.VarChar, 1000, "TrialInfoA")
        adapter.UpdateCommand.Parameters.Add("@TrialInfoB", OleDbType.VarChar, 1000, "TrialInfoB")
        adapter.UpdateCommand.Parameters.Add("@TrialInfoC", OleDbType.VarChar, 1000, "TrialInfoC")
        adapter.UpdateCommand.Parameters.Add("@TrialInfoD", OleDbType.VarChar, 1000, "TrialInfoD")
        adapter.UpdateCommand.Parameters.Add("@TrialInfoE", OleDbType.VarChar, 1000, "TrialInfoE")
        adapter.UpdateCommand.Parameters.Add("@TrialInfoF", OleDbType.VarChar, 1000, "TrialInfoF")
        adapter.UpdateCommand.Parameters.Add("@TrialInfoG", OleDbType.VarChar, 1000, "TrialInfoG")
        adapter.UpdateCommand.Parameters.Add("@TrialInfoH", OleDbType.VarChar, 1000, "TrialInfoH")
        adapter.UpdateCommand.Parameters.Add("@TrialInfoI", OleDbType.VarChar, 1000, "TrialInfoI")
        adapter.UpdateCommand.Parameters.Add("@TrialInfoJ", OleDbType.VarChar, 1000, "TrialInfoJ")

        ' Fill loads the existing rows, so Update can run UPDATE for a changed row or INSERT for a
        ' new one.
        adapter.Fill(ds, "tblTrialInfo")

        Dim dr As DataRow
        If ds.Tables.Item("tblTrialInfo").Rows.Count > 0 Then
            'update
            dr = ds.Tables.Item("tbltrialInfo").Rows(0)
            With dr
                .Item("TrialInfoA") = infoA
                .Item("TrialInfoB") = infoB
                .Item("TrialInfoC") = infoC
                .Item("TrialInfoD") = infoD
                .Item("TrialInfoE") = infoE
                .Item("TrialInfoF") = infoF
                .Item("TrialInfoG") = infoG
                .Item("TrialInfoH") = infoH
                ' A row without a first-use date gets today's date; an existing date is kept.
                If IsDBNull(.Item("TrialInfoI")) = True Then
                    'ok not all user has this item
                    .Item("TrialInfoI") = infoI
                End If
                .Item("TrialInfoJ") = infoJ
            End With
            adapter.Update(ds, "tblTrialInfo")
            dr = Nothing
        Else
            dr = ds.Tables.Item("tblTrialInfo").NewRow
            With dr
                .Item("TrialInfoA") = infoA
                .Item("TrialInfoB") = infoB
                .Item("TrialInfoC") = infoC
                .Item("TrialInfoD") = infoD
                .Item("TrialInfoE") = infoE
                .Item("TrialInfoF") = infoF
                .Item("TrialInfoG") = infoG
                .Item("TrialInfoH") = infoH
                .Item("TrialInfoI") = infoI
                .Item("TrialInfoJ") = infoJ
            End With
            ds.Tables.Item("tblTrialInfo").Rows.Add(dr)
            ' An insert failure is shown as a warning, and start-up continues.
            Try
                adapter.Update(ds, "tblTrialInfo")
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
            dr = Nothing
        End If
        ds = Nothing
        adapter = Nothing

    End Sub

    ''' <summary>
    ''' Compares the registry copy (rijndael) with the database copy (twofish) field by field, then
    ''' checks the first-use and last-use dates. Any failure enables g_frmMain.Timer1. A missing registry
    ''' key or an empty tblTrialInfo leaves Timer1 as it is.
    ''' </summary>
    Private Sub CheckTrialInfo()
        'check trial info

        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim today As Date
        Dim firstUsed As Date
        Dim lastUsed As Date
        Dim crypt As Crypt2
        Dim regKey As RegistryKey

        Dim dbA As String
        Dim dbB As String
        Dim dbC As String
        Dim dbD As String
        Dim dbE As String
        Dim dbF As String
        Dim dbG As String
        Dim dbH As String
        Dim dbI As String
        Dim dbJ As String

        regKey = Registry.LocalMachine.OpenSubKey("Software\BralaTec\SOA", False)
        If regKey Is Nothing = True Then Exit Sub

        Dim regA As String
        Dim regB As String
        Dim regC As String
        Dim regD As String
        Dim regE As String
        Dim regF As String
        Dim regG As String
        Dim regH As String
        Dim regI As String
        Dim regJ As String
        regA = CType(regKey.GetValue("TrialInfoA", ""), String)
        regB = CType(regKey.GetValue("TrialInfoB", ""), String)
        regC = CType(regKey.GetValue("TrialInfoC", ""), String)
        regD = CType(regKey.GetValue("TrialInfoD", ""), String)
        regE = CType(regKey.GetValue("TrialInfoE", ""), String)
        regF = CType(regKey.GetValue("TrialInfoF", ""), String)
        regG = CType(regKey.GetValue("TrialInfoG", ""), String)
        regH = CType(regKey.GetValue("TrialInfoH", ""), String)
        regI = CType(regKey.GetValue("TrialInfoI", ""), String)
        regJ = CType(regKey.GetValue("TrialInfoJ", ""), String)
        regKey.Close()
        regKey = Nothing

        crypt = New Chilkat.Crypt2
        crypt.UnlockComponent("CHILKAT_UNLOCK_CODE")
        crypt.CryptAlgorithm = "rijndael"
        crypt.EncodingMode = "Hex"
        crypt.Charset = "unicode"
        crypt.SecretKey = crypt.GenerateSecretKey("TRIAL_REGISTRY_PASSPHRASE")
        ' Decrypted with the algorithm and passphrase that WriteTrialInfo used for the registry
        ' copy.
        regG = crypt.DecryptStringENC(regG)
        regA = crypt.DecryptStringENC(regA)
        regB = crypt.DecryptStringENC(regB)
        regC = crypt.DecryptStringENC(regC)
        regD = crypt.DecryptStringENC(regD)
        regE = crypt.DecryptStringENC(regE)
        regF = crypt.DecryptStringENC(regF)
        regH = crypt.DecryptStringENC(regH)
        regI = crypt.DecryptStringENC(regI)
        regJ = crypt.DecryptStringENC(regJ)
        crypt = Nothing

        cmd = New OleDbCommand("SELECT * FROM tblTrialInfo", cnSOA)
        dr = cmd.ExecuteReader

        ' Read moves to the first row, and only that row is compared.
        dr.Read()

        If dr.HasRows() = False Then
            'No trial info, Impossible
            dr.Close()
            dr = Nothing
            cmd = Nothing
            Exit Sub
        End If

        dbA = CType(dr.Item("TrialInfoA"), String)
        dbB = CType(dr.Item("TrialInfoB"), String)
        dbC = CType(dr.Item("TrialInfoC"), String)
        dbD = CType(dr.Item("TrialInfoD"), String)
        dbE = CType(dr.Item("TrialInfoE"), String)
        dbF = CType(dr.Item("TrialInfoF"), String)
        dbG = CType(dr.Item("TrialInfoG"), String)
        dbH = CType(dr.Item("TrialInfoH"), String)
        dbI = CType(dr.Item("TrialInfoI"), String)
        dbJ = CType(dr.Item("TrialInfoJ"), String)

        dr.Close()
        dr = Nothing
        cmd = Nothing

        crypt = New Chilkat.Crypt2
        crypt.UnlockComponent("CHILKAT_UNLOCK_CODE")
        crypt.CryptAlgorithm = "twofish"
        crypt.EncodingMode = "Hex"
        crypt.Charset = "unicode"
        crypt.SecretKey = crypt.GenerateSecretKey("TRIAL_DATABASE_PASSPHRASE")

        dbG = crypt.DecryptStringENC(dbG)
        dbA = crypt.DecryptStringENC(dbA)
        dbB = crypt.DecryptStringENC(dbB)
        dbC = crypt.DecryptStringENC(dbC)
        dbD = crypt.DecryptStringENC(dbD)
        dbE = crypt.DecryptStringENC(dbE)
        dbF = crypt.DecryptStringENC(dbF)
        dbH = crypt.DecryptStringENC(dbH)
        dbI = crypt.DecryptStringENC(dbI)
        dbJ = crypt.DecryptStringENC(dbJ)

        crypt = Nothing

        ' G, the last use, is not compared between the copies; each copy's G is checked against
        ' its own first-use date below. The first mismatch enables Timer1 and ends the check.
        If regA <> dbA Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

        If regB <> dbB Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

        If regC <> dbC Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

        If regD <> dbD Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

        If regE <> dbE Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

        If regF <> dbF Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

        If regH <> dbH Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

        If regI <> dbI Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

        If regJ <> dbJ Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

        'Check Registry
        today = Date.Today

        ' The registry dates are checked first, then the database's with the same four rules.
        firstUsed = CType(regI, Date)  'first used
        lastUsed = CType(regG, Date)  'last used

        ' Today falling before the first use, or before the last use, means the clock is earlier
        ' than a date already recorded.
        If today.CompareTo(firstUsed) < 0 Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

        If today.CompareTo(lastUsed) < 0 Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

        ' Worked example: first use on day 0 gives a limit of day 30. Today on day 30 passes,
        ' because only a later date fails, while day 31 fails. A last use after the limit also
        ' fails.
        firstUsed = firstUsed.AddDays(30)

        If today.CompareTo(firstUsed) > 0 Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

        If lastUsed.CompareTo(firstUsed) > 0 Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

        ' The same four rules now run on the database copy.
        lastUsed = CType(dbG, Date)   'last saved in db
        firstUsed = CType(dbI, Date)   'first used
        If today.CompareTo(firstUsed) < 0 Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

        If today.CompareTo(lastUsed) < 0 Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

        firstUsed = firstUsed.AddDays(30)

        If today.CompareTo(firstUsed) > 0 Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

        If lastUsed.CompareTo(firstUsed) > 0 Then
            g_frmMain.Timer1.Enabled = True
            Exit Sub
        End If

    End Sub

    Public Function gb_CheckInputData() As Boolean
        'return true if everything is closed
        If Not g_frmSoftware Is Nothing Then g_frmSoftware.Close()
        If Not g_frmCustomer Is Nothing Then g_frmCustomer.Close()
        If Not g_frmBUG Is Nothing Then g_frmBUG.Close()
        If Not g_frmVersion Is Nothing Then g_frmVersion.Close()
        If Not g_frmEmail Is Nothing Then g_frmEmail.Close()
        If Not g_frmStat Is Nothing Then g_frmStat.Close()

        If g_frmSoftware Is Nothing = False Or g_frmCustomer Is Nothing = False Or g_frmEmail Is Nothing = False Or g_frmBUG Is Nothing = False Or g_frmVersion Is Nothing = False Or g_frmStat Is Nothing = False Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Takes its colors from the MainMenu bar of g_frmMain, so g_frmMain must exist first.
    ''' </summary>
    Public Sub SetupNicePanel(ByRef panel As PureComponents.NicePanel.NicePanel)
        panel.Style.ContainerStyle.BackColor = g_frmMain.DotNetBarManager1.Bars("MainMenu").ColorScheme.MenuBarBackground
        panel.Style.ContainerStyle.FadeColor = g_frmMain.DotNetBarManager1.Bars("MainMenu").ColorScheme.BarBackground
    End Sub

    ''' <summary>
    ''' Fixed cells take the menu bar colour. Normal cells take the bar background, except in
    ''' frmStat, whose normal style is left unchanged.
    ''' </summary>
    Public Sub SetGridLayout(ByRef grid As C1.Win.C1FlexGrid.C1FlexGrid, Optional ByVal formName As String = "")
        'set color scheme for c1flexgrid

        grid.Styles.Fixed.BackColor = g_frmMain.DotNetBarManager1.Bars("MainMenu").ColorScheme.MenuBarBackground
        If formName <> "frmStat" Then
            grid.Styles.Normal.BackColor = g_frmMain.DotNetBarManager1.Bars("MainMenu").ColorScheme.BarBackground
        End If

    End Sub

    ''' <summary>
    ''' Builds a Windows name from the platform and the version numbers. A platform not listed, such
    ''' as Unix, or a Win32NT major version other than 3 to 6, leaves osName Nothing, and Nothing is
    ''' returned.
    ''' </summary>
    Public Function mf_strGetOSVersion() As String

        Dim osInfo As OperatingSystem
        Dim osName As String
        Dim revision As Integer
        Dim minor As Integer

        osInfo = Environment.OSVersion

        Select Case osInfo.Platform
            Case PlatformID.Win32Windows
                minor = osInfo.Version.Minor
                ' Win32Windows minor versions 0, 10 and 90 are mapped to the three names below.
                ' Any other minor version leaves osName Nothing.
                Select Case minor
                    Case 0
                        osName = "Windows 95"
                    Case 10
                        revision = osInfo.Version.Revision
                        Select Case revision.ToString
                            Case "2222A"
                                osName = "Windows 98 Second Edition"
                            Case Else
                                osName = "Windows 98"
                        End Select
                    Case 90
                        osName = "Windows Me"
                End Select
            Case PlatformID.Win32NT
                Select Case osInfo.Version.Major
                    Case 3
                        osName = "Windows NT 3.51"
                    Case 4
                        osName = "Windows NT 4.0"
                    Case 5
                        If osInfo.Version.Minor = 0 Then
                            osName = "Windows 2000"
                        ElseIf osInfo.Version.Minor = 1 Then
                            osName = "Windows XP"
                        ElseIf osInfo.Version.Minor = 2 Then
                            osName = "Windows Server 2003"
                        Else
                            osName = "Unknown Windows Version "
                        End If
                    Case 6
                        ' For major version 6, only minor 0 has a name of its own; other minor
                        ' versions return the unknown-version text.
                        If osInfo.Version.Minor = 0 Then
                            osName = "Windows Vista"
                        Else
                            osName = "Unknown Windows Version "
                        End If
                End Select
        End Select

        Return osName
    End Function

End Module
End Namespace
