''' <summary>
''' Lets the user pick a stored e-mail template, look at its subject, attachment and body, and send
''' it to a chosen set of customers. DoGetTemplates fills vsfGridTemplate from tblEmailTemplate, and
''' choosing a row calls DoGetEmailTemplate to show that template; vsfGrid lists the macros, and
''' double-clicking one inserts it into the body. The public add, edit and delete routines change
''' the database and the grid, then call DoLoadControls and DoStatus to keep the main form's Email
''' toolbar and status label in step. DoSendEmail collects recipient rows, runs DoReplaceMacros once
''' per customer, and hands the finished messages to frmSendMail. The flag mblnFisrt is shared by
''' the body's change handler and the routines that fill the body.
''' </summary>
Public Class frmEmail

	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' True only while DoGetTemplates reads rows into vsfGridTemplate.
    ''' </summary>
    Private mblnLoad As Boolean
    ''' <summary>
    ''' While False, the next change to txtBody shows the "cannot be saved" warning and sets it
    ''' True, so the warning appears at most once per form instance; code that fills the body from
    ''' the database holds it True.
    ''' </summary>
    Private mblnFisrt As Boolean

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Order matters: the grid and template list are filled while mblnFisrt is True so loading the
    ''' first template's body raises no warning, then the flag is cleared so the user's first edit
    ''' does warn, and only then is the toolbar set from the loaded rows.
    ''' </summary>
    Private Sub frmEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetupNicePanel(NicePanel1)
        DoInitGrid()

        mblnFisrt = True
        DoGetTemplates()
        mblnFisrt = False

        DoLoadControls()
    End Sub
    ''' <summary>
    ''' Fills the Macro column with help text in four groups, split by blank rows and dashed heading
    ''' rows. Each macro row starts with its token in angle brackets, which vsfGrid_DoubleClick uses
    ''' to cut the token out. Heading and blank rows do not start with "&lt;", so they are ignored.
    ''' The tokens must match the spelling used by DoReplaceMacros. Only indexes 0 to 44 are
    ''' written, so index 45 of the 46 rows stays empty.
    ''' </summary>
    Private Sub DoInitGrid()
        With vsfGrid
            .Rows.Count = 46
            .Item(0, .Cols.Item("Macro").Index) = "----------User Macros----------"
            .Item(1, .Cols.Item("Macro").Index) = "<RNAME> = Recipient's name"
            .Item(2, .Cols.Item("Macro").Index) = "<REMAIL> = Recipient's Email"
            .Item(3, .Cols.Item("Macro").Index) = "<RCUSTOMERID> = Recipient's customerID"
            .Item(4, .Cols.Item("Macro").Index) = "<RCOMPANY> = Recipient's company"
            .Item(5, .Cols.Item("Macro").Index) = "<RADDRESS> = Recipient's address"
            .Item(6, .Cols.Item("Macro").Index) = "<RCITY> = Recipient's city"
            .Item(7, .Cols.Item("Macro").Index) = "<RZIP> = Recipient's zip code"
            .Item(8, .Cols.Item("Macro").Index) = "<RSTATE> = Recipient's state"
            .Item(9, .Cols.Item("Macro").Index) = "<RCOUNTRY> = Recipient's country"
            .Item(10, .Cols.Item("Macro").Index) = "<RORDERID> = Recipient's order ID"
            .Item(11, .Cols.Item("Macro").Index) = "<RLICENSES> = Number of license copies"
            .Item(12, .Cols.Item("Macro").Index) = "<RHARDWAREID> = Recipient's Hardware ID"
            .Item(13, .Cols.Item("Macro").Index) = "<RREGISTRATIONKEY> = Recipient's Registration Key"
            .Item(14, .Cols.Item("Macro").Index) = "<RPRICE> = Recipient's registration fee"
            .Item(15, .Cols.Item("Macro").Index) = ""
            .Item(16, .Cols.Item("Macro").Index) = "----------Software Macros----------"
            .Item(17, .Cols.Item("Macro").Index) = "<SName> = Software's name"
            .Item(18, .Cols.Item("Macro").Index) = "<SHORTDESCRIPTION> = Short description of software"
            .Item(19, .Cols.Item("Macro").Index) = "<DETAILDESCRIPTION> = Detail description of software"
            .Item(20, .Cols.Item("Macro").Index) = "<VERSION> = Latest version of software"
            .Item(21, .Cols.Item("Macro").Index) = "<PLATFORMS> = Supported OS"
            .Item(22, .Cols.Item("Macro").Index) = "<DOWNLOADLINKS> = Download links of software"
            .Item(23, .Cols.Item("Macro").Index) = "<HOMEPAGE> = Homepage of software"
            .Item(24, .Cols.Item("Macro").Index) = "<REGISTRATIONDES> = Registration description of software"
            .Item(25, .Cols.Item("Macro").Index) = "<EVARESTRICTION> = Restrictions in evaluation version"
            .Item(26, .Cols.Item("Macro").Index) = "<SCREENSHOTLINK> = Screenshot link of software"
            .Item(27, .Cols.Item("Macro").Index) = ""
            .Item(28, .Cols.Item("Macro").Index) = "----------Author Macros----------"
            .Item(29, .Cols.Item("Macro").Index) = "<ANAME> = Author's name"
            .Item(30, .Cols.Item("Macro").Index) = "<ACOMPANY> = Author's company"
            .Item(31, .Cols.Item("Macro").Index) = "<COMPANYHOMEPAGE> = Homepage of author's company"
            .Item(32, .Cols.Item("Macro").Index) = "<AEMAIL> = Author's Email"
            .Item(33, .Cols.Item("Macro").Index) = "<AADDRESS> = Author's address"
            .Item(34, .Cols.Item("Macro").Index) = "<ACITY> = Author's city"
            .Item(35, .Cols.Item("Macro").Index) = "<AZIP> = Author's zip code"
            .Item(36, .Cols.Item("Macro").Index) = "<ASTATE> = Author's state"
            .Item(37, .Cols.Item("Macro").Index) = "<ACOUNTRY> = Author's country"
            .Item(38, .Cols.Item("Macro").Index) = "<APHONE> = Author's phone number"
            .Item(39, .Cols.Item("Macro").Index) = "<AFAX> = Author's Fax number"
            .Item(40, .Cols.Item("Macro").Index) = ""
            .Item(41, .Cols.Item("Macro").Index) = "----------General Macros----------"
            .Item(42, .Cols.Item("Macro").Index) = "<DATE> = Current date"
            .Item(43, .Cols.Item("Macro").Index) = "<DATE+15> = Current date plus 15 days"
            .Item(44, .Cols.Item("Macro").Index) = "<DATE+30> = Current date plus 30 days"
        End With
    End Sub
    ''' <summary>
    ''' Splits on "|" and drops empty pieces, so "a||b|" gives the two items "a" and "b", and "" or
    ''' "|||" gives an empty collection.
    ''' </summary>
    Private Function SplitString(ByVal strData As String) As Collection

        Dim i As Integer
        Dim len As Integer
        Dim tmpStr As String
        Dim str As String 'Current string
        Dim coll As Collection

        str = ""
        coll = New Collection
        len = strData.Length
        ' Mid counts from 1, so i runs from 1 to the length to visit each character once.
        For i = 1 To len
            tmpStr = Mid(strData, i, 1)
            If tmpStr <> "|" Then
                str = str & tmpStr
            Else
                If str.Length > 0 Then
                    coll.Add(str)
                    str = ""
                End If
            End If
        Next
        ' Adds the last piece, which has no "|" after it.
        If str.Length > 0 Then
            coll.Add(str)
        End If
        SplitString = coll
    End Function
    Private Sub DoStatus()
        Dim iRecordCount As Long

        ' The count is the row count of the template grid, so it follows every row added or
        ' removed there.
        iRecordCount = vsfGridTemplate.Rows.Count

        g_frmMain.DotNetBarManager1.Bars("barStatus").Items("lblInfo").Text = CStr(iRecordCount) & " Email templates"
    End Sub


    Private Sub DoGetTemplates()
        Dim rstTemp As System.Data.OleDb.OleDbDataReader
        Dim OleDbCommand1 As System.Data.OleDb.OleDbCommand
        Dim row As Integer
        Dim lngEmailTemplateID As Long

        System.Windows.Forms.Application.DoEvents()
        ' Rows arrive sorted by name. DoAddEmailTemplate later appends new rows at the end
        ' instead.
        OleDbCommand1 = New System.Data.OleDb.OleDbCommand("SELECT EmailTemplateID,EmailTemplateName FROM tblEmailTemplate ORDER BY EmailTemplateName")
        OleDbCommand1.Connection = cnSOA
        rstTemp = OleDbCommand1.ExecuteReader
        row = 0
        mblnLoad = True
        Do While rstTemp.Read
            With vsfGridTemplate
                .Rows.Add()
                row = .Rows.Count - 1
                .Item(row, .Cols.Item("EmailTemplateID").Index) = rstTemp.Item("EmailTemplateID")
                .Item(row, .Cols.Item("EmailTemplateName").Index) = rstTemp.Item("EmailTemplateName")
            End With
        Loop
        rstTemp.Close()
        OleDbCommand1 = Nothing
        rstTemp = Nothing
        mblnLoad = False
        ' Once loading ends, the template in row 0 is shown, so the form opens with a body when
        ' any template exists.
        If vsfGridTemplate.Rows.Count > 0 Then
            lngEmailTemplateID = vsfGridTemplate.Item(0, vsfGridTemplate.Cols("EmailTemplateID").Index)
            DoGetEmailTemplate(lngEmailTemplateID)
        End If
    End Sub
    Public Sub DoEditEmailTemplate(ByVal lngEmailTemplateID As Long)
        frmEmailTemplateInst = New frmEmailTemplate
        frmEmailTemplateInst.Text = "Edit Email Template"
        ' The global mode flag must be False before frmEmailTemplate opens, so that form treats
        ' the work as an edit of mlngEmailTemplateID rather than a new template.
        gblnIsAddEmailTemplateMode = False
        frmEmailTemplateInst.mlngEmailTemplateID = lngEmailTemplateID
        frmEmailTemplateInst.DoGetEmailTemplate(lngEmailTemplateID)
        ' Modal: the call returns only after the template dialog closes.
        frmEmailTemplateInst.ShowDialog()
    End Sub

    Public Sub DoDeleteEmailTemplate()
        Dim Datda As New System.Data.OleDb.OleDbDataAdapter
        Dim myDataset As New DataSet
        Dim row As Integer
        Dim intYesNo As Integer
        Dim lngTemplateID As Long

        With vsfGridTemplate
            ' A negative RowSel means no row is selected, so nothing is asked or deleted.
            row = .RowSel
            If row < 0 Then Exit Sub

            intYesNo = MessageBox.Show("Are you sure to delete selected Email template?", "Software and Order Administration", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If intYesNo = MsgBoxResult.No Then Exit Sub

            lngTemplateID = .Item(row, vsfGridTemplate.Cols("EmailTemplateID").Index)
            ' The select loads the row only so the adapter has a DataRow to mark. The delete's
            ' parameter is set directly to lngTemplateID and is not bound to a source column, so
            ' it deletes by that ID.
            Datda.SelectCommand = New System.Data.OleDb.OleDbCommand("SELECT * FROM tblEmailTemplate WHERE EmailTemplateID=?")
            Datda.DeleteCommand = New System.Data.OleDb.OleDbCommand("DELETE * FROM tblEmailTemplate WHERE EmailTemplateID=?")
            Datda.SelectCommand.Parameters.Add("@EmailTemplateID", System.Data.OleDb.OleDbType.Integer).Value = lngTemplateID
            Datda.DeleteCommand.Parameters.Add("@EmailTemplateID", System.Data.OleDb.OleDbType.Integer).Value = lngTemplateID

            Datda.SelectCommand.Connection = cnSOA
            Datda.DeleteCommand.Connection = cnSOA

            ' The fill is expected to return the single row with that ID, which Rows(0) then
            ' takes.
            Datda.Fill(myDataset, "tblEmailTemplate")
            ' Delete only marks the row as Deleted. Update then sends the DeleteCommand for each
            ' row marked that way.
            myDataset.Tables("tblEmailTemplate").Rows(0).Delete()
            Datda.Update(myDataset, "tblEmailTemplate")
            ' The grid row is removed only after Update returns, so an exception from the database
            ' leaves the grid unchanged.
            vsfGridTemplate.Rows.Remove(row)

            ' The toolbar is refreshed before the status count so both reflect the shorter grid.
            DoLoadControls()
            Datda = Nothing
            myDataset = Nothing
            DoStatus()
        End With
    End Sub

    ''' <summary>
    ''' Expects the ID of a template already saved to tblEmailTemplate, and appends it as the last
    ''' grid row with its name read back from the table.
    ''' </summary>
    Public Sub DoAddEmailTemplate(ByVal lngEmailTemplateID As Long)
        Dim OleDbCommand1 As System.Data.OleDb.OleDbCommand
        Dim rstTemp As System.Data.OleDb.OleDbDataReader
        Dim row As Integer
        Dim str As String

        str = "SELECT EmailTemplateID,EmailTemplateName FROM tblEmailTemplate WHERE EmailTemplateID=?"
        OleDbCommand1 = New System.Data.OleDb.OleDbCommand(str)
        OleDbCommand1.Parameters.Add("@EmailTemplateID", System.Data.OleDb.OleDbType.Integer).Value = lngEmailTemplateID
        OleDbCommand1.Connection = cnSOA
        rstTemp = OleDbCommand1.ExecuteReader
        ' Only the first matching row is read. IDs are looked up one at a time, so one row is
        ' expected.
        rstTemp.Read()
        With vsfGridTemplate
            .Rows.Add()
            row = .Rows.Count - 1
            .Item(row, .Cols.Item("EmailTemplateID").Index) = rstTemp.Item("EmailTemplateID")
            .Item(row, .Cols.Item("EmailTemplateName").Index) = rstTemp.Item("EmailTemplateName")
        End With

        rstTemp.Close()

        ' Runs after the row is added so the edit, delete and send items can become enabled when
        ' this was the first template.
        DoLoadControls()
        OleDbCommand1 = Nothing
        rstTemp = Nothing
        DoStatus()
    End Sub
    Private Sub DoLoadControls()

        ' The first check enables the edit, delete and send items when any template row exists and
        ' disables them when none does.
        If vsfGridTemplate.Rows.Count > 0 Then
            g_frmMain.DotNetBarManager1.Bars("ToolBar_Email").Items.Item("mnuEmailEditTemplate").Enabled = True
            g_frmMain.DotNetBarManager1.Bars("ToolBar_Email").Items.Item("mnuEmailDeleteTemplate").Enabled = True
            g_frmMain.DotNetBarManager1.Bars("ToolBar_Email").Items.Item("mnuEmailSend").Enabled = True
        Else
            g_frmMain.DotNetBarManager1.Bars("ToolBar_Email").Items.Item("mnuEmailEditTemplate").Enabled = False
            g_frmMain.DotNetBarManager1.Bars("ToolBar_Email").Items.Item("mnuEmailDeleteTemplate").Enabled = False
            g_frmMain.DotNetBarManager1.Bars("ToolBar_Email").Items.Item("mnuEmailSend").Enabled = False
        End If
        Dim row As Integer
        row = vsfGridTemplate.RowSel
        If row < 0 Then
            ' This second check always sets all three items, so the final toolbar state follows
            ' vsfGridTemplate.RowSel alone.
            g_frmMain.DotNetBarManager1.Bars("ToolBar_Email").Items.Item("mnuEmailEditTemplate").Enabled = False
            g_frmMain.DotNetBarManager1.Bars("ToolBar_Email").Items.Item("mnuEmailDeleteTemplate").Enabled = False
            g_frmMain.DotNetBarManager1.Bars("ToolBar_Email").Items.Item("mnuEmailSend").Enabled = False
        Else
            g_frmMain.DotNetBarManager1.Bars("ToolBar_Email").Items.Item("mnuEmailEditTemplate").Enabled = True
            g_frmMain.DotNetBarManager1.Bars("ToolBar_Email").Items.Item("mnuEmailDeleteTemplate").Enabled = True
            g_frmMain.DotNetBarManager1.Bars("ToolBar_Email").Items.Item("mnuEmailSend").Enabled = True
        End If
    End Sub

    Private Sub vsfGridTemplate_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles vsfGridTemplate.AfterRowColChange
        Dim lngEmailTemplateID As Long
        With vsfGridTemplate
            ' A negative r1 means the selection was cleared, and there is no template to show.
            If e.NewRange.r1 < 0 Then Exit Sub

            lngEmailTemplateID = .Item(e.NewRange.r1, .Cols("EmailTemplateID").Index)
            DoGetEmailTemplate(lngEmailTemplateID)
        End With
    End Sub

    ''' <summary>
    ''' Inserts the macro token of the double-clicked row at the body's caret, replacing any
    ''' selected text. For example, "&lt;RNAME&gt; = Recipient's name" has "&gt;" at position 7, so
    ''' Mid keeps "&lt;RNAME&gt;". Row 0 is a heading, and headings and blank rows fail the "&lt;"
    ''' test. The insert changes txtBody, so it can raise the one-time warning.
    ''' </summary>
    Private Sub vsfGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsfGrid.DoubleClick
        Dim strMacro As String
        Dim row As Integer
        Dim i As Integer

        row = vsfGrid.MouseRow
        If row < 1 Then Exit Sub
        strMacro = vsfGrid.Item(row, vsfGrid.Cols("Macro").Index)
        If Mid(strMacro, 1, 1) <> "<" Then Exit Sub

        i = InStr(strMacro, ">")
        strMacro = Mid(strMacro, 1, i)

        txtBody.SelectedText = strMacro
    End Sub

    Private Sub vsfGridTemplate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsfGridTemplate.DoubleClick
        Dim row As Integer
        Dim lngTemplateID As Long

        With vsfGridTemplate
            row = .MouseRow
            ' MouseRow is negative when the double-click is not over a row.
            If row < 0 Then Exit Sub

            lngTemplateID = vsfGridTemplate.Item(row, vsfGridTemplate.Cols("EmailTemplateID").Index)
            DoEditEmailTemplate(lngTemplateID)
        End With
    End Sub

    Private Sub txtBody_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBody.TextChanged
        ' Programmatic fills hold mblnFisrt True, so only edits made while it is False reach the
        ' warning.
        If mblnFisrt = False Then
            MessageBox.Show("Any changes in this window can not be saved, these changes only affect current Email. Edit the Email template if you want to do some changes and save them.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            mblnFisrt = True
        End If
    End Sub

    Private Sub txtEmailSender_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmailSender.Validating
        Dim strSender As String
        txtEmailSender.Text = Trim(txtEmailSender.Text)
        strSender = txtEmailSender.Text
        ' A blank sender is accepted here because DoSendEmail then uses the default sender from
        ' the settings.
        If strSender = "" Then Exit Sub
        If Not IsValidEmail(txtEmailSender.Text) Then
            RefuseInput(txtEmailSender, "Invalid Email.")
            ' Cancel keeps focus in the box until the address is valid or cleared.
            e.Cancel = True
        End If
    End Sub

    Private Sub txtAttachment_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAttachment.Validating
        txtAttachment.Text = Trim(txtAttachment.Text)
    End Sub

    Private Sub btnAttachment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttachment.Click
        Dim strAttachment As String
        With OpenFileDialog1
            .Title = "Add Attachment"
            .Filter = "All Files(*.*)|*.*"
            .ShowDialog()
            strAttachment = .FileName
        End With
        ' The attachment text changes only when the dialog left a non-empty FileName.
        If strAttachment <> "" Then txtAttachment.Text = strAttachment
    End Sub

    Private Sub cmbRecipient_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRecipient.SelectedIndexChanged
        ' The recipient group list is only used when recipients are chosen by purchase status, so
        ' it is disabled for this choice. The match is on the exact display text.
        If cmbRecipient.Text = "Current Selected Customers" Then
            clbRecipient.Enabled = False
        Else
            clbRecipient.Enabled = True
        End If
    End Sub

    Private Sub frmEmail_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Keeps the body's bottom edge 8 pixels inside its group box as the form changes size.
        txtBody.Height = grbCurrentEmail.Height - txtBody.Top - 8
    End Sub

    Private Sub frmEmail_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Clears the global reference so it no longer points to this closed form.
        g_frmEmail = Nothing
    End Sub

    Private Sub frmEmail_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' The Email toolbar and the template count appear only while this form is active, and
        ' Deactivate hides them again.
        g_frmMain.DotNetBarManager1.Bars("ToolBar_Email").Visible = True
        DoStatus()
    End Sub

    Private Sub frmEmail_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        g_frmMain.DotNetBarManager1.Bars("ToolBar_Email").Visible = False
        g_frmMain.DotNetBarManager1.Bars("barStatus").Items("lblInfo").Text = ""
    End Sub

    ''' <summary>
    ''' Shows the template's subject, attachment and body. Showing is no edit, so txtBody_TextChanged
    ''' stays quiet.
    ''' </summary>
    Public Sub DoGetEmailTemplate(ByVal lngEmailTemplateID As Long)
        ' The template fields are read with a single Read, so the ID is expected to exist in
        ' tblEmailTemplate.
        Dim OleDbCommand1 As System.Data.OleDb.OleDbCommand
        Dim rstTemp As System.Data.OleDb.OleDbDataReader
        Dim blnFirst As Boolean

        OleDbCommand1 = New System.Data.OleDb.OleDbCommand("SELECT * FROM tblEmailTemplate WHERE EmailTemplateID=?", cnSOA)
        OleDbCommand1.Parameters.Add("@EmailTemplateID", System.Data.OleDb.OleDbType.Integer).Value = lngEmailTemplateID
        rstTemp = OleDbCommand1.ExecuteReader
        rstTemp.Read()
        ' The caller's flag value is saved so it can be put back after the fill.
        blnFirst = mblnFisrt
        mblnFisrt = True
        txtSubject.Text = rstTemp.Item("EmailTemplateSubject")
        txtAttachment.Text = rstTemp.Item("EmailTemplateAttachment")
        txtBody.Text = rstTemp.Item("EmailTemplateBody")
        mblnFisrt = blnFirst
        rstTemp.Close()
    End Sub

    ''' <summary>
    ''' Sends the shown Email through frmSendMail to the recipients chosen in cmbRecipient, each with
    ''' the macros replaced by that customer's, product's and author's values.
    ''' </summary>
    Public Sub DoSendEmail()
        Dim Datda As New System.Data.OleDb.OleDbDataAdapter
        Dim myDataset As New DataSet
        Dim prmValue As System.Data.OleDb.OleDbParameter
        Dim strSQL As String
        Dim strSender As String
        Dim row As Integer
        Dim rowCustomer As DataRow
        Dim rowSoftware As DataRow

        ' A blank sender means the default sender of the settings.
        strSender = Trim(txtEmailSender.Text)
        If strSender = "" Then strSender = My.Settings.DefaultSender
        ' Whether typed or taken from the default, the sender must pass IsValidEmail or nothing is
        ' sent.
        If Not IsValidEmail(strSender) Then
            MessageBox.Show("Invalid Email. Enter the sender, or set the default sender in Settings.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtEmailSender.Focus()
            Exit Sub
        End If

        ' Each Fill below appends the customers of one ID or of one status group to tblCustomer.
        myDataset.Tables.Add("tblCustomer")
        ' A SelectedIndex of -1, meaning no choice, falls to Case Else.
        Select Case cmbRecipient.SelectedIndex
            Case 0
                ' The rows selected in the customer list.
                Datda.SelectCommand = New System.Data.OleDb.OleDbCommand("SELECT * FROM tblCustomer WHERE CustomerID=?", cnSOA)
                prmValue = Datda.SelectCommand.Parameters.Add("@CustomerID", System.Data.OleDb.OleDbType.Integer)
                ' If the customer form is not open, no rows are fetched, and the empty check after
                ' the Select reports that.
                If Not g_frmCustomer Is Nothing Then
                    With g_frmCustomer.vsfGrid
                        ' Covers the selected block from top to bottom, whichever end the user
                        ' started from, and never goes into the fixed rows. For example, Row 7,
                        ' RowSel 3 and Fixed 1 give rows 3 to 7. Row 2, RowSel 0 and Fixed 1 give
                        ' rows 1 to 2.
                        For row = Math.Max(Math.Min(.Row, .RowSel), .Rows.Fixed) To Math.Max(.Row, .RowSel)
                            prmValue.Value = .Item(row, .Cols("CustomerID").Index)
                            Datda.Fill(myDataset, "tblCustomer")
                        Next
                    End With
                End If
            Case 1, 2
                ' Newsletter subscribers of the checked groups, of the current product or of all.
                strSQL = "SELECT * FROM tblCustomer WHERE CustomerSendNewsletter<>0 AND CustomerPurchaseStatus=?"
                If cmbRecipient.SelectedIndex = 1 Then strSQL = strSQL & " AND SoftwareID=?"
                If chkUseOrderDateFilter.Checked = True Then
                    If cmbBeforeAfter.Text = "After" Then strSQL = strSQL & " AND CustomerPurchaseDate>=?" Else strSQL = strSQL & " AND CustomerPurchaseDate<?"
                End If
                ' OleDb fills "?" markers by position, so the parameters must be added in the same
                ' order as the text: status first, then SoftwareID, then the date.
                Datda.SelectCommand = New System.Data.OleDb.OleDbCommand(strSQL, cnSOA)
                prmValue = Datda.SelectCommand.Parameters.Add("@CustomerPurchaseStatus", System.Data.OleDb.OleDbType.VarChar)
                If cmbRecipient.SelectedIndex = 1 Then Datda.SelectCommand.Parameters.Add("@SoftwareID", System.Data.OleDb.OleDbType.BigInt).Value = g_lngCurrentSoftware
                ' "After" starts with the day after the chosen date; "Before" ends before it.
                If chkUseOrderDateFilter.Checked = True Then Datda.SelectCommand.Parameters.Add("@CustomerPurchaseDate", System.Data.OleDb.OleDbType.DBDate).Value = IIf(cmbBeforeAfter.Text = "After", dtpOrderDate.Value.Date.AddDays(1), dtpOrderDate.Value.Date)
                ' Runs one fill per checked status group. A customer row has one
                ' CustomerPurchaseStatus, so different groups never fetch the same row. With
                ' nothing checked, no rows are fetched.
                For row = 0 To clbRecipient.CheckedItems.Count - 1
                    prmValue.Value = clbRecipient.CheckedItems(row)
                    Datda.Fill(myDataset, "tblCustomer")
                Next
            Case Else
                MessageBox.Show("Please choose the recipients.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                cmbRecipient.Focus()
                Exit Sub
        End Select
        ' Stops before any software is loaded or frmSendMail is created when no customer was
        ' found.
        If myDataset.Tables("tblCustomer").Rows.Count = 0 Then
            MessageBox.Show("No customer matches the recipients.", "Software and Order Administration", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Every software row is loaded once, and each customer's row is found in memory below.
        Datda.SelectCommand = New System.Data.OleDb.OleDbCommand("SELECT * FROM tblSoftware", cnSOA)
        Datda.Fill(myDataset, "tblSoftware")

        ' The sender and attachment are set once for the batch. Each customer adds one message to
        ' the collection.
        g_frmSendMail = New frmSendMail
        g_frmSendMail.mstrSender = strSender
        g_frmSendMail.mstrAttachment = Trim(txtAttachment.Text)
        For Each rowCustomer In myDataset.Tables("tblCustomer").Rows
            ' Select takes the first tblSoftware row whose SoftwareID matches the customer's.
            rowSoftware = myDataset.Tables("tblSoftware").Select("SoftwareID=" & rowCustomer("SoftwareID"))(0)
            ' Each message is an array of e-mail, name, subject and body in that order. Appending
            ' "" turns a DBNull address or name into an empty string.
            g_frmSendMail.mcolMessages.Add(New String() {rowCustomer("CustomerEmail") & "", rowCustomer("CustomerName") & "", _
                DoReplaceMacros(txtSubject.Text, rowCustomer, rowSoftware), DoReplaceMacros(txtBody.Text, rowCustomer, rowSoftware)})
        Next
        ' The dialog is modal, so the dataset is kept alive until sending ends.
        g_frmSendMail.ShowDialog()

        Datda = Nothing
        myDataset = Nothing
    End Sub

    ''' <summary>
    ''' Replaces every macro token in str with the values for one customer, that customer's software
    ''' row, the author settings, and today's date. String.Replace is case-sensitive, so a token
    ''' must be written exactly as listed. For example, "&lt;SName&gt;" is replaced but
    ''' "&lt;SNAME&gt;" is left as it is.
    ''' </summary>
    Private Function DoReplaceMacros(ByVal str As String, ByVal rowCustomer As DataRow, ByVal rowSoftware As DataRow) As String
        ' The array is in pairs: each even index holds a token and the next index holds the column
        ' that replaces it.
        Dim strCustomerMacros() As String = {"<RNAME>", "CustomerName", "<REMAIL>", "CustomerEmail", "<RCUSTOMERID>", "CustomerSOAID", _
            "<RCOMPANY>", "CustomerCompany", "<RADDRESS>", "CustomerAddress", "<RCITY>", "CustomerCity", "<RZIP>", "CustomerZip", _
            "<RSTATE>", "CustomerProvince", "<RCOUNTRY>", "CustomerCountry", "<RORDERID>", "CustomerOrderID", _
            "<RLICENSES>", "CustomerLicenseQuantity", "<RHARDWAREID>", "CustomerSoftwareUniqueID", "<RREGISTRATIONKEY>", "CustomerSoftwareLicenseKey"}
        Dim strSoftwareMacros() As String = {"<SName>", "SoftwareName", "<SHORTDESCRIPTION>", "SoftwareDescription", _
            "<DETAILDESCRIPTION>", "SoftwareMemo", "<VERSION>", "SoftwareVersion", "<PLATFORMS>", "SoftwarePlatforms", _
            "<DOWNLOADLINKS>", "SoftwareDownloadLink", "<HOMEPAGE>", "SoftwareHomepage", "<REGISTRATIONDES>", "SoftwareRegistrationDescription", _
            "<EVARESTRICTION>", "SoftwareEvaluationRestrictions", "<SCREENSHOTLINK>", "SoftwareScreenshotURL"}
        Dim i As Integer

        ' Stepping by 2 from 0 to UBound visits each token and reads its column at i + 1.
        ' Appending "" turns a DBNull value into an empty string.
        For i = 0 To UBound(strCustomerMacros) Step 2
            str = str.Replace(strCustomerMacros(i), rowCustomer(strCustomerMacros(i + 1)) & "")
        Next
        ' The format gives at least one integer digit and exactly two decimals, so 12.5 becomes
        ' "12.50" and 0 becomes "0.00".
        str = str.Replace("<RPRICE>", Format(rowCustomer("CustomerSoftwarePrice"), "########0.00"))
        For i = 0 To UBound(strSoftwareMacros) Step 2
            str = str.Replace(strSoftwareMacros(i), rowSoftware(strSoftwareMacros(i + 1)) & "")
        Next
        With My.Settings
            str = str.Replace("<ANAME>", .AuthorName).Replace("<ACOMPANY>", .AuthorCompany).Replace("<COMPANYHOMEPAGE>", .AuthorHomepage)
            str = str.Replace("<AEMAIL>", .AuthorEmail).Replace("<AADDRESS>", .AuthorAddress).Replace("<ACITY>", .AuthorCity)
            str = str.Replace("<AZIP>", .AuthorZip).Replace("<ASTATE>", .AuthorState).Replace("<ACOUNTRY>", .AuthorCountry)
            str = str.Replace("<APHONE>", .AuthorPhone).Replace("<AFAX>", .AuthorFax)
        End With
        ' "<DATE>" cannot match inside "<DATE+15>" because "+" follows DATE there, not ">". The
        ' three date replacements therefore work in any order. Dates use the current culture's
        ' short format.
        str = str.Replace("<DATE>", Today.ToShortDateString)
        str = str.Replace("<DATE+15>", Today.AddDays(15).ToShortDateString)
        str = str.Replace("<DATE+30>", Today.AddDays(30).ToShortDateString)
        Return str
    End Function
End Class
