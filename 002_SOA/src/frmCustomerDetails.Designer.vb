Partial Class frmCustomerDetails
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim ContainerImage1 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage
        Dim ContainerStyle1 As PureComponents.NicePanel.ContainerStyle
        Dim HeaderImage1 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim HeaderImage2 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
        Dim PanelHeaderStyle1 As PureComponents.NicePanel.PanelHeaderStyle
        Dim PanelHeaderStyle2 As PureComponents.NicePanel.PanelHeaderStyle
        Dim PanelStyle1 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle
        ContainerStyle1 = New PureComponents.NicePanel.ContainerStyle
        PanelHeaderStyle1 = New PureComponents.NicePanel.PanelHeaderStyle
        PanelHeaderStyle2 = New PureComponents.NicePanel.PanelHeaderStyle
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCustomerDetails))
        Me.NicePanel1 = New PureComponents.NicePanel.NicePanel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbSoftwareID = New System.Windows.Forms.ComboBox
        Me.txtTotalPrice = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtCustomerSoftwareLicenseKey = New System.Windows.Forms.TextBox
        Me.txtCustomerSoftwareUniqueID = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtPurchaseMemo = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtLicenseQuantity = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.dtpPurchaseDate = New System.Windows.Forms.DateTimePicker
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmbPurchaseMethord = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtOrderID = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbCustomerStatus = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbCustomerSoftware = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtCustomerMemo = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbCustomerCountry = New System.Windows.Forms.ComboBox
        Me.txtProvince = New System.Windows.Forms.TextBox
        Me.txtCustomerZip = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtCustomerFax = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtCustomerPhone = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtCustomerCity = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCustomerAddress = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCustomerEmail = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtCustomerSOAID = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkSendNewsletter = New System.Windows.Forms.CheckBox
        Me.txtCustomerCompany = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCustomerName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.NicePanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NicePanel1
        '
        Me.NicePanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NicePanel1.BackColor = System.Drawing.Color.Transparent
        ContainerImage1.Alignment = System.Drawing.ContentAlignment.BottomRight
        ContainerImage1.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        ContainerImage1.Image = Nothing
        ContainerImage1.Size = PureComponents.NicePanel.ContainerImageSize.Original
        ContainerImage1.Transparency = 50
        Me.NicePanel1.ContainerImage = ContainerImage1
        Me.NicePanel1.Controls.Add(Me.GroupBox3)
        Me.NicePanel1.Controls.Add(Me.btnApply)
        Me.NicePanel1.Controls.Add(Me.btnCancel)
        Me.NicePanel1.Controls.Add(Me.btnOK)
        Me.NicePanel1.Controls.Add(Me.txtCustomerMemo)
        Me.NicePanel1.Controls.Add(Me.Label11)
        Me.NicePanel1.Controls.Add(Me.GroupBox2)
        Me.NicePanel1.Controls.Add(Me.GroupBox1)
        HeaderImage1.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        HeaderImage1.Image = Nothing
        Me.NicePanel1.FooterImage = HeaderImage1
        Me.NicePanel1.FooterText = "PureComponents NicePanel for .NET WinForms V1.0."
        Me.NicePanel1.FooterVisible = False
        Me.NicePanel1.ForeColor = System.Drawing.Color.Black
        HeaderImage2.ClipArt = PureComponents.NicePanel.ImageClipArt.Identification
        HeaderImage2.Image = Nothing
        Me.NicePanel1.HeaderImage = HeaderImage2
        Me.NicePanel1.HeaderText = "NicePanel1"
        Me.NicePanel1.HeaderVisible = False
        Me.NicePanel1.IsExpanded = True
        Me.NicePanel1.Location = New System.Drawing.Point(0, 0)
        Me.NicePanel1.Name = "NicePanel1"
        Me.NicePanel1.OriginalFooterVisible = False
        Me.NicePanel1.OriginalHeight = 0
        Me.NicePanel1.Resizable = False
        Me.NicePanel1.Size = New System.Drawing.Size(656, 496)
        ContainerStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        ContainerStyle1.BaseColor = System.Drawing.Color.Transparent
        ContainerStyle1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(150, Byte), Integer))
        ContainerStyle1.BorderStyle = PureComponents.NicePanel.BorderStyle.None
        ContainerStyle1.CaptionAlign = PureComponents.NicePanel.CaptionAlign.Near
        ContainerStyle1.FadeColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        ContainerStyle1.FillStyle = PureComponents.NicePanel.FillStyle.Vertical
        ContainerStyle1.FlashItemBackColor = System.Drawing.Color.Red
        ContainerStyle1.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ContainerStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ContainerStyle1.ForeColor = System.Drawing.Color.Black
        ContainerStyle1.Shape = PureComponents.NicePanel.Shape.Square
        PanelStyle1.ContainerStyle = ContainerStyle1
        PanelHeaderStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(127, Byte), Integer))
        PanelHeaderStyle1.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PanelHeaderStyle1.FadeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(215, Byte), Integer))
        PanelHeaderStyle1.FillStyle = PureComponents.NicePanel.FillStyle.Horizontal
        PanelHeaderStyle1.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle1.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle1.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        PanelHeaderStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(237, Byte), Integer))
        PanelHeaderStyle1.Size = PureComponents.NicePanel.PanelHeaderSize.Small
        PanelStyle1.FooterStyle = PanelHeaderStyle1
        PanelHeaderStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(215, Byte), Integer))
        PanelHeaderStyle2.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PanelHeaderStyle2.FadeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(127, Byte), Integer))
        PanelHeaderStyle2.FillStyle = PureComponents.NicePanel.FillStyle.Gradient
        PanelHeaderStyle2.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle2.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle2.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        PanelHeaderStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(251, Byte), Integer))
        PanelHeaderStyle2.Size = PureComponents.NicePanel.PanelHeaderSize.Large
        PanelStyle1.HeaderStyle = PanelHeaderStyle2
        Me.NicePanel1.Style = PanelStyle1
        Me.NicePanel1.TabIndex = 8
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.cmbSoftwareID)
        Me.GroupBox3.Controls.Add(Me.txtTotalPrice)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.txtCustomerSoftwareLicenseKey)
        Me.GroupBox3.Controls.Add(Me.txtCustomerSoftwareUniqueID)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.txtPurchaseMemo)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.txtLicenseQuantity)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.dtpPurchaseDate)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.cmbPurchaseMethord)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.txtOrderID)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.cmbCustomerStatus)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.cmbCustomerSoftware)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Location = New System.Drawing.Point(328, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(312, 416)
        Me.GroupBox3.TabIndex = 15
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Registration Information"
        '
        'cmbSoftwareID
        '
        Me.cmbSoftwareID.Location = New System.Drawing.Point(8, 32)
        Me.cmbSoftwareID.Name = "cmbSoftwareID"
        Me.cmbSoftwareID.Size = New System.Drawing.Size(40, 21)
        Me.cmbSoftwareID.TabIndex = 20
        Me.cmbSoftwareID.Text = "-1"
        Me.cmbSoftwareID.Visible = False
        '
        'txtTotalPrice
        '
        Me.txtTotalPrice.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalPrice.Location = New System.Drawing.Point(72, 320)
        Me.txtTotalPrice.MaxLength = 8
        Me.txtTotalPrice.Name = "txtTotalPrice"
        Me.txtTotalPrice.Size = New System.Drawing.Size(232, 21)
        Me.txtTotalPrice.TabIndex = 19
        Me.txtTotalPrice.Text = "100.00"
        Me.txtTotalPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(0, 320)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(72, 17)
        Me.Label22.TabIndex = 18
        Me.Label22.Text = "Total Price($)"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCustomerSoftwareLicenseKey
        '
        Me.txtCustomerSoftwareLicenseKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCustomerSoftwareLicenseKey.Location = New System.Drawing.Point(72, 264)
        Me.txtCustomerSoftwareLicenseKey.MaxLength = 2000
        Me.txtCustomerSoftwareLicenseKey.Multiline = True
        Me.txtCustomerSoftwareLicenseKey.Name = "txtCustomerSoftwareLicenseKey"
        Me.txtCustomerSoftwareLicenseKey.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCustomerSoftwareLicenseKey.Size = New System.Drawing.Size(232, 48)
        Me.txtCustomerSoftwareLicenseKey.TabIndex = 17
        Me.txtCustomerSoftwareLicenseKey.Text = ""
        '
        'txtCustomerSoftwareUniqueID
        '
        Me.txtCustomerSoftwareUniqueID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCustomerSoftwareUniqueID.Location = New System.Drawing.Point(72, 208)
        Me.txtCustomerSoftwareUniqueID.MaxLength = 2000
        Me.txtCustomerSoftwareUniqueID.Multiline = True
        Me.txtCustomerSoftwareUniqueID.Name = "txtCustomerSoftwareUniqueID"
        Me.txtCustomerSoftwareUniqueID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCustomerSoftwareUniqueID.Size = New System.Drawing.Size(232, 48)
        Me.txtCustomerSoftwareUniqueID.TabIndex = 16
        Me.txtCustomerSoftwareUniqueID.Text = ""
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 264)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 32)
        Me.Label21.TabIndex = 15
        Me.Label21.Text = "Registration Key"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(4, 216)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(68, 17)
        Me.Label20.TabIndex = 14
        Me.Label20.Text = "Hardware ID"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPurchaseMemo
        '
        Me.txtPurchaseMemo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPurchaseMemo.Location = New System.Drawing.Point(8, 360)
        Me.txtPurchaseMemo.MaxLength = 10000
        Me.txtPurchaseMemo.Multiline = True
        Me.txtPurchaseMemo.Name = "txtPurchaseMemo"
        Me.txtPurchaseMemo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPurchaseMemo.Size = New System.Drawing.Size(296, 48)
        Me.txtPurchaseMemo.TabIndex = 13
        Me.txtPurchaseMemo.Text = ""
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 344)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(116, 17)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "Additional Information"
        '
        'txtLicenseQuantity
        '
        Me.txtLicenseQuantity.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLicenseQuantity.Location = New System.Drawing.Point(72, 176)
        Me.txtLicenseQuantity.MaxLength = 6
        Me.txtLicenseQuantity.Name = "txtLicenseQuantity"
        Me.txtLicenseQuantity.Size = New System.Drawing.Size(232, 21)
        Me.txtLicenseQuantity.TabIndex = 11
        Me.txtLicenseQuantity.Text = "1"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 174)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 25)
        Me.Label17.TabIndex = 10
        Me.Label17.Text = "License Quantity"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtpPurchaseDate
        '
        Me.dtpPurchaseDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpPurchaseDate.Location = New System.Drawing.Point(72, 144)
        Me.dtpPurchaseDate.Name = "dtpPurchaseDate"
        Me.dtpPurchaseDate.Size = New System.Drawing.Size(232, 21)
        Me.dtpPurchaseDate.TabIndex = 9
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 139)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 30)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Registration Date"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbPurchaseMethord
        '
        Me.cmbPurchaseMethord.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPurchaseMethord.Items.AddRange(New Object() {"Credit Card", "Snail Mail - Cash", "Snail Mail - Check", "Purchase Order", "WireTransfer", "RegNow", "Register Now", "Share It", "RegNet", "RegSoft", "Emetrix", "DigiBuy", "Kagi", "PayPal", "Netsales", "PSL", "Qwerks", "Shopthings", "NorthStar Solutions", "SWReg", "GetSoftware", "Yaskifo", "Order1.net", "Software Library", "Celexis", "PocketGear", "ClickBank", "Handango", "BernardDG", "Mystik Media", "PrismComm", "Ziegler", "Custom System", "Other"})
        Me.cmbPurchaseMethord.Location = New System.Drawing.Point(72, 112)
        Me.cmbPurchaseMethord.Name = "cmbPurchaseMethord"
        Me.cmbPurchaseMethord.Size = New System.Drawing.Size(232, 21)
        Me.cmbPurchaseMethord.TabIndex = 7
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 112)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 24)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "Registration Methord"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOrderID
        '
        Me.txtOrderID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOrderID.Location = New System.Drawing.Point(72, 80)
        Me.txtOrderID.MaxLength = 50
        Me.txtOrderID.Name = "txtOrderID"
        Me.txtOrderID.Size = New System.Drawing.Size(232, 21)
        Me.txtOrderID.TabIndex = 5
        Me.txtOrderID.Text = ""
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(24, 82)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 17)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Order ID"
        '
        'cmbCustomerStatus
        '
        Me.cmbCustomerStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCustomerStatus.Items.AddRange(New Object() {"Registered", "Unregistered", "Prepare to Pay", "Beta User", "Freebies", "Very Important User", "Fraud Order", "Pirate User", "Other", "Refunded"})
        Me.cmbCustomerStatus.Location = New System.Drawing.Point(72, 48)
        Me.cmbCustomerStatus.Name = "cmbCustomerStatus"
        Me.cmbCustomerStatus.Size = New System.Drawing.Size(232, 21)
        Me.cmbCustomerStatus.TabIndex = 3
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(37, 50)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 17)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Status"
        '
        'cmbCustomerSoftware
        '
        Me.cmbCustomerSoftware.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCustomerSoftware.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCustomerSoftware.Location = New System.Drawing.Point(72, 17)
        Me.cmbCustomerSoftware.Name = "cmbCustomerSoftware"
        Me.cmbCustomerSoftware.Size = New System.Drawing.Size(232, 21)
        Me.cmbCustomerSoftware.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(24, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 17)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Software"
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnApply.Location = New System.Drawing.Point(464, 432)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(80, 24)
        Me.btnApply.TabIndex = 14
        Me.btnApply.Text = "&Apply"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(560, 432)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "&Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(368, 432)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "&OK"
        '
        'txtCustomerMemo
        '
        Me.txtCustomerMemo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtCustomerMemo.Location = New System.Drawing.Point(8, 384)
        Me.txtCustomerMemo.MaxLength = 10000
        Me.txtCustomerMemo.Multiline = True
        Me.txtCustomerMemo.Name = "txtCustomerMemo"
        Me.txtCustomerMemo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCustomerMemo.Size = New System.Drawing.Size(312, 40)
        Me.txtCustomerMemo.TabIndex = 11
        Me.txtCustomerMemo.Text = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 368)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(57, 17)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Comments"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbCustomerCountry)
        Me.GroupBox2.Controls.Add(Me.txtProvince)
        Me.GroupBox2.Controls.Add(Me.txtCustomerZip)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.txtCustomerFax)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtCustomerPhone)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtCustomerCity)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtCustomerAddress)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtCustomerEmail)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox2.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(312, 208)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Contact Information"
        '
        'cmbCustomerCountry
        '
        Me.cmbCustomerCountry.Items.AddRange(New Object() {"Afghanistan", "Albania", "Algeria", "American Samoa", "Andorra", "Angola", "Anguilla", "Antarctica", "Antigua and Barbuda", "Argentina", "Armenia", "Arctic Ocean", "Aruba", "Ashmore and Cartier Islands", "Atlantic Ocean", "Australia", "Austria", "Azerbaijan", "Bahamas", "Bahrain", "Baker Island", "Bangladesh", "Barbados", "Bassas da India", "Belarus", "Belgium", "Belize", "Benin", "Bermuda", "Bhutan", "Bolivia", "Bosnia and Herzegovina", "Botswana", "Bouvet Island", "Brazil", "British Virgin Islands", "Brunei", "Bulgaria", "Burkina Faso", "Burundi", "Cambodia", "Cameroon", "Canada", "Cape Verde", "Cayman Islands", "Central African Republic", "Chad", "Chile", "China", "Christmas Island", "Clipperton Island", "Cocos Islands", "Colombia", "Comoros", "Cook Islands", "Coral Sea Islands", "Costa Rica", "Cote d'Ivoire", "Croatia", "Cuba", "Cyprus", "Czech Republic", "Denmark", "Democratic Republic of the Congo", "Djibouti", "Dominica", "Dominican Republic", "East Timor", "Ecuador", "Egypt", "El Salvador", "Equatorial Guinea", "Eritrea", "Estonia", "Ethiopia", "Europa Island", "Falkland Islands (Islas Malvinas)", "Faroe Islands", "Fiji", "Finland", "France", "French Guiana", "French Polynesia", "French Southern and Antarctic Lands", "Gabon", "Gambia", "Gaza Strip", "Georgia", "Germany", "Ghana", "Gibraltar", "Glorioso Islands", "Greece", "Greenland", "Grenada", "Guadeloupe", "Guam", "Guatemala", "Guernsey", "Guinea", "Guinea-Bissau", "Guyana", "Haiti", "Heard Island and McDonald Islands", "Honduras", "Hong Kong", "Howland Island", "Hungary", "Iceland", "India", "Indian Ocean", "Indonesia", "Iran", "Iraq", "Ireland", "Isle of Man", "Israel", "Italy", "Jamaica", "Jan Mayen", "Japan", "Jarvis Island", "Jersey", "Johnston Atoll", "Jordan", "Juan de Nova Island", "Kazakhstan", "Kenya", "Kingman Reef", "Kiribati", "Kerguelen Archipelago", "Korea", "Kuwait", "Kyrgyzstan", "Laos", "Latvia", "Lebanon", "Lesotho", "Liberia", "Libya", "Liechtenstein", "Lithuania", "Luxembourg", "Macau", "Macedonia", "Madagascar", "Malawi", "Malaysia", "Maldives", "Mali", "Malta", "Marshall Islands", "Martinique", "Mauritania", "Mauritius", "Mayotte", "Mexico", "Micronesia", "Midway Islands", "Moldova", "Monaco", "Mongolia", "Montenegro", "Montserrat", "Morocco", "Mozambique", "Myanmar", "Namibia", "Nauru", "Navassa Island", "Nepal", "Netherlands", "Netherlands Antilles", "New Caledonia", "New Zealand", "Nicaragua", "Niger", "Nigeria", "Niue", "Norfolk Island", "North Korea", "Northern Mariana Islands", "Norway", "Oman", "Pacific Ocean", "Pakistan", "Palau", "Palmyra Atoll", "Panama", "Papua New Guinea", "Paracel Islands", "Paraguay", "Peru", "Philippines", "Pitcairn Islands", "Poland", "Portugal", "Puerto Rico", "Qatar", "Reunion", "Republic of the Congo", "Romania", "Russia", "Rwanda", "Saint Helena", "Saint Kitts and Nevis", "Saint Lucia", "Saint Pierre and Miquelon", "Saint Vincent and the Grenadines", "Samoa", "San Marino", "Sao Tome and Principe", "Saudi Arabia", "Senegal", "Serbia", "Seychelles", "Sierra Leone", "Singapore", "Slovakia", "Slovenia", "Solomon Islands", "Somalia", "South Africa", "South Georgia and the South Sandwich Islands", "South Korea", "Spain", "Spratly Islands", "Sri Lanka", "Sudan", "Suriname", "Svalbard", "Swaziland", "Sweden", "Switzerland", "Syria", "Taiwan", "Tajikistan", "Tanzania", "Thailand", "Togo", "Tokelau", "Tonga", "Trinidad and Tobago", "Tromelin Island", "Tunisia", "Turkey", "Turkmenistan", "Turks and Caicos Islands", "Tuvalu", "Uganda", "Ukraine", "United Arab Emirates", "United Kingdom", "USA", "Uruguay", "Uzbekistan", "Vanuatu", "Venezuela", "Viet Nam", "Virgin Islands", "Wake Island", "Wallis and Futuna", "West Bank", "Western Sahara", "Yemen", "Yugoslavia", "Zambia", "Zimbabwe"})
        Me.cmbCustomerCountry.Location = New System.Drawing.Point(208, 112)
        Me.cmbCustomerCountry.Name = "cmbCustomerCountry"
        Me.cmbCustomerCountry.Size = New System.Drawing.Size(96, 21)
        Me.cmbCustomerCountry.TabIndex = 16
        '
        'txtProvince
        '
        Me.txtProvince.Location = New System.Drawing.Point(56, 80)
        Me.txtProvince.Name = "txtProvince"
        Me.txtProvince.Size = New System.Drawing.Size(104, 21)
        Me.txtProvince.TabIndex = 3
        Me.txtProvince.Text = ""
        '
        'txtCustomerZip
        '
        Me.txtCustomerZip.Location = New System.Drawing.Point(56, 112)
        Me.txtCustomerZip.MaxLength = 20
        Me.txtCustomerZip.Name = "txtCustomerZip"
        Me.txtCustomerZip.Size = New System.Drawing.Size(104, 21)
        Me.txtCustomerZip.TabIndex = 5
        Me.txtCustomerZip.Text = ""
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(33, 114)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(19, 17)
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "Zip"
        '
        'txtCustomerFax
        '
        Me.txtCustomerFax.Location = New System.Drawing.Point(56, 176)
        Me.txtCustomerFax.MaxLength = 50
        Me.txtCustomerFax.Name = "txtCustomerFax"
        Me.txtCustomerFax.Size = New System.Drawing.Size(248, 21)
        Me.txtCustomerFax.TabIndex = 8
        Me.txtCustomerFax.Text = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(30, 178)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(22, 17)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Fax"
        '
        'txtCustomerPhone
        '
        Me.txtCustomerPhone.Location = New System.Drawing.Point(56, 144)
        Me.txtCustomerPhone.MaxLength = 50
        Me.txtCustomerPhone.Name = "txtCustomerPhone"
        Me.txtCustomerPhone.Size = New System.Drawing.Size(248, 21)
        Me.txtCustomerPhone.TabIndex = 7
        Me.txtCustomerPhone.Text = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(17, 146)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 17)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Phone"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(164, 114)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 17)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Country"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(22, 82)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 17)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "State"
        '
        'txtCustomerCity
        '
        Me.txtCustomerCity.Location = New System.Drawing.Point(208, 80)
        Me.txtCustomerCity.MaxLength = 50
        Me.txtCustomerCity.Name = "txtCustomerCity"
        Me.txtCustomerCity.Size = New System.Drawing.Size(96, 21)
        Me.txtCustomerCity.TabIndex = 4
        Me.txtCustomerCity.Text = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(184, 82)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 17)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "City"
        '
        'txtCustomerAddress
        '
        Me.txtCustomerAddress.Location = New System.Drawing.Point(56, 48)
        Me.txtCustomerAddress.MaxLength = 100
        Me.txtCustomerAddress.Name = "txtCustomerAddress"
        Me.txtCustomerAddress.Size = New System.Drawing.Size(248, 21)
        Me.txtCustomerAddress.TabIndex = 2
        Me.txtCustomerAddress.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 17)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Address"
        '
        'txtCustomerEmail
        '
        Me.txtCustomerEmail.Location = New System.Drawing.Point(56, 16)
        Me.txtCustomerEmail.MaxLength = 50
        Me.txtCustomerEmail.Name = "txtCustomerEmail"
        Me.txtCustomerEmail.Size = New System.Drawing.Size(248, 21)
        Me.txtCustomerEmail.TabIndex = 1
        Me.txtCustomerEmail.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(22, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "EMail"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCustomerSOAID)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.chkSendNewsletter)
        Me.GroupBox1.Controls.Add(Me.txtCustomerCompany)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtCustomerName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(312, 136)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "General"
        '
        'txtCustomerSOAID
        '
        Me.txtCustomerSOAID.BackColor = System.Drawing.SystemColors.Control
        Me.txtCustomerSOAID.Location = New System.Drawing.Point(56, 80)
        Me.txtCustomerSOAID.Name = "txtCustomerSOAID"
        Me.txtCustomerSOAID.ReadOnly = True
        Me.txtCustomerSOAID.Size = New System.Drawing.Size(248, 21)
        Me.txtCustomerSOAID.TabIndex = 6
        Me.txtCustomerSOAID.Text = ""
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label3.Location = New System.Drawing.Point(0, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 30)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Customer ID"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkSendNewsletter
        '
        Me.chkSendNewsletter.Checked = True
        Me.chkSendNewsletter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSendNewsletter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkSendNewsletter.Location = New System.Drawing.Point(24, 104)
        Me.chkSendNewsletter.Name = "chkSendNewsletter"
        Me.chkSendNewsletter.Size = New System.Drawing.Size(136, 24)
        Me.chkSendNewsletter.TabIndex = 4
        Me.chkSendNewsletter.Text = "Newsleller Subscription"
        '
        'txtCustomerCompany
        '
        Me.txtCustomerCompany.Location = New System.Drawing.Point(56, 48)
        Me.txtCustomerCompany.MaxLength = 100
        Me.txtCustomerCompany.Name = "txtCustomerCompany"
        Me.txtCustomerCompany.Size = New System.Drawing.Size(248, 21)
        Me.txtCustomerCompany.TabIndex = 3
        Me.txtCustomerCompany.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label2.Location = New System.Drawing.Point(5, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Company"
        '
        'txtCustomerName
        '
        Me.txtCustomerName.Location = New System.Drawing.Point(56, 16)
        Me.txtCustomerName.MaxLength = 50
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(248, 21)
        Me.txtCustomerName.TabIndex = 1
        Me.txtCustomerName.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.Location = New System.Drawing.Point(21, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        '
        'frmCustomerDetails
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(648, 462)
        Me.Controls.Add(Me.NicePanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCustomerDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customer"
        Me.NicePanel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents NicePanel1 As PureComponents.NicePanel.NicePanel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSoftwareID As System.Windows.Forms.ComboBox
    Friend WithEvents txtTotalPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerSoftwareLicenseKey As System.Windows.Forms.TextBox
    Friend WithEvents txtCustomerSoftwareUniqueID As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtPurchaseMemo As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtLicenseQuantity As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents dtpPurchaseDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbPurchaseMethord As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtOrderID As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbCustomerStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbCustomerSoftware As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtCustomerMemo As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCustomerZip As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerFax As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerCity As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCustomerSOAID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkSendNewsletter As System.Windows.Forms.CheckBox
    Friend WithEvents txtCustomerCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProvince As System.Windows.Forms.TextBox
    Friend WithEvents cmbCustomerCountry As System.Windows.Forms.ComboBox
End Class
