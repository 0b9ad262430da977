Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' E-mail templates and sending, over a database made from SOA.sql and a small SMTP server on
''' 127.0.0.1 that keeps what it receives. Each test runs on its own UI thread; dialogs are answered
''' by a timer.
''' </summary>
<Collection("SOA program")>
Public Class EmailTests

    ''' <summary>
    ''' Adds a template through the editor dialog, opens a fresh Email window to prove that the
    ''' template was stored, then edits it the way a double click does and checks the grid, the
    ''' detail boxes and the table row.
    ''' </summary>
    <Fact>
    Public Sub SavedTemplateIsShownAgain()
        RunUi(Sub()
                  OpenEmail()
                  ' As Email > New Template does.
                  frmEmailTemplateInst = New frmEmailTemplate
                  ' The add-mode flag and an ID of 0 are set before the dialog is shown, as the
                  ' menu command sets them, so that OK inserts a row; in the fresh database that
                  ' row gets ID 1, which the edit below and the SQL check rely on.
                  gblnIsAddEmailTemplateMode = True
                  frmEmailTemplateInst.mlngEmailTemplateID = 0
                  ' ShowDialog blocks this thread until the dialog closes, so the filling-in has
                  ' to be arranged before the dialog is shown, not after.
                  WhenShown(Function() frmEmailTemplateInst, Sub(d As frmEmailTemplate)
                                                                 d.txtName.Text = "Welcome"
                                                                 d.txtSubject.Text = "Hello <RNAME>"
                                                                 ' The path contains a space and names no real file;
                                                                 ' nothing is sent in this test, so it only has to
                                                                 ' come back unchanged.
                                                                 d.txtAttachment.Text = "/tmp/price list.txt"
                                                                 d.txtBody.Text = "Dear <RNAME>," & vbCrLf & "thank you."
                                                                 ' Clicking OK saves the template and closes the
                                                                 ' dialog, which lets ShowDialog below return.
                                                                 d.btnOK.PerformClick()
                                                             End Sub)
                  frmEmailTemplateInst.ShowDialog()
                  ' The Email window opened earlier already lists the new template, so saving
                  ' updates the open window as well as the table.
                  Assert.Equal({"Welcome"}, TemplateNames())

                  ' Opened again, the Email window shows the saved template.
                  g_frmEmail.Close()
                  ' A new frmEmail instance reads only from the database, so the checks below
                  ' prove that the template was stored.
                  OpenEmail()
                  Assert.Equal({"Welcome"}, TemplateNames())
                  ' No row was selected, so these boxes show the first, and only, template when
                  ' the window opens.
                  Assert.Equal("Hello <RNAME>", g_frmEmail.txtSubject.Text)
                  Assert.Equal("/tmp/price list.txt", g_frmEmail.txtAttachment.Text)
                  Assert.Equal("Dear <RNAME>," & vbCrLf & "thank you.", g_frmEmail.txtBody.Text)

                  ' Edited (as a double click on it does), the editor shows it and saves the changes.
                  WhenShown(Function() frmEmailTemplateInst, Sub(d As frmEmailTemplate)
                                                                 ' In edit mode the dialog comes up filled from the
                                                                 ' stored row.
                                                                 Assert.Equal("Welcome", d.txtName.Text)
                                                                 Assert.Equal("Hello <RNAME>", d.txtSubject.Text)
                                                                 Assert.Equal("Dear <RNAME>," & vbCrLf & "thank you.", d.txtBody.Text)
                                                                 d.txtName.Text = "Welcome Letter"
                                                                 d.txtSubject.Text = "Hi <RNAME>"
                                                                 d.btnOK.PerformClick()
                                                             End Sub)
                  ' ID 1 is the row inserted above, because CreateDatabase started from an empty
                  ' table.
                  g_frmEmail.DoEditEmailTemplate(1)
                  Assert.Equal({"Welcome Letter"}, TemplateNames())
                  Assert.Equal("Hi <RNAME>", g_frmEmail.txtSubject.Text)
                  ' The edit is checked in the table itself as well as on screen.
                  Assert.Equal("Hi <RNAME>", Scalar("SELECT EmailTemplateSubject FROM tblEmailTemplate WHERE EmailTemplateID=1"))
              End Sub)
    End Sub

    <Fact>
    Public Sub NewsletterReachesTheSubscribersOfAllProductsWithMacrosReplaced()
        ' The sink is created outside RunUi and disposed by Using, so its listener stops even when
        ' an assertion fails; the assertions after RunUi read Messages, which returns a locked
        ' copy.
        Using sink As New SmtpSink
            RunUi(Sub()
                      AddData()
                      SetSettings(sink.Port)
                      OpenEmail()
                      ' Sender left blank: the default sender of the settings.
                      g_frmEmail.cmbRecipient.SelectedIndex = 2
                      g_frmEmail.clbRecipient.SetItemChecked(0, True)
                      g_frmEmail.clbRecipient.SetItemChecked(1, True)
                      SendEmail()
                  End Sub)

            ' Dee takes no newsletter.
            Assert.Equal({"ann@example.com", "bob@example.com", "cid@example.com", "eve@example.com"}, sink.Messages.Select(Function(m) m.Recipient).OrderBy(Function(r) r).ToArray())
            ' Single also fails if that address got two messages, so duplicate sends are caught.
            Dim ann As SmtpSink.Message = sink.Messages.Single(Function(m) m.Recipient = "ann@example.com")
            Assert.Contains("From: sales@alpha.example", ann.Text)
            Assert.Contains("Subject: Hello Ann Smith, your Alpha Tool order", ann.Text)
            ' A worked example: the first customer row gives price 19.5, printed as 19.50; its
            ' city is never set, so <RCITY> becomes the empty brackets.
            Assert.Contains("Dear Ann Smith of Ann Co (202401010001), city [], order ORD-1, 1 licence(s), key KEY-ANN, 19.50.", ann.Text)
            Assert.Contains("Alpha Tool 2.1 at http://alpha.example" & vbCrLf, ann.Text)
            ' The author fields come from SetSettings; the fax was saved empty, which gives the
            ' empty brackets.
            Assert.Contains("Alice Author, Alpha Soft, alice@alpha.example, fax []", ann.Text)
            ' <DATE> is today and <DATE+30> is today plus 30 days, both in the current culture's
            ' short date format, so the check holds on any day and in any locale.
            Assert.Contains("Sent " & Today.ToShortDateString & ", due " & Today.AddDays(30).ToShortDateString, ann.Text)
            Dim cid As SmtpSink.Message = sink.Messages.Single(Function(m) m.Recipient = "cid@example.com")
            Assert.Contains("Subject: Hello Cid Moreau, your Beta Suite order", cid.Text)
            ' This customer has SoftwareID 2, so the product macros follow each recipient's own
            ' product, not the first product checked.
            Assert.Contains("Beta Suite 5.0 at http://beta.example" & vbCrLf, cid.Text)
            ' No macro is left in any body (the text after the headers).
            Assert.All(sink.Messages, Sub(m) Assert.DoesNotContain("<", m.Text.Substring(m.Text.IndexOf(vbCrLf & vbCrLf))))
        End Using
    End Sub

    <Fact>
    Public Sub MailGoesToTheFilteredOrSelectedCustomersFromTheSenderGiven()
        Using sink As New SmtpSink
            RunUi(Sub()
                      AddData()
                      SetSettings(sink.Port)
                      OpenEmail()
                      ' The second template by name, "Renewal", selected in the list.
                      g_frmEmail.vsfGridTemplate.Select(1, 1)
                      g_frmEmail.txtEmailSender.Text = "support@alpha.example"
                      ' Registered subscribers of the current product registered after 2023.
                      g_frmEmail.cmbRecipient.SelectedIndex = 1
                      g_frmEmail.clbRecipient.SetItemChecked(0, True)
                      g_frmEmail.chkUseOrderDateFilter.Checked = True
                      ' Per the comment above, index 1 of this box means after the date.
                      g_frmEmail.cmbBeforeAfter.SelectedIndex = 1
                      g_frmEmail.dtpOrderDate.Value = New Date(2023, 12, 31)
                      SendEmail()
                      ' This is checked before the second send so that the two sends can be told
                      ' apart.
                      Assert.Equal(1, sink.Messages.Count)

                      ' The customer selected in the customer list, who takes no newsletter.
                      g_frmCustomer = New frmCustomer
                      g_frmCustomer.Show()
                      With g_frmCustomer.vsfGrid
                          ' FindRow looks up the name in the CustomerName column, so the test does
                          ' not depend on the grid's row order.
                          .Select(.FindRow("Dee NoNews", 1, .Cols("CustomerName").Index, False, True, False), 0)
                      End With
                      ' Index 0 is "Current Selected Customers" (the text checked in the next
                      ' test). It sends to the customer list's selection even though that customer
                      ' has newsletter 0.
                      g_frmEmail.cmbRecipient.SelectedIndex = 0
                      SendEmail()
                  End Sub)

            ' Not sorted: the sink keeps messages in arrival order, so the filtered send comes
            ' first and the selected customer second.
            Assert.Equal({"ann@example.com", "dee@example.com"}, sink.Messages.Select(Function(m) m.Recipient).ToArray())
            Assert.Contains("From: support@alpha.example", sink.Messages(0).Text)
            Assert.Contains("Subject: Renew Alpha Tool", sink.Messages(0).Text)
            ' <DATE+15> is today plus 15 days, and <RHARDWAREID> comes from
            ' CustomerSoftwareUniqueID.
            Assert.Contains("Ann Smith: renew by " & Today.AddDays(15).ToShortDateString & ", hardware HW-ANN.", sink.Messages(0).Text)
            ' The template's attachment, its text in base64.
            Assert.Contains("filename=SOA.Email.PriceList.txt", sink.Messages(0).Text)
            ' The attachment's ten ASCII bytes are base64-encoded and compared; the content comes
            ' from AttachmentPath.
            Assert.Contains(Convert.ToBase64String(System.Text.Encoding.ASCII.GetBytes("Price list")), sink.Messages(0).Text)
            Assert.Contains("Dee NoNews: renew by", sink.Messages(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub CustomersEmailFirstOpensTheWindowForTheCustomerSelected()
        Using sink As New SmtpSink
            RunUi(Sub()
                      AddData()
                      SetSettings(sink.Port)
                      ' The customer list in the main window, the third customer selected.
                      g_frmMain.Show()
                      g_frmCustomer = New frmCustomer
                      g_frmCustomer.MdiParent = g_frmMain
                      g_frmCustomer.Show()
                      ' Row 3 of the customer grid is the fourth customer inserted, the only
                      ' recipient expected at the end.
                      g_frmCustomer.vsfGrid.Select(3, 0)
                      ' Customers > Email opens the Email window beside it.
                      g_frmCustomer.DoSendEmail()
                      ' Lets the Email window that DoSendEmail opened finish loading before its
                      ' recipient box is read.
                      Application.DoEvents()
                      Assert.Equal("Current Selected Customers", g_frmEmail.cmbRecipient.Text)
                      ' No template is selected here, so the first one by name is sent.
                      SendEmail()
                      ' Disposed, not closed: on closing, the main window copies SOA.dbs beside the test host.
                      g_frmMain.Dispose()
                  End Sub)

            Assert.Equal({"dee@example.com"}, sink.Messages.Select(Function(m) m.Recipient).ToArray())
        End Using
    End Sub

#Region " Helpers "

    ' Makes the database and runs body on the program over it.
    Private Sub RunUi(ByVal body As Action)
        ' Every test gets a new database, so template IDs and customer rows always start from the
        ' same state.
        CreateDatabase()
        RunProgram(body)
    End Sub

    ' As the tree's Email node does.
    Private Sub OpenEmail()
        ' A new instance each time; the global is what the program and these helpers read.
        g_frmEmail = New frmEmail
        g_frmEmail.Show()
        ' Processes the pending load and show messages so that the grid and the boxes are filled
        ' before anything is asserted.
        Application.DoEvents()
    End Sub

    ' Tools > Settings: the local server, the default sender and the author.
    Private Sub SetSettings(ByVal port As Integer)
        ' As in the template test, the answer is registered before ShowDialog, which blocks.
        g_frmSetting = New frmSetting
        WhenShown(Function() g_frmSetting, Sub(d As frmSetting)
                                               d.txtDefaultSender.Text = "sales@alpha.example"
                                               d.txtSmtpServer.Text = "127.0.0.1"
                                               ' The sink's port is picked by the system, so it has
                                               ' to be passed in here.
                                               d.txtSmtpPort.Text = CStr(port)
                                               d.txtAuthorName.Text = "Alice Author"
                                               d.txtAuthorCompany.Text = "Alpha Soft"
                                               d.txtAuthorEmail.Text = "alice@alpha.example"
                                               ' Left empty on purpose, so that <AFAX> in the Order
                                               ' template is seen to become empty brackets.
                                               d.txtAuthorFax.Text = ""
                                               d.btnOK.PerformClick()
                                           End Sub)
        g_frmSetting.ShowDialog()
    End Sub

    ' Email > Send, closing the progress window once every message has been tried.
    Private Sub SendEmail()
        ' A Windows Forms timer ticks on this UI thread, inside whatever message loop is running,
        ' so it can act on the progress window while DoSendEmail waits.
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' The progress window may not exist yet, or may still be
                                   ' sending; either way the timer waits for the next tick.
                                   If g_frmSendMail Is Nothing OrElse Not g_frmSendMail.btnClose.Enabled Then Exit Sub
                                   ' Stopped before the click so that a later tick cannot click
                                   ' again.
                                   timer.Stop()
                                   g_frmSendMail.btnClose.PerformClick()
                               End Sub
        timer.Start()
        g_frmEmail.DoSendEmail()
        ' Stopped even if the close button never became enabled, so the timer cannot act on a
        ' later send's progress window.
        timer.Stop()
    End Sub

    Private Function TemplateNames() As String()
        Dim result As New List(Of String)
        With g_frmEmail.vsfGridTemplate
            For r As Integer = 0 To .Rows.Count - 1
                ' The column is looked up by name, so the grid's column order does not matter.
                result.Add(CStr(.Item(r, .Cols("EmailTemplateName").Index)))
            Next
        End With
        Return result.ToArray()
    End Function

    ' Two products, their subscribers and one customer without the newsletter, and two templates.
    Private Sub AddData()
        ' Inserted in this order, the products get SoftwareID 1 and 2, the values used in the
        ' customer rows.
        Execute("INSERT INTO tblSoftware (SoftwareName,SoftwareVersion,SoftwareHomepage) VALUES ('Alpha Tool','2.1','http://alpha.example'),('Beta Suite','5.0','http://beta.example')")
        ' Row order matters: the customer tests select the fourth row, and the filter test relies
        ' on the 2023 purchase date of the fifth.
        Execute("INSERT INTO tblCustomer (CustomerName,CustomerCompany,CustomerSOAID,CustomerEmail,SoftwareID,CustomerSendNewsletter,CustomerOrderID," &
                "CustomerPurchaseStatus,CustomerPurchaseDate,CustomerLicenseQuantity,CustomerSoftwareUniqueID,CustomerSoftwareLicenseKey,CustomerSoftwarePrice) VALUES " &
                "('Ann Smith','Ann Co','202401010001','ann@example.com',1,1,'ORD-1','Registered','2024-01-01 00:00:00',1,'HW-ANN','KEY-ANN',19.5)," &
                "('Bob Jones','Bob Ltd','202402020001','bob@example.com',1,1,'ORD-2','Unregistered','2024-02-02 00:00:00',0,'','',0)," &
                "('Cid Moreau','','202403030001','cid@example.com',2,1,'ORD-3','Registered','2024-03-03 00:00:00',2,'HW-CID','KEY-CID',39)," &
                "('Dee NoNews','','202404040001','dee@example.com',1,0,'ORD-4','Registered','2024-04-04 00:00:00',1,'','',10)," &
                "('Eve Early','','202306010001','eve@example.com',1,1,'ORD-5','Registered','2023-06-01 00:00:00',1,'','',10)")
        ' In SQLite, || and char(13,10) join the lines with CR LF, the same as vbCrLf in the
        ' assertions.
        Execute("INSERT INTO tblEmailTemplate (EmailTemplateName,EmailTemplateSubject,EmailTemplateAttachment,EmailTemplateBody) VALUES " &
                "('Order','Hello <RNAME>, your <SName> order',''," &
                "'Dear <RNAME> of <RCOMPANY> (<RCUSTOMERID>), city [<RCITY>], order <RORDERID>, <RLICENSES> licence(s), key <RREGISTRATIONKEY>, <RPRICE>.' || char(13,10) ||" &
                "'<SName> <VERSION> at <HOMEPAGE>' || char(13,10) || '<ANAME>, <ACOMPANY>, <AEMAIL>, fax [<AFAX>]' || char(13,10) ||" &
                "'Sent <DATE>, due <DATE+30>')," &
                "('Renewal','Renew <SName>','" & AttachmentPath() & "','<RNAME>: renew by <DATE+15>, hardware <RHARDWAREID>.')")
    End Sub

    ' A file for the templates' attachment.
    Private Function AttachmentPath() As String
        ' A fixed name in the temp folder, rewritten on each call; the name is what the
        ' attachment's filename header is checked against.
        Dim file As String = Path.Combine(Path.GetTempPath(), "SOA.Email.PriceList.txt")
        System.IO.File.WriteAllText(file, "Price list")
        Return file
    End Function

#End Region

End Class

''' <summary>
''' A minimal SMTP server on 127.0.0.1 (a free port) that accepts every message and keeps its
''' recipient and text. It serves one connection at a time until disposed.
''' </summary>
Friend Class SmtpSink
    Implements IDisposable

    ''' <summary>
    ''' One record per DATA command, holding the recipient from the last RCPT TO before it.
    ''' </summary>
    Friend Class Message
        Public Recipient As String
        Public Text As String
    End Class

    ''' <summary>
    ''' Port 0 makes the system choose a free port on the loopback address; Port reads it back.
    ''' </summary>
    Private ReadOnly mListener As New TcpListener(IPAddress.Loopback, 0)
    ''' <summary>
    ''' Shared between the server thread and the test thread, so every access is under SyncLock.
    ''' </summary>
    Private ReadOnly mMessages As New List(Of Message)

    Public Sub New()
        mListener.Start()
        ' A background thread, so a blocked AcceptTcpClient does not keep the test process alive.
        Dim server As New Thread(AddressOf Serve) With {.IsBackground = True}
        server.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(mListener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public ReadOnly Property Messages As List(Of Message)
        Get
            SyncLock mMessages
                ' Returns a copy, so callers can enumerate it while the server keeps adding
                ' messages.
                Return New List(Of Message)(mMessages)
            End SyncLock
        End Get
    End Property

    Private Sub Serve()
        Try
            Do
                ' Clients are served one at a time; a second connection waits in the listener's
                ' backlog until this one ends.
                Using client As TcpClient = mListener.AcceptTcpClient()
                    client.ReceiveTimeout = 10000
                    Dim reader As New StreamReader(client.GetStream(), System.Text.Encoding.ASCII)
                    ' AutoFlush sends each reply at once, and the CR LF line ends match SMTP's.
                    Dim writer As New StreamWriter(client.GetStream(), System.Text.Encoding.ASCII) With {.NewLine = vbCrLf, .AutoFlush = True}
                    Dim recipient As String = ""
                    writer.WriteLine("220 127.0.0.1 test server")
                    Do
                        Dim line As String = reader.ReadLine()
                        If line Is Nothing Then Exit Do
                        Dim command As String = line.ToUpperInvariant()
                        If command.StartsWith("RCPT TO:") Then
                            ' Eight characters is the length of "RCPT TO:"; for example, "RCPT
                            ' TO:<a@b>" becomes "a@b". With several RCPT commands only the last
                            ' one is kept.
                            recipient = line.Substring(8).Trim().Trim("<"c, ">"c)
                            writer.WriteLine("250 OK")
                        ElseIf command = "DATA" Then
                            writer.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                            Dim content As New System.Text.StringBuilder
                            Do
                                Dim data As String = reader.ReadLine()
                                ' A lone dot ends the data. A line starting with two dots loses
                                ' one, which undoes SMTP dot-stuffing.
                                If data Is Nothing OrElse data = "." Then Exit Do
                                ' CR LF is added back after each line, so Text keeps the headers,
                                ' the blank line and the body that the tests search.
                                content.Append(If(data.StartsWith(".."), data.Substring(1), data)).Append(vbCrLf)
                            Loop
                            SyncLock mMessages
                                mMessages.Add(New Message With {.Recipient = recipient, .Text = content.ToString()})
                            End SyncLock
                            writer.WriteLine("250 OK")
                        ElseIf command = "QUIT" Then
                            writer.WriteLine("221 Bye")
                            ' Ends this connection only; the outer loop then accepts the next
                            ' client.
                            Exit Do
                        Else
                            ' EHLO, HELO, MAIL FROM, RSET, NOOP
                            writer.WriteLine("250 OK")
                        End If
                    Loop
                End Using
            Loop
        Catch ex As SocketException
            ' The listener was stopped.
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener makes the blocked AcceptTcpClient throw, which Serve catches, and
        ' that ends the server thread.
        mListener.Stop()
    End Sub

End Class
