Option Explicit On

Imports System.Net.Mail

Public Class frmSendMail
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set before ShowDialog: the sender, the attachment path ("" for none) and one String array
    ''' {address, name, subject, body} per message.
    ''' </summary>
    Public mstrSender As String
    Public mstrAttachment As String
    Public mcolMessages As New Collection

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Sends the messages one by one over the SMTP server of the settings, showing each result.
    ''' </summary>
    Private Sub frmSendMail_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim smtp As SmtpClient
        Dim msg As MailMessage
        Dim strMessage As Object
        Dim intSent As Integer

        smtp = New SmtpClient(My.Settings.SmtpServer, My.Settings.SmtpPort)
        prgSend.Maximum = mcolMessages.Count
        For Each strMessage In mcolMessages
            lblStatus.Text = "Sending to " & strMessage(0) & " ..."
            Application.DoEvents()
            msg = Nothing
            Try
                msg = New MailMessage(New MailAddress(mstrSender), New MailAddress(strMessage(0), strMessage(1)))
                msg.Subject = strMessage(2)
                msg.Body = strMessage(3)
                If mstrAttachment <> "" Then msg.Attachments.Add(New Attachment(mstrAttachment))
                smtp.Send(msg)
                lstResult.Items.Add("Sent: " & strMessage(0))
                intSent = intSent + 1
            Catch ex As Exception
                ' One failed recipient does not stop the others; the reason is listed.
                lstResult.Items.Add("Failed: " & strMessage(0) & " (" & ex.Message & ")")
            End Try
            ' Closes the attachment's file (Mono's MailMessage.Dispose leaves it open).
            If Not msg Is Nothing Then msg.Attachments.Dispose()
            prgSend.Value = prgSend.Value + 1
        Next

        lblStatus.Text = intSent & " of " & mcolMessages.Count & " Email(s) sent."
        btnClose.Enabled = True
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmSendMail_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        g_frmSendMail = Nothing
    End Sub

End Class
