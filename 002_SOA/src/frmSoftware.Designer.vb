Partial Public Class frmSoftware
    Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim NicePanelContainerImage1 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage
		Dim NicePanelContainerStyle1 As PureComponents.NicePanel.ContainerStyle
		Dim NicePanelHeaderImage1 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
		Dim NicePanelHeaderImage2 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
		Dim NicePanelPanelHeaderStyle1 As PureComponents.NicePanel.PanelHeaderStyle
		Dim NicePanelPanelHeaderStyle2 As PureComponents.NicePanel.PanelHeaderStyle
		Dim NicePanelStyle1 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle
		NicePanelContainerStyle1 = New PureComponents.NicePanel.ContainerStyle
		NicePanelPanelHeaderStyle1 = New PureComponents.NicePanel.PanelHeaderStyle
		NicePanelPanelHeaderStyle2 = New PureComponents.NicePanel.PanelHeaderStyle
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSoftware))
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
		Me.NicePanel1 = New PureComponents.NicePanel.NicePanel
		Me.btnGenerateLicense = New System.Windows.Forms.Button
		Me.txtRegistrationDescription = New System.Windows.Forms.TextBox
		Me.Label17 = New System.Windows.Forms.Label
		Me.txtPrice = New System.Windows.Forms.TextBox
		Me.Label16 = New System.Windows.Forms.Label
		Me.Label15 = New System.Windows.Forms.Label
		Me.txtDownloadSize = New System.Windows.Forms.TextBox
		Me.Label14 = New System.Windows.Forms.Label
		Me.Label13 = New System.Windows.Forms.Label
		Me.txtSoftwareSupportEmail = New System.Windows.Forms.TextBox
		Me.Label12 = New System.Windows.Forms.Label
		Me.txtSoftwareScreenshotURL = New System.Windows.Forms.TextBox
		Me.label18 = New System.Windows.Forms.Label
		Me.txtSoftwarePadURL = New System.Windows.Forms.TextBox
		Me.Label11 = New System.Windows.Forms.Label
		Me.txtEvaluationRestrictions = New System.Windows.Forms.TextBox
		Me.Label10 = New System.Windows.Forms.Label
		Me.txtSoftwareMemo = New System.Windows.Forms.TextBox
		Me.Label9 = New System.Windows.Forms.Label
		Me.txtSoftwareDescription = New System.Windows.Forms.TextBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.txtSoftwareDownloadLink = New System.Windows.Forms.TextBox
		Me.Label7 = New System.Windows.Forms.Label
		Me.txtSoftwareHomepage = New System.Windows.Forms.TextBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.txtSoftwarePlatforms = New System.Windows.Forms.TextBox
		Me.txtSoftwareVersion = New System.Windows.Forms.TextBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.txtLicenseGenerator = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtSoftwareName = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.dtpExpirationDate = New System.Windows.Forms.DateTimePicker
		Me.dtpReleaseDate = New System.Windows.Forms.DateTimePicker
		Me.cmbSoftwareType = New System.Windows.Forms.ComboBox
		Me.NicePanel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'NicePanel1
		'
		Me.NicePanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.NicePanel1.BackColor = System.Drawing.Color.Transparent
		NicePanelContainerImage1.Alignment = System.Drawing.ContentAlignment.BottomRight
		NicePanelContainerImage1.ClipArt = PureComponents.NicePanel.ImageClipArt.Blank
		NicePanelContainerImage1.Image = Nothing
		NicePanelContainerImage1.Size = PureComponents.NicePanel.ContainerImageSize.Small
		NicePanelContainerImage1.Transparency = 50
		Me.NicePanel1.ContainerImage = NicePanelContainerImage1
		Me.NicePanel1.Controls.Add(Me.btnGenerateLicense)
		Me.NicePanel1.Controls.Add(Me.txtRegistrationDescription)
		Me.NicePanel1.Controls.Add(Me.Label17)
		Me.NicePanel1.Controls.Add(Me.txtPrice)
		Me.NicePanel1.Controls.Add(Me.Label16)
		Me.NicePanel1.Controls.Add(Me.Label15)
		Me.NicePanel1.Controls.Add(Me.txtDownloadSize)
		Me.NicePanel1.Controls.Add(Me.Label14)
		Me.NicePanel1.Controls.Add(Me.Label13)
		Me.NicePanel1.Controls.Add(Me.txtSoftwareSupportEmail)
		Me.NicePanel1.Controls.Add(Me.Label12)
		Me.NicePanel1.Controls.Add(Me.txtSoftwareScreenshotURL)
		Me.NicePanel1.Controls.Add(Me.label18)
		Me.NicePanel1.Controls.Add(Me.txtSoftwarePadURL)
		Me.NicePanel1.Controls.Add(Me.Label11)
		Me.NicePanel1.Controls.Add(Me.txtEvaluationRestrictions)
		Me.NicePanel1.Controls.Add(Me.Label10)
		Me.NicePanel1.Controls.Add(Me.txtSoftwareMemo)
		Me.NicePanel1.Controls.Add(Me.Label9)
		Me.NicePanel1.Controls.Add(Me.txtSoftwareDescription)
		Me.NicePanel1.Controls.Add(Me.Label8)
		Me.NicePanel1.Controls.Add(Me.txtSoftwareDownloadLink)
		Me.NicePanel1.Controls.Add(Me.Label7)
		Me.NicePanel1.Controls.Add(Me.txtSoftwareHomepage)
		Me.NicePanel1.Controls.Add(Me.Label6)
		Me.NicePanel1.Controls.Add(Me.txtSoftwarePlatforms)
		Me.NicePanel1.Controls.Add(Me.txtSoftwareVersion)
		Me.NicePanel1.Controls.Add(Me.Label5)
		Me.NicePanel1.Controls.Add(Me.Label4)
		Me.NicePanel1.Controls.Add(Me.Label3)
		Me.NicePanel1.Controls.Add(Me.txtLicenseGenerator)
		Me.NicePanel1.Controls.Add(Me.Label2)
		Me.NicePanel1.Controls.Add(Me.txtSoftwareName)
		Me.NicePanel1.Controls.Add(Me.Label1)
		Me.NicePanel1.Controls.Add(Me.dtpExpirationDate)
		Me.NicePanel1.Controls.Add(Me.dtpReleaseDate)
		Me.NicePanel1.Controls.Add(Me.cmbSoftwareType)
		NicePanelHeaderImage1.ClipArt = PureComponents.NicePanel.ImageClipArt.Blank
		NicePanelHeaderImage1.Image = Nothing
		Me.NicePanel1.FooterImage = NicePanelHeaderImage1
		Me.NicePanel1.FooterText = "PureComponents NicePanel for .NET WinForms V1.0."
		Me.NicePanel1.FooterVisible = False
		Me.NicePanel1.ForeColor = System.Drawing.Color.Black
		NicePanelHeaderImage2.ClipArt = PureComponents.NicePanel.ImageClipArt.Gradient5
		NicePanelHeaderImage2.Image = Nothing
		Me.NicePanel1.HeaderImage = NicePanelHeaderImage2
		Me.NicePanel1.HeaderText = "NicePanel1"
		Me.NicePanel1.HeaderVisible = False
		Me.NicePanel1.IsExpanded = True
		Me.NicePanel1.Location = New System.Drawing.Point(0, 0)
		Me.NicePanel1.Name = "NicePanel1"
		Me.NicePanel1.OriginalFooterVisible = False
		Me.NicePanel1.OriginalHeight = 0
		Me.NicePanel1.Resizable = False
		Me.NicePanel1.Size = New System.Drawing.Size(742, 550)
		NicePanelContainerStyle1.BackColor = System.Drawing.Color.FromArgb((CType(142, Byte)), (CType(179, Byte)), (CType(231, Byte)))
		NicePanelContainerStyle1.BaseColor = System.Drawing.Color.Transparent
		NicePanelContainerStyle1.BorderColor = System.Drawing.Color.FromArgb((CType(1, Byte)), (CType(45, Byte)), (CType(150, Byte)))
		NicePanelContainerStyle1.BorderStyle = PureComponents.NicePanel.BorderStyle.Rectangle
		NicePanelContainerStyle1.CaptionAlign = PureComponents.NicePanel.CaptionAlign.Left
		NicePanelContainerStyle1.FadeColor = System.Drawing.Color.FromArgb((CType(217, Byte)), (CType(232, Byte)), (CType(252, Byte)))
		NicePanelContainerStyle1.FillStyle = PureComponents.NicePanel.FillStyle.Solid
		NicePanelContainerStyle1.FlashItemBackColor = System.Drawing.Color.Red
		NicePanelContainerStyle1.FocusItemBackColor = System.Drawing.Color.FromArgb((CType(255, Byte)), (CType(255, Byte)), (CType(128, Byte)))
		NicePanelContainerStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		NicePanelContainerStyle1.ForeColor = System.Drawing.Color.Black
		NicePanelContainerStyle1.Shape = PureComponents.NicePanel.Shape.Rectangle
		NicePanelStyle1.ContainerStyle = NicePanelContainerStyle1
		NicePanelPanelHeaderStyle1.BackColor = System.Drawing.Color.FromArgb((CType(9, Byte)), (CType(42, Byte)), (CType(127, Byte)))
		NicePanelPanelHeaderStyle1.ButtonColor = System.Drawing.Color.FromArgb((CType(172, Byte)), (CType(191, Byte)), (CType(227, Byte)))
		NicePanelPanelHeaderStyle1.FadeColor = System.Drawing.Color.FromArgb((CType(102, Byte)), (CType(145, Byte)), (CType(215, Byte)))
		NicePanelPanelHeaderStyle1.FillStyle = PureComponents.NicePanel.FillStyle.Vertical
		NicePanelPanelHeaderStyle1.FlashBackColor = System.Drawing.Color.FromArgb((CType(243, Byte)), (CType(122, Byte)), (CType(1, Byte)))
		NicePanelPanelHeaderStyle1.FlashFadeColor = System.Drawing.Color.FromArgb((CType(255, Byte)), (CType(215, Byte)), (CType(159, Byte)))
		NicePanelPanelHeaderStyle1.FlashForeColor = System.Drawing.Color.White
		NicePanelPanelHeaderStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		NicePanelPanelHeaderStyle1.ForeColor = System.Drawing.Color.FromArgb((CType(169, Byte)), (CType(198, Byte)), (CType(237, Byte)))
		NicePanelPanelHeaderStyle1.Size = PureComponents.NicePanel.PanelHeaderSize.Small
		NicePanelStyle1.FooterStyle = NicePanelPanelHeaderStyle1
		NicePanelPanelHeaderStyle2.BackColor = System.Drawing.Color.FromArgb((CType(102, Byte)), (CType(145, Byte)), (CType(215, Byte)))
		NicePanelPanelHeaderStyle2.ButtonColor = System.Drawing.Color.FromArgb((CType(172, Byte)), (CType(191, Byte)), (CType(227, Byte)))
		NicePanelPanelHeaderStyle2.FadeColor = System.Drawing.Color.FromArgb((CType(9, Byte)), (CType(42, Byte)), (CType(127, Byte)))
		NicePanelPanelHeaderStyle2.FillStyle = PureComponents.NicePanel.FillStyle.Horizontal
		NicePanelPanelHeaderStyle2.FlashBackColor = System.Drawing.Color.FromArgb((CType(243, Byte)), (CType(122, Byte)), (CType(1, Byte)))
		NicePanelPanelHeaderStyle2.FlashFadeColor = System.Drawing.Color.FromArgb((CType(255, Byte)), (CType(215, Byte)), (CType(159, Byte)))
		NicePanelPanelHeaderStyle2.FlashForeColor = System.Drawing.Color.White
		NicePanelPanelHeaderStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
		NicePanelPanelHeaderStyle2.ForeColor = System.Drawing.Color.FromArgb((CType(215, Byte)), (CType(230, Byte)), (CType(251, Byte)))
		NicePanelPanelHeaderStyle2.Size = PureComponents.NicePanel.PanelHeaderSize.Large
		NicePanelStyle1.HeaderStyle = NicePanelPanelHeaderStyle2
		Me.NicePanel1.Style = NicePanelStyle1
		Me.NicePanel1.TabIndex = 35
		'
		'btnGenerateLicense
		'
		Me.btnGenerateLicense.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.btnGenerateLicense.Image = CType(resources.GetObject("btnGenerateLicense.Image"), System.Drawing.Image)
		Me.btnGenerateLicense.Location = New System.Drawing.Point(352, 112)
		Me.btnGenerateLicense.Name = "btnGenerateLicense"
		Me.btnGenerateLicense.Size = New System.Drawing.Size(32, 21)
		Me.btnGenerateLicense.TabIndex = 44
		Me.btnGenerateLicense.TabStop = False
		'
		'txtRegistrationDescription
		'
		Me.txtRegistrationDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtRegistrationDescription.Location = New System.Drawing.Point(460, 324)
		Me.txtRegistrationDescription.MaxLength = 10000
		Me.txtRegistrationDescription.Multiline = True
		Me.txtRegistrationDescription.Name = "txtRegistrationDescription"
		Me.txtRegistrationDescription.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtRegistrationDescription.Size = New System.Drawing.Size(264, 184)
		Me.txtRegistrationDescription.TabIndex = 62
		Me.txtRegistrationDescription.Text = ""
		'
		'Label17
		'
		Me.Label17.BackColor = System.Drawing.Color.Transparent
		Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label17.Location = New System.Drawing.Point(392, 336)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(64, 24)
		Me.Label17.TabIndex = 71
		Me.Label17.Text = "Registration Information"
		Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtPrice
		'
		Me.txtPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtPrice.Location = New System.Drawing.Point(460, 304)
		Me.txtPrice.MaxLength = 8
		Me.txtPrice.Name = "txtPrice"
		Me.txtPrice.Size = New System.Drawing.Size(272, 21)
		Me.txtPrice.TabIndex = 61
		Me.txtPrice.Text = ""
		'
		'Label16
		'
		Me.Label16.AutoSize = True
		Me.Label16.BackColor = System.Drawing.Color.Transparent
		Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label16.Location = New System.Drawing.Point(420, 304)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(43, 17)
		Me.Label16.TabIndex = 70
		Me.Label16.Text = "Price($)"
		'
		'Label15
		'
		Me.Label15.AutoSize = True
		Me.Label15.BackColor = System.Drawing.Color.Transparent
		Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label15.Location = New System.Drawing.Point(382, 272)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(62, 17)
		Me.Label15.TabIndex = 69
		Me.Label15.Text = "Expire Date"
		Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtDownloadSize
		'
		Me.txtDownloadSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtDownloadSize.Location = New System.Drawing.Point(460, 240)
		Me.txtDownloadSize.MaxLength = 10
		Me.txtDownloadSize.Name = "txtDownloadSize"
		Me.txtDownloadSize.Size = New System.Drawing.Size(272, 21)
		Me.txtDownloadSize.TabIndex = 58
		Me.txtDownloadSize.Text = ""
		'
		'Label14
		'
		Me.Label14.BackColor = System.Drawing.Color.Transparent
		Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label14.Location = New System.Drawing.Point(391, 240)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(64, 24)
		Me.Label14.TabIndex = 68
		Me.Label14.Text = "Download Size(KB)"
		Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label13
		'
		Me.Label13.AutoSize = True
		Me.Label13.BackColor = System.Drawing.Color.Transparent
		Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label13.Location = New System.Drawing.Point(376, 208)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(70, 17)
		Me.Label13.TabIndex = 67
		Me.Label13.Text = "Release Date"
		Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtSoftwareSupportEmail
		'
		Me.txtSoftwareSupportEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSoftwareSupportEmail.Location = New System.Drawing.Point(460, 176)
		Me.txtSoftwareSupportEmail.MaxLength = 100
		Me.txtSoftwareSupportEmail.Name = "txtSoftwareSupportEmail"
		Me.txtSoftwareSupportEmail.Size = New System.Drawing.Size(272, 21)
		Me.txtSoftwareSupportEmail.TabIndex = 55
		Me.txtSoftwareSupportEmail.Text = ""
		'
		'Label12
		'
		Me.Label12.AutoSize = True
		Me.Label12.BackColor = System.Drawing.Color.Transparent
		Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label12.Location = New System.Drawing.Point(370, 176)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(74, 17)
		Me.Label12.TabIndex = 66
		Me.Label12.Text = "Support Email"
		Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtSoftwareScreenshotURL
		'
		Me.txtSoftwareScreenshotURL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSoftwareScreenshotURL.Location = New System.Drawing.Point(460, 144)
		Me.txtSoftwareScreenshotURL.MaxLength = 200
		Me.txtSoftwareScreenshotURL.Name = "txtSoftwareScreenshotURL"
		Me.txtSoftwareScreenshotURL.Size = New System.Drawing.Size(272, 21)
		Me.txtSoftwareScreenshotURL.TabIndex = 54
		Me.txtSoftwareScreenshotURL.Text = ""
		'
		'label18
		'
		Me.label18.AutoSize = True
		Me.label18.BackColor = System.Drawing.Color.Transparent
		Me.label18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.label18.Location = New System.Drawing.Point(364, 144)
		Me.label18.Name = "label18"
		Me.label18.Size = New System.Drawing.Size(83, 17)
		Me.label18.TabIndex = 65
		Me.label18.Text = "Screenshot URL"
		Me.label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtSoftwarePadURL
		'
		Me.txtSoftwarePadURL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSoftwarePadURL.Location = New System.Drawing.Point(460, 96)
		Me.txtSoftwarePadURL.MaxLength = 200
		Me.txtSoftwarePadURL.Multiline = True
		Me.txtSoftwarePadURL.Name = "txtSoftwarePadURL"
		Me.txtSoftwarePadURL.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtSoftwarePadURL.Size = New System.Drawing.Size(272, 40)
		Me.txtSoftwarePadURL.TabIndex = 52
		Me.txtSoftwarePadURL.Text = ""
		'
		'Label11
		'
		Me.Label11.AutoSize = True
		Me.Label11.BackColor = System.Drawing.Color.Transparent
		Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label11.Location = New System.Drawing.Point(364, 96)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(78, 17)
		Me.Label11.TabIndex = 64
		Me.Label11.Text = "Purchase Links"
		Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtEvaluationRestrictions
		'
		Me.txtEvaluationRestrictions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.txtEvaluationRestrictions.Location = New System.Drawing.Point(8, 404)
		Me.txtEvaluationRestrictions.MaxLength = 10000
		Me.txtEvaluationRestrictions.Multiline = True
		Me.txtEvaluationRestrictions.Name = "txtEvaluationRestrictions"
		Me.txtEvaluationRestrictions.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtEvaluationRestrictions.Size = New System.Drawing.Size(368, 104)
		Me.txtEvaluationRestrictions.TabIndex = 48
		Me.txtEvaluationRestrictions.Text = ""
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.BackColor = System.Drawing.Color.Transparent
		Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label10.Location = New System.Drawing.Point(8, 392)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(172, 17)
		Me.Label10.TabIndex = 63
		Me.Label10.Text = "Restrictions In Evaluation Version"
		'
		'txtSoftwareMemo
		'
		Me.txtSoftwareMemo.Location = New System.Drawing.Point(8, 208)
		Me.txtSoftwareMemo.MaxLength = 10000
		Me.txtSoftwareMemo.Multiline = True
		Me.txtSoftwareMemo.Name = "txtSoftwareMemo"
		Me.txtSoftwareMemo.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtSoftwareMemo.Size = New System.Drawing.Size(368, 176)
		Me.txtSoftwareMemo.TabIndex = 47
		Me.txtSoftwareMemo.Text = ""
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.BackColor = System.Drawing.Color.Transparent
		Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label9.Location = New System.Drawing.Point(8, 192)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(92, 17)
		Me.Label9.TabIndex = 60
		Me.Label9.Text = "Detail Description"
		'
		'txtSoftwareDescription
		'
		Me.txtSoftwareDescription.Location = New System.Drawing.Point(8, 160)
		Me.txtSoftwareDescription.MaxLength = 100
		Me.txtSoftwareDescription.Name = "txtSoftwareDescription"
		Me.txtSoftwareDescription.Size = New System.Drawing.Size(368, 21)
		Me.txtSoftwareDescription.TabIndex = 45
		Me.txtSoftwareDescription.Text = ""
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.BackColor = System.Drawing.Color.Transparent
		Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label8.Location = New System.Drawing.Point(8, 144)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(90, 17)
		Me.Label8.TabIndex = 57
		Me.Label8.Text = "Short Description"
		'
		'txtSoftwareDownloadLink
		'
		Me.txtSoftwareDownloadLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSoftwareDownloadLink.Location = New System.Drawing.Point(460, 40)
		Me.txtSoftwareDownloadLink.MaxLength = 250
		Me.txtSoftwareDownloadLink.Multiline = True
		Me.txtSoftwareDownloadLink.Name = "txtSoftwareDownloadLink"
		Me.txtSoftwareDownloadLink.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtSoftwareDownloadLink.Size = New System.Drawing.Size(272, 48)
		Me.txtSoftwareDownloadLink.TabIndex = 50
		Me.txtSoftwareDownloadLink.Text = ""
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.BackColor = System.Drawing.Color.Transparent
		Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label7.Location = New System.Drawing.Point(364, 42)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(82, 17)
		Me.Label7.TabIndex = 53
		Me.Label7.Text = "Download Links"
		Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtSoftwareHomepage
		'
		Me.txtSoftwareHomepage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSoftwareHomepage.Location = New System.Drawing.Point(460, 8)
		Me.txtSoftwareHomepage.MaxLength = 100
		Me.txtSoftwareHomepage.Name = "txtSoftwareHomepage"
		Me.txtSoftwareHomepage.Size = New System.Drawing.Size(272, 21)
		Me.txtSoftwareHomepage.TabIndex = 49
		Me.txtSoftwareHomepage.Text = ""
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.BackColor = System.Drawing.Color.Transparent
		Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label6.Location = New System.Drawing.Point(401, 8)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(58, 17)
		Me.Label6.TabIndex = 51
		Me.Label6.Text = "Homepage"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtSoftwarePlatforms
		'
		Me.txtSoftwarePlatforms.Location = New System.Drawing.Point(64, 72)
		Me.txtSoftwarePlatforms.MaxLength = 50
		Me.txtSoftwarePlatforms.Name = "txtSoftwarePlatforms"
		Me.txtSoftwarePlatforms.Size = New System.Drawing.Size(312, 21)
		Me.txtSoftwarePlatforms.TabIndex = 40
		Me.txtSoftwarePlatforms.Text = ""
		'
		'txtSoftwareVersion
		'
		Me.txtSoftwareVersion.Location = New System.Drawing.Point(64, 40)
		Me.txtSoftwareVersion.MaxLength = 20
		Me.txtSoftwareVersion.Name = "txtSoftwareVersion"
		Me.txtSoftwareVersion.Size = New System.Drawing.Size(96, 21)
		Me.txtSoftwareVersion.TabIndex = 35
		Me.txtSoftwareVersion.Text = ""
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.BackColor = System.Drawing.Color.Transparent
		Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label5.Location = New System.Drawing.Point(8, 72)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(51, 17)
		Me.Label5.TabIndex = 46
		Me.Label5.Text = "Platforms"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label4.Location = New System.Drawing.Point(232, 42)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(29, 17)
		Me.Label4.TabIndex = 43
		Me.Label4.Text = "Type"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label3.Location = New System.Drawing.Point(18, 42)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(41, 17)
		Me.Label3.TabIndex = 42
		Me.Label3.Text = "Version"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtLicenseGenerator
		'
		Me.txtLicenseGenerator.Location = New System.Drawing.Point(8, 112)
		Me.txtLicenseGenerator.MaxLength = 150
		Me.txtLicenseGenerator.Name = "txtLicenseGenerator"
		Me.txtLicenseGenerator.Size = New System.Drawing.Size(344, 21)
		Me.txtLicenseGenerator.TabIndex = 41
		Me.txtLicenseGenerator.Text = ""
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label2.Location = New System.Drawing.Point(8, 96)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(111, 17)
		Me.Label2.TabIndex = 39
		Me.Label2.Text = "License generator file"
		'
		'txtSoftwareName
		'
		Me.txtSoftwareName.Location = New System.Drawing.Point(64, 8)
		Me.txtSoftwareName.MaxLength = 100
		Me.txtSoftwareName.Name = "txtSoftwareName"
		Me.txtSoftwareName.Size = New System.Drawing.Size(312, 21)
		Me.txtSoftwareName.TabIndex = 37
		Me.txtSoftwareName.Text = ""
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.Label1.Location = New System.Drawing.Point(26, 10)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(33, 17)
		Me.Label1.TabIndex = 36
		Me.Label1.Text = "Name"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'dtpExpirationDate
		'
		Me.dtpExpirationDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dtpExpirationDate.Location = New System.Drawing.Point(460, 272)
		Me.dtpExpirationDate.Name = "dtpExpirationDate"
		Me.dtpExpirationDate.Size = New System.Drawing.Size(272, 21)
		Me.dtpExpirationDate.TabIndex = 59
		Me.dtpExpirationDate.Value = New Date(2004, 11, 19, 22, 53, 59, 667)
		'
		'dtpReleaseDate
		'
		Me.dtpReleaseDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dtpReleaseDate.Location = New System.Drawing.Point(460, 208)
		Me.dtpReleaseDate.Name = "dtpReleaseDate"
		Me.dtpReleaseDate.Size = New System.Drawing.Size(272, 21)
		Me.dtpReleaseDate.TabIndex = 56
		Me.dtpReleaseDate.Value = New Date(2004, 11, 19, 22, 53, 59, 717)
		'
		'cmbSoftwareType
		'
		Me.cmbSoftwareType.ItemHeight = 13
		Me.cmbSoftwareType.Items.AddRange(New Object() {"Shareware", "Trial", "Demo", "Freeware", "Beta", "Retail"})
		Me.cmbSoftwareType.Location = New System.Drawing.Point(264, 40)
		Me.cmbSoftwareType.MaxLength = 50
		Me.cmbSoftwareType.Name = "cmbSoftwareType"
		Me.cmbSoftwareType.Size = New System.Drawing.Size(112, 21)
		Me.cmbSoftwareType.TabIndex = 38
		'
		'frmSoftware
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(734, 516)
		Me.Controls.Add(Me.NicePanel1)
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmSoftware"
		Me.Text = "Software"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		Me.NicePanel1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents txtSoftwareDownloadLink As System.Windows.Forms.TextBox
	Friend WithEvents txtSoftwarePlatforms As System.Windows.Forms.TextBox
	Friend WithEvents txtSoftwareVersion As System.Windows.Forms.TextBox
	Friend WithEvents txtLicenseGenerator As System.Windows.Forms.TextBox
	Friend WithEvents txtSoftwareName As System.Windows.Forms.TextBox
	Friend WithEvents txtSoftwareDescription As System.Windows.Forms.TextBox
	Friend WithEvents dtpExpirationDate As System.Windows.Forms.DateTimePicker
	Friend WithEvents txtSoftwareMemo As System.Windows.Forms.TextBox
	Friend WithEvents dtpReleaseDate As System.Windows.Forms.DateTimePicker
	Friend WithEvents cmbSoftwareType As System.Windows.Forms.ComboBox
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents NicePanel1 As PureComponents.NicePanel.NicePanel
	Friend WithEvents txtEvaluationRestrictions As System.Windows.Forms.TextBox
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents txtSoftwareHomepage As System.Windows.Forms.TextBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
	Friend WithEvents txtSoftwarePadURL As System.Windows.Forms.TextBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtSoftwareScreenshotURL As System.Windows.Forms.TextBox
	Friend WithEvents label18 As System.Windows.Forms.Label
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents btnGenerateLicense As System.Windows.Forms.Button
	Friend WithEvents txtRegistrationDescription As System.Windows.Forms.TextBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtSoftwareSupportEmail As System.Windows.Forms.TextBox
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents txtDownloadSize As System.Windows.Forms.TextBox
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents txtPrice As System.Windows.Forms.TextBox

End Class
