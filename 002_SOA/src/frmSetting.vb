Option Explicit On

''' <summary>
''' Dialog that shows and saves the user settings: the default sender, the SMTP server and port that
''' sending mail uses, and the author details.
''' </summary>
Public Class frmSetting
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With My.Settings
            txtDefaultSender.Text = .DefaultSender
            txtSmtpServer.Text = .SmtpServer
            ' The port is stored as an integer, so it is shown as text here and converted back
            ' with CInt on save.
            txtSmtpPort.Text = CStr(.SmtpPort)
            txtAuthorName.Text = .AuthorName
            txtAuthorCompany.Text = .AuthorCompany
            txtAuthorHomepage.Text = .AuthorHomepage
            txtAuthorEmail.Text = .AuthorEmail
            txtAuthorAddress.Text = .AuthorAddress
            txtAuthorCity.Text = .AuthorCity
            txtAuthorZip.Text = .AuthorZip
            txtAuthorState.Text = .AuthorState
            txtAuthorCountry.Text = .AuthorCountry
            txtAuthorPhone.Text = .AuthorPhone
            txtAuthorFax.Text = .AuthorFax
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A blank default sender is allowed; then each Email needs its own sender.
        If Trim(txtDefaultSender.Text) <> "" And Not IsValidEmail(Trim(txtDefaultSender.Text)) Then
            MessageBox.Show("Invalid Email.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtDefaultSender.Focus()
            Exit Sub
        End If
        ' Server and port are required; the port only has to pass IsNumeric, and CInt then rounds
        ' it, e.g. 587.0 is saved as 587.
        If Trim(txtSmtpServer.Text) = "" Or Not IsNumeric(txtSmtpPort.Text) Then
            MessageBox.Show("Please enter the SMTP server and its port.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtSmtpServer.Focus()
            Exit Sub
        End If

        ' Nothing is written until both checks pass; every value is trimmed, and the author fields
        ' may be left empty.
        With My.Settings
            .DefaultSender = Trim(txtDefaultSender.Text)
            .SmtpServer = Trim(txtSmtpServer.Text)
            .SmtpPort = CInt(txtSmtpPort.Text)
            .AuthorName = Trim(txtAuthorName.Text)
            .AuthorCompany = Trim(txtAuthorCompany.Text)
            .AuthorHomepage = Trim(txtAuthorHomepage.Text)
            .AuthorEmail = Trim(txtAuthorEmail.Text)
            .AuthorAddress = Trim(txtAuthorAddress.Text)
            .AuthorCity = Trim(txtAuthorCity.Text)
            .AuthorZip = Trim(txtAuthorZip.Text)
            .AuthorState = Trim(txtAuthorState.Text)
            .AuthorCountry = Trim(txtAuthorCountry.Text)
            .AuthorPhone = Trim(txtAuthorPhone.Text)
            .AuthorFax = Trim(txtAuthorFax.Text)
            ' Save writes the values to the user settings file; without it the changes would last
            ' only until the program exits.
            .Save()
        End With
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel closes without touching My.Settings, so the stored values stay as they were.
        Me.Close()
    End Sub

End Class
