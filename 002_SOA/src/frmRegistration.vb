' Registration dialog: on load it fills the user ID box from getHardwareSerial, and OK stores the
' typed license key under HKEY_LOCAL_MACHINE\Software before closing, while Cancel only closes.
Option Strict On
Option Explicit On 

Public Class frmRegistration
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim regKey As Microsoft.Win32.RegistryKey
        ' The Software key is opened writable because CreateSubKey below needs write access;
        ' CreateSubKey opens an existing subkey, so registering again overwrites the License
        ' value.
        regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
        regKey = regKey.CreateSubKey("BralaTec")
        regKey = regKey.CreateSubKey("SOA")
        regKey.SetValue("License", CType(txtLicenseKey.Text, String))
        regKey.Close()
        regKey = Nothing

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmRegistration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetupNicePanel(NicePanel1)
        Me.txtUserID.Text = getHardwareSerial
    End Sub

    Private Sub btnPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurchase.Click
        ' OpenDocument receives the purchase web address.
        OpenDocument("http://www.bralatec.com/purchase.htm")
    End Sub
End Class
