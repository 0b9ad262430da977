<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDefaultSender As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSmtpServer As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSmtpPort As System.Windows.Forms.TextBox
    Friend WithEvents grbSending As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAuthorName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAuthorCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAuthorHomepage As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtAuthorEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtAuthorAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtAuthorCity As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtAuthorZip As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtAuthorState As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtAuthorCountry As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtAuthorPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtAuthorFax As System.Windows.Forms.TextBox
    Friend WithEvents grbAuthor As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grbAuthor = New System.Windows.Forms.GroupBox
        Me.grbSending = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDefaultSender = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSmtpServer = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSmtpPort = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAuthorName = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtAuthorCompany = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtAuthorHomepage = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtAuthorEmail = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtAuthorAddress = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtAuthorCity = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtAuthorZip = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtAuthorState = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtAuthorCountry = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtAuthorPhone = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtAuthorFax = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grbSending.SuspendLayout()
        Me.grbAuthor.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbSending
        '
        Me.grbSending.Controls.Add(Me.Label1)
        Me.grbSending.Controls.Add(Me.txtDefaultSender)
        Me.grbSending.Controls.Add(Me.Label2)
        Me.grbSending.Controls.Add(Me.txtSmtpServer)
        Me.grbSending.Controls.Add(Me.Label3)
        Me.grbSending.Controls.Add(Me.txtSmtpPort)
        Me.grbSending.Location = New System.Drawing.Point(8, 8)
        Me.grbSending.Name = "grbSending"
        Me.grbSending.Size = New System.Drawing.Size(392, 114)
        Me.grbSending.TabIndex = 0
        Me.grbSending.TabStop = False
        Me.grbSending.Text = "Sending"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 17)
        Me.Label1.Text = "Default sender"
        '
        'txtDefaultSender
        '
        Me.txtDefaultSender.Location = New System.Drawing.Point(120, 24)
        Me.txtDefaultSender.MaxLength = 50
        Me.txtDefaultSender.Name = "txtDefaultSender"
        Me.txtDefaultSender.Size = New System.Drawing.Size(256, 21)
        Me.txtDefaultSender.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 17)
        Me.Label2.Text = "SMTP server"
        '
        'txtSmtpServer
        '
        Me.txtSmtpServer.Location = New System.Drawing.Point(120, 52)
        Me.txtSmtpServer.MaxLength = 100
        Me.txtSmtpServer.Name = "txtSmtpServer"
        Me.txtSmtpServer.Size = New System.Drawing.Size(256, 21)
        Me.txtSmtpServer.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 17)
        Me.Label3.Text = "SMTP port"
        '
        'txtSmtpPort
        '
        Me.txtSmtpPort.Location = New System.Drawing.Point(120, 80)
        Me.txtSmtpPort.MaxLength = 5
        Me.txtSmtpPort.Name = "txtSmtpPort"
        Me.txtSmtpPort.Size = New System.Drawing.Size(64, 21)
        Me.txtSmtpPort.TabIndex = 2
        '
        'grbAuthor
        '
        Me.grbAuthor.Controls.Add(Me.Label4)
        Me.grbAuthor.Controls.Add(Me.txtAuthorName)
        Me.grbAuthor.Controls.Add(Me.Label5)
        Me.grbAuthor.Controls.Add(Me.txtAuthorCompany)
        Me.grbAuthor.Controls.Add(Me.Label6)
        Me.grbAuthor.Controls.Add(Me.txtAuthorHomepage)
        Me.grbAuthor.Controls.Add(Me.Label7)
        Me.grbAuthor.Controls.Add(Me.txtAuthorEmail)
        Me.grbAuthor.Controls.Add(Me.Label8)
        Me.grbAuthor.Controls.Add(Me.txtAuthorAddress)
        Me.grbAuthor.Controls.Add(Me.Label9)
        Me.grbAuthor.Controls.Add(Me.txtAuthorCity)
        Me.grbAuthor.Controls.Add(Me.Label10)
        Me.grbAuthor.Controls.Add(Me.txtAuthorZip)
        Me.grbAuthor.Controls.Add(Me.Label11)
        Me.grbAuthor.Controls.Add(Me.txtAuthorState)
        Me.grbAuthor.Controls.Add(Me.Label12)
        Me.grbAuthor.Controls.Add(Me.txtAuthorCountry)
        Me.grbAuthor.Controls.Add(Me.Label13)
        Me.grbAuthor.Controls.Add(Me.txtAuthorPhone)
        Me.grbAuthor.Controls.Add(Me.Label14)
        Me.grbAuthor.Controls.Add(Me.txtAuthorFax)
        Me.grbAuthor.Location = New System.Drawing.Point(8, 130)
        Me.grbAuthor.Name = "grbAuthor"
        Me.grbAuthor.Size = New System.Drawing.Size(392, 338)
        Me.grbAuthor.TabIndex = 1
        Me.grbAuthor.TabStop = False
        Me.grbAuthor.Text = "Author (used by the author macros)"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 17)
        Me.Label4.Text = "Name"
        '
        'txtAuthorName
        '
        Me.txtAuthorName.Location = New System.Drawing.Point(120, 24)
        Me.txtAuthorName.MaxLength = 50
        Me.txtAuthorName.Name = "txtAuthorName"
        Me.txtAuthorName.Size = New System.Drawing.Size(256, 21)
        Me.txtAuthorName.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 17)
        Me.Label5.Text = "Company"
        '
        'txtAuthorCompany
        '
        Me.txtAuthorCompany.Location = New System.Drawing.Point(120, 52)
        Me.txtAuthorCompany.MaxLength = 100
        Me.txtAuthorCompany.Name = "txtAuthorCompany"
        Me.txtAuthorCompany.Size = New System.Drawing.Size(256, 21)
        Me.txtAuthorCompany.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 83)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 17)
        Me.Label6.Text = "Homepage"
        '
        'txtAuthorHomepage
        '
        Me.txtAuthorHomepage.Location = New System.Drawing.Point(120, 80)
        Me.txtAuthorHomepage.MaxLength = 100
        Me.txtAuthorHomepage.Name = "txtAuthorHomepage"
        Me.txtAuthorHomepage.Size = New System.Drawing.Size(256, 21)
        Me.txtAuthorHomepage.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 111)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 17)
        Me.Label7.Text = "Email"
        '
        'txtAuthorEmail
        '
        Me.txtAuthorEmail.Location = New System.Drawing.Point(120, 108)
        Me.txtAuthorEmail.MaxLength = 50
        Me.txtAuthorEmail.Name = "txtAuthorEmail"
        Me.txtAuthorEmail.Size = New System.Drawing.Size(256, 21)
        Me.txtAuthorEmail.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 139)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 17)
        Me.Label8.Text = "Address"
        '
        'txtAuthorAddress
        '
        Me.txtAuthorAddress.Location = New System.Drawing.Point(120, 136)
        Me.txtAuthorAddress.MaxLength = 100
        Me.txtAuthorAddress.Name = "txtAuthorAddress"
        Me.txtAuthorAddress.Size = New System.Drawing.Size(256, 21)
        Me.txtAuthorAddress.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 167)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 17)
        Me.Label9.Text = "City"
        '
        'txtAuthorCity
        '
        Me.txtAuthorCity.Location = New System.Drawing.Point(120, 164)
        Me.txtAuthorCity.MaxLength = 50
        Me.txtAuthorCity.Name = "txtAuthorCity"
        Me.txtAuthorCity.Size = New System.Drawing.Size(256, 21)
        Me.txtAuthorCity.TabIndex = 5
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 195)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 17)
        Me.Label10.Text = "Zip code"
        '
        'txtAuthorZip
        '
        Me.txtAuthorZip.Location = New System.Drawing.Point(120, 192)
        Me.txtAuthorZip.MaxLength = 20
        Me.txtAuthorZip.Name = "txtAuthorZip"
        Me.txtAuthorZip.Size = New System.Drawing.Size(256, 21)
        Me.txtAuthorZip.TabIndex = 6
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 223)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(104, 17)
        Me.Label11.Text = "State"
        '
        'txtAuthorState
        '
        Me.txtAuthorState.Location = New System.Drawing.Point(120, 220)
        Me.txtAuthorState.MaxLength = 50
        Me.txtAuthorState.Name = "txtAuthorState"
        Me.txtAuthorState.Size = New System.Drawing.Size(256, 21)
        Me.txtAuthorState.TabIndex = 7
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 251)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 17)
        Me.Label12.Text = "Country"
        '
        'txtAuthorCountry
        '
        Me.txtAuthorCountry.Location = New System.Drawing.Point(120, 248)
        Me.txtAuthorCountry.MaxLength = 50
        Me.txtAuthorCountry.Name = "txtAuthorCountry"
        Me.txtAuthorCountry.Size = New System.Drawing.Size(256, 21)
        Me.txtAuthorCountry.TabIndex = 8
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 279)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 17)
        Me.Label13.Text = "Phone"
        '
        'txtAuthorPhone
        '
        Me.txtAuthorPhone.Location = New System.Drawing.Point(120, 276)
        Me.txtAuthorPhone.MaxLength = 50
        Me.txtAuthorPhone.Name = "txtAuthorPhone"
        Me.txtAuthorPhone.Size = New System.Drawing.Size(256, 21)
        Me.txtAuthorPhone.TabIndex = 9
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 307)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 17)
        Me.Label14.Text = "Fax"
        '
        'txtAuthorFax
        '
        Me.txtAuthorFax.Location = New System.Drawing.Point(120, 304)
        Me.txtAuthorFax.MaxLength = 50
        Me.txtAuthorFax.Name = "txtAuthorFax"
        Me.txtAuthorFax.Size = New System.Drawing.Size(256, 21)
        Me.txtAuthorFax.TabIndex = 10
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(224, 476)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(320, 476)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        '
        'frmSetting
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(408, 508)
        Me.Controls.Add(Me.grbSending)
        Me.Controls.Add(Me.grbAuthor)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.grbSending.ResumeLayout(False)
        Me.grbAuthor.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
