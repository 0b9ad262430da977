' Loads one tblSoftware row into the form's controls, checks each edited box in its own Validating
' handler, and writes every control back to the same row through an OleDbDataAdapter. Both reads
' and writes go through cnSOA and pick the row by g_lngCurrentSoftware, so that id must name an
' existing row before the form loads. The form also reaches into shared UI state: it renames the
' software's tree node in goFrmExplorer as the name is typed, shows or hides the
' "ToolBar_Software" bar as the form gains or loses focus, and enables that bar's license item
' only while a generator path is set. Resize keeps the layout in two columns inside NicePanel1.
Imports System.Data.OleDb

Partial Public Class frmSoftware
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Edit form for the tblSoftware row chosen by g_lngCurrentSoftware. It loads that row when the
	''' form opens and writes it back each time the form is deactivated or closed.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	''' <summary>
	''' ShowData must run before GetLicenseGeneratorPath, because the toolbar item's state is read
	''' from the path that ShowData puts in the box.
	''' </summary>
	Private Sub frmSoftware_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		SetupNicePanel(NicePanel1)
		Call ShowData()
		Call GetLicenseGeneratorPath()
	End Sub

	''' <summary>
	''' Lays out the left column from txtSoftwareName's width and the right column from the labels'
	''' right edges. Each step reads positions set by earlier steps, so the order of these lines
	''' matters.
	''' </summary>
	Private Sub frmSoftware_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		Dim tmpWidth As Integer = 0
		Dim tmpHeight As Integer = 0
		' Half the panel minus the label and a 20 px gap; the Double result is rounded into Width.
		' With a panel 800 wide and Label1 80 wide: 400 - 80 - 20 = 300.
		txtSoftwareName.Width = NicePanel1.Width / 2 - Label1.Width - 20
		tmpWidth = txtSoftwareName.Width
		' Version and type share the name box's width around Label4. With a name box of 300 and
		' Label4 40: (300 - 40) / 2 - 6 = 124, and the type combo then fills the rest up to the
		' name box's right edge.
		txtSoftwareVersion.Width = (tmpWidth - Label4.Width) / 2 - 6
		Label4.Left = txtSoftwareVersion.Left + txtSoftwareVersion.Width + 10
		cmbSoftwareType.Left = Label4.Left + Label4.Width + 4
		cmbSoftwareType.Width = txtSoftwareName.Left + txtSoftwareName.Width - cmbSoftwareType.Left
		txtSoftwarePlatforms.Width = txtSoftwareName.Width
		tmpWidth = txtSoftwareName.Left + txtSoftwareName.Width - txtLicenseGenerator.Left
		txtLicenseGenerator.Width = tmpWidth - btnGenerateLicense.Width
		btnGenerateLicense.Left = txtLicenseGenerator.Left + txtLicenseGenerator.Width
		txtSoftwareDescription.Width = tmpWidth
		txtSoftwareMemo.Width = tmpWidth
		txtEvaluationRestrictions.Width = tmpWidth
		tmpHeight = Me.Height - txtSoftwareMemo.Top
		' The space below the memo's top is split between the memo and the evaluation box, less
		' two label heights. With a form 600 high, memo top 300 and Label9 13 high: (300 - 26) / 2
		' - 12 = 125.
		txtSoftwareMemo.Height = (tmpHeight - 2 * Label9.Height) / 2 - 12
		Label10.Top = txtSoftwareMemo.Top + txtSoftwareMemo.Height + 12
		' Height is computed from the old top before the box is moved, so its bottom edge stays
		' where it was and only its top follows Label10.
		txtEvaluationRestrictions.Height = txtEvaluationRestrictions.Top + txtEvaluationRestrictions.Height - (Label10.Top + Label10.Height)
		txtEvaluationRestrictions.Top = Label10.Top + Label10.Height
		Label7.Left = txtSoftwareName.Left + txtSoftwareName.Width + 8
		' Label6 is right-aligned to Label7, and the labels below are right-aligned to Label6, so
		' their right edges line up whatever their text width.
		Label6.Left = Label7.Left + Label7.Width - Label6.Width
		Label11.Left = Label6.Left + Label6.Width - Label11.Width
		label18.Left = Label6.Left + Label6.Width - label18.Width
		Label13.Left = Label6.Left + Label6.Width - Label13.Width
		Label14.Left = Label6.Left + Label6.Width - Label14.Width
		Label15.Left = Label6.Left + Label6.Width - Label15.Width
		Label17.Left = Label6.Left + Label6.Width - Label17.Width
		Label12.Left = Label6.Left + Label6.Width - Label12.Width
		Label16.Left = Label15.Left + Label15.Width - Label16.Width
		' Every right-column field starts 4 px past the labels' common right edge and stretches to
		' 15 px from the panel's right side.
		txtSoftwareHomepage.Left = Label6.Left + Label6.Width + 4
		txtSoftwareHomepage.Width = NicePanel1.Width - 15 - txtSoftwareHomepage.Left
		txtSoftwareDownloadLink.Left = txtSoftwareHomepage.Left
		txtSoftwareDownloadLink.Width = txtSoftwareHomepage.Width
		txtSoftwarePadURL.Left = txtSoftwareHomepage.Left
		txtSoftwarePadURL.Width = txtSoftwareHomepage.Width
		txtSoftwareScreenshotURL.Left = txtSoftwareHomepage.Left
		txtSoftwareScreenshotURL.Width = txtSoftwareHomepage.Width
		txtSoftwareSupportEmail.Left = txtSoftwareHomepage.Left
		txtSoftwareSupportEmail.Width = txtSoftwareHomepage.Width
		dtpReleaseDate.Left = txtSoftwareHomepage.Left
		dtpReleaseDate.Width = txtSoftwareHomepage.Width
		txtDownloadSize.Left = txtSoftwareHomepage.Left
		txtDownloadSize.Width = txtSoftwareHomepage.Width
		dtpExpirationDate.Left = txtSoftwareHomepage.Left
		dtpExpirationDate.Width = txtSoftwareHomepage.Width
		txtPrice.Left = txtSoftwareHomepage.Left
		txtPrice.Width = txtSoftwareHomepage.Width
		txtRegistrationDescription.Left = txtSoftwareHomepage.Left
		txtRegistrationDescription.Width = txtSoftwareHomepage.Width
		' Height is taken before Top is moved, so the registration box runs from Label17's top
		' down to the evaluation box's bottom and both columns end level.
		txtRegistrationDescription.Height = txtEvaluationRestrictions.Top + txtEvaluationRestrictions.Height - Label17.Top
		txtRegistrationDescription.Top = Label17.Top
	End Sub

	Private Sub frmSoftware_ReSizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
		If Me.Width < 3000 Or Me.Height < 3000 Then Exit Sub
	End Sub

	Private Sub frmSoftware_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		' Closing saves the row and then clears the global reference that points at this form.
		Call UpdateData()
		g_frmSoftware = Nothing
	End Sub

	''' <summary>
	''' The tree label follows every keystroke, before the name is validated or saved.
	''' </summary>
	Private Sub txtSoftwareName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoftwareName.TextChanged
		Dim tmpNode As TreeNode
		tmpNode = goFrmExplorer.DoFindSoftwareNod()
		tmpNode.Text = txtSoftwareName.Text
	End Sub

	''' <summary>
	''' Losing focus saves the row and hides the shared toolbar; Activated shows it again.
	''' </summary>
	Private Sub frmSoftware_DeActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
		Call UpdateData()
		g_frmMain.DotNetBarManager1.Bars("ToolBar_Software").Visible = False
	End Sub

	''' <summary>
	''' IsNumeric is False for a blank box too, so the size box cannot be left empty; cancelling
	''' keeps focus in the box.
	''' </summary>
	Private Sub txtDownloadSize_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDownloadSize.Validating
		If Not IsNumeric(txtDownloadSize.Text) Then
			RefuseInput(txtDownloadSize, "Invalid value.")
			e.Cancel = True
			Exit Sub
		End If
	End Sub

	Private Sub txtPrice_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPrice.Validating
		If Not IsNumeric(txtPrice.Text) Then
			RefuseInput(txtPrice, "Invalid value.")
			e.Cancel = True
			Exit Sub
		End If
	End Sub

	''' <summary>
	''' Trim makes a name of only spaces count as blank.
	''' </summary>
	Private Sub txtSoftwareName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSoftwareName.Validating
		If Trim(txtSoftwareName.Text) = "" Then
			RefuseInput(txtSoftwareName, "Software name can not be left blank.")
			e.Cancel = True
		End If
	End Sub

	Private Sub btnGenerateLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerateLicense.Click
		Dim nameFile As String = ""
		With OpenFileDialog1
			.Title = "Open License Generator File"
			.Filter = "Execute File(*.exe)|*.exe"
			If .ShowDialog() = DialogResult.OK Then nameFile = .FileName
		End With

		' A cancelled dialog leaves the name empty and keeps the current path.
		If nameFile <> "" Then
			txtLicenseGenerator.Text = nameFile
		End If
		' Runs whether or not a file was picked, so the toolbar item matches the box either way.
		Call GetLicenseGeneratorPath()
	End Sub

	Private Sub frmSoftware_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		g_frmMain.DotNetBarManager1.Bars("ToolBar_Software").Visible = True
	End Sub

	Private Sub txtSoftwareSupportEmail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSoftwareSupportEmail.Validating
		' The trimmed text is written back into the box, so surrounding spaces are never saved; a
		' blank email is accepted and only non-blank text is checked.
		txtSoftwareSupportEmail.Text = Trim(txtSoftwareSupportEmail.Text)
		If txtSoftwareSupportEmail.Text = "" Then Exit Sub
		If Not IsValidEmail(txtSoftwareSupportEmail.Text) Then
			RefuseInput(txtSoftwareSupportEmail, "Invalid Email.")
			e.Cancel = True
		End If
	End Sub

	''' <summary>
	''' Refreshing after the trim lets a typed or cleared path enable or disable the license item at
	''' once.
	''' </summary>
	Private Sub txtLicenseGenerator_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLicenseGenerator.Validating
		txtLicenseGenerator.Text = Trim(txtLicenseGenerator.Text)
		Call GetLicenseGeneratorPath()
	End Sub

	Private Sub ShowData()
		' Lets pending window messages run before the query fills the controls.
		Application.DoEvents()
		Dim dsTMP As DataSet = New DataSet
		Dim dadSoftware As OleDbDataAdapter = New OleDbDataAdapter
		Dim row As Object
		' OleDb fills the ? marks by parameter position; the parameter name only labels it.
		dadSoftware.SelectCommand = New OleDbCommand("SELECT * FROM tblSoftware WHERE SoftwareID=?", cnSOA)
		dadSoftware.SelectCommand.Parameters.AddWithValue("@SoftwareID", g_lngCurrentSoftware)
		dadSoftware.Fill(dsTMP, "tblSoftware")
		row = dsTMP.Tables("tblSoftware").Rows(0)

		' Columns holding DBNull are skipped, so those controls keep their designer values; for
		' the date pickers, that value is what UpdateData later writes back.
		If Not IsDBNull(row("SoftwareName")) Then txtSoftwareName.Text = row("SoftwareName")
		If Not IsDBNull(row("SoftwareVersion")) Then txtSoftwareVersion.Text = row("SoftwareVersion")
		If Not IsDBNull(row("SoftwareType")) Then cmbSoftwareType.Text = row("SoftwareType")
		If Not IsDBNull(row("SoftwarePlatforms")) Then txtSoftwarePlatforms.Text = row("SoftwarePlatforms")
		If Not IsDBNull(row("LicenseGenerator")) Then txtLicenseGenerator.Text = row("LicenseGenerator")
		If Not IsDBNull(row("SoftwareHomepage")) Then txtSoftwareHomepage.Text = row("SoftwareHomepage")
		If Not IsDBNull(row("SoftwareDownloadLink")) Then txtSoftwareDownloadLink.Text = row("SoftwareDownloadLink")
		If Not IsDBNull(row("SoftwareDescription")) Then txtSoftwareDescription.Text = row("SoftwareDescription")
		If Not IsDBNull(row("SoftwareMemo")) Then txtSoftwareMemo.Text = row("SoftwareMemo")
		If Not IsDBNull(row("SoftwareEvaluationRestrictions")) Then txtEvaluationRestrictions.Text = row("SoftwareEvaluationRestrictions")
		If Not IsDBNull(row("SoftwarePadURL")) Then txtSoftwarePadURL.Text = row("SoftwarePadURL")
		If Not IsDBNull(row("SoftwareScreenshotURL")) Then txtSoftwareScreenshotURL.Text = row("SoftwareScreenshotURL")
		If Not IsDBNull(row("SoftwareSupportEmail")) Then txtSoftwareSupportEmail.Text = row("SoftwareSupportEmail")
		If Not IsDBNull(row("SoftwareReleaseDate")) Then dtpReleaseDate.Value = row("SoftwareReleaseDate")
		If Not IsDBNull(row("SoftwareDownloadSize")) Then txtDownloadSize.Text = row("SoftwareDownloadSize")
		If Not IsDBNull(row("SoftwareExpirationDate")) Then dtpExpirationDate.Value = row("SoftwareExpirationDate")
		' Shows two decimals with at least one digit before the point: 19.5 becomes "19.50" and 0
		' becomes "0.00".
		If Not IsDBNull(row("SoftwarePrice")) Then txtPrice.Text = Format(row("SoftwarePrice"), "########0.00")
		If Not IsDBNull(row("SoftwareRegistrationDescription")) Then txtRegistrationDescription.Text = row("SoftwareRegistrationDescription")

		dsTMP = Nothing
		dadSoftware = Nothing
	End Sub

	Private Sub UpdateData()
		Dim dsTMP As DataSet = New DataSet
		Dim dadSoftware As OleDbDataAdapter = New OleDbDataAdapter
		Dim row As Object
		dadSoftware.SelectCommand = New OleDbCommand("SELECT * FROM tblSoftware WHERE SoftwareID=?", cnSOA)
		dadSoftware.SelectCommand.Parameters.AddWithValue("@SoftwareID", g_lngCurrentSoftware)
		' The parameters below are added in the same order as the ? marks, with SoftwareID last
		' for the WHERE clause. Each one names its source column, so on Update the adapter reads
		' that parameter's value from the changed row.
		dadSoftware.UpdateCommand = New OleDbCommand("UPDATE tblSoftware SET SoftwareName=?,SoftwareVersion=?,SoftwareType=?,SoftwarePlatforms=?,LicenseGenerator=?,SoftwareHomepage=?,SoftwareDownloadLink=?,SoftwareDescription=?,SoftwareMemo=?,SoftwareEvaluationRestrictions=?,SoftwarePadURL=?,SoftwareScreenshotURL=?,SoftwareSupportEmail=?,SoftwareReleaseDate=?,SoftwareDownloadSize=?,SoftwareExpirationDate=?,SoftwarePrice=?,SoftwareRegistrationDescription=? WHERE SoftwareID=?", cnSOA)
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwareName", OleDbType.VarChar, 100, "SoftwareName")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwareVersion", OleDbType.VarChar, 20, "SoftwareVersion")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwareType", OleDbType.VarChar, 50, "SoftwareType")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwarePlatforms", OleDbType.VarChar, 50, "SoftwarePlatforms")
		dadSoftware.UpdateCommand.Parameters.Add("@LicenseGenerator", OleDbType.VarChar, 150, "LicenseGenerator")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwareHomepage", OleDbType.VarChar, 100, "SoftwareHomepage")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwareDownloadLink", OleDbType.VarChar, 250, "SoftwareDownloadLink")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwareDescription", OleDbType.VarChar, 100, "SoftwareDescription")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwareMemo", OleDbType.VarChar, 10000, "SoftwareMemo")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwareEvaluationRestrictions", OleDbType.VarChar, 10000, "SoftwareEvaluationRestrictions")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwarePadURL", OleDbType.VarChar, 200, "SoftwarePadURL")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwareScreenshotURL", OleDbType.VarChar, 200, "SoftwareScreenshotURL")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwareSupportEmail", OleDbType.VarChar, 100, "SoftwareSupportEmail")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwareReleaseDate", OleDbType.DBDate, 8, "SoftwareReleaseDate")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwareDownloadSize", OleDbType.Decimal, 4, "SoftwareDownloadSize")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwareExpirationDate", OleDbType.DBDate, 8, "SoftwareExpirationDate")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwarePrice", OleDbType.Currency, 4, "SoftwarePrice")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwareRegistrationDescription", OleDbType.VarChar, 10000, "SoftwareRegistrationDescription")
		dadSoftware.UpdateCommand.Parameters.Add("@SoftwareID", OleDbType.BigInt, 8, "SoftwareID")
		' Fetches the current row so that it becomes Modified when edited and Update sends a
		' single UPDATE for it.
		dadSoftware.Fill(dsTMP, "tblSoftware")
		' The form needs an existing row for g_lngCurrentSoftware. If the query returns nothing,
		' Rows(0) throws.
		row = dsTMP.Tables("tblSoftware").Rows(0)

		row("SoftwareName") = Trim(txtSoftwareName.Text)
		row("SoftwareVersion") = Trim(txtSoftwareVersion.Text)
		row("SoftwareType") = Trim(cmbSoftwareType.Text)
		row("SoftwarePlatforms") = Trim(txtSoftwarePlatforms.Text)
		row("licenseGenerator") = Trim(txtLicenseGenerator.Text)
		row("SoftwareHomepage") = Trim(txtSoftwareHomepage.Text)
		row("SoftwareDownloadLink") = Trim(txtSoftwareDownloadLink.Text)
		row("SoftwareDescription") = Trim(txtSoftwareDescription.Text)
		' Memo and evaluation text are saved untrimmed, keeping their leading spaces and line
		' breaks.
		row("SoftwareMemo") = txtSoftwareMemo.Text
		row("SoftwareEvaluationRestrictions") = txtEvaluationRestrictions.Text
		row("SoftwarePadURL") = Trim(txtSoftwarePadURL.Text)
		row("SoftwareScreenshotURL") = Trim(txtSoftwareScreenshotURL.Text)
		row("SoftwareSupportEmail") = Trim(txtSoftwareSupportEmail.Text)
		' The picker always holds a date, so a release date is stored on every save.
		row("SoftwareReleaseDate") = dtpReleaseDate.Value
		' A blank or non-numeric size (one not yet validated) leaves the stored value as it was.
		If IsNumeric(txtDownloadSize.Text) Then
			row("SoftwareDownloadSize") = CDec(txtDownloadSize.Text)
		End If
		row("SoftwareExpirationDate") = dtpExpirationDate.Value
		' A blank or non-numeric price leaves the stored price unchanged, the same as the download
		' size above.
		If IsNumeric(txtPrice.Text) Then
			row("SoftwarePrice") = CDec(txtPrice.Text)
		End If
		row("SoftwareRegistrationDescription") = txtRegistrationDescription.Text
		' The key keeps its own value, and the UPDATE's WHERE parameter reads it from this column.
		row("SoftwareID") = g_lngCurrentSoftware
		' Update runs UpdateCommand for the row, which the assignments above have marked Modified.
		dadSoftware.Update(dsTMP, "tblSoftware")

		row = Nothing
		dsTMP = Nothing
		dadSoftware = Nothing
	End Sub

	''' <summary>
	''' Moving focus to the version box fires Validating on the control that had focus. If that
	''' handler cancels, focus goes back to that control and the name check returns False. DoEvents
	''' lets the focus change finish before the check.
	''' </summary>
	Public Function ValidateInput() As Boolean
		txtSoftwareVersion.Focus()
		Application.DoEvents()
		If Not Me.ActiveControl.Name = "txtSoftwareVersion" Then
			' Mono leaves the focus where it was, as in the tree, so the refused box takes it back.
			Me.ActiveControl.Focus()
			Return False
		End If
		Return True
	End Function

	' Close checks only the box that has the focus (Mono's Close would check every box, even untouched blank ones).
	Public Overrides Function ValidateChildren() As Boolean
		Return ValidateInput()
	End Function

	''' <summary>
	''' Called after load, after the file dialog and after the box is edited, so the license item
	''' stays enabled only while the box has text.
	''' </summary>
	Private Sub GetLicenseGeneratorPath()
		If txtLicenseGenerator.Text = "" Then
			g_frmMain.DotNetBarManager1.Bars("ToolBar_Software").Items("mnuGenerateLicense").Enabled = False
		Else
			g_frmMain.DotNetBarManager1.Bars("ToolBar_Software").Items("mnuGenerateLicense").Enabled = True
		End If
	End Sub

End Class
