Option Strict Off
Option Explicit On

Partial Class frmEmail
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim ContainerImage1 As PureComponents.NicePanel.ContainerImage = New PureComponents.NicePanel.ContainerImage
		Dim HeaderImage1 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
		Dim HeaderImage2 As PureComponents.NicePanel.HeaderImage = New PureComponents.NicePanel.HeaderImage
		Dim PanelStyle1 As PureComponents.NicePanel.PanelStyle = New PureComponents.NicePanel.PanelStyle
        Dim ContainerStyle8 As PureComponents.NicePanel.ContainerStyle = New PureComponents.NicePanel.ContainerStyle
        Dim PanelHeaderStyle15 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim PanelHeaderStyle16 As PureComponents.NicePanel.PanelHeaderStyle = New PureComponents.NicePanel.PanelHeaderStyle
        Dim ResFinder As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmEmail))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.NicePanel1 = New PureComponents.NicePanel.NicePanel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtEmailSender = New System.Windows.Forms.TextBox
        Me.grbMacro = New System.Windows.Forms.GroupBox
        Me.vsfGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grbCurrentEmail = New System.Windows.Forms.GroupBox
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.txtAttachment = New System.Windows.Forms.TextBox
        Me.txtBody = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnAttachment = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.grbFilterOrder = New System.Windows.Forms.GroupBox
        Me.cmbBeforeAfter = New System.Windows.Forms.ComboBox
        Me.dtpOrderDate = New System.Windows.Forms.DateTimePicker
        Me.chkUseOrderDateFilter = New System.Windows.Forms.CheckBox
        Me.grbRecipient = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.clbRecipient = New System.Windows.Forms.CheckedListBox
        Me.cmbRecipient = New System.Windows.Forms.ComboBox
        Me.grbEmailTemplate = New System.Windows.Forms.GroupBox
        Me.vsfGridTemplate = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.NicePanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grbMacro.SuspendLayout()
        CType(Me.vsfGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbCurrentEmail.SuspendLayout()
        Me.grbFilterOrder.SuspendLayout()
        Me.grbRecipient.SuspendLayout()
        Me.grbEmailTemplate.SuspendLayout()
        CType(Me.vsfGridTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NicePanel1
        '
        Me.NicePanel1.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.NicePanel1.BackColor = System.Drawing.Color.Transparent
        ContainerImage1.Alignment = System.Drawing.ContentAlignment.BottomRight
        ContainerImage1.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        ContainerImage1.Image = Nothing
        ContainerImage1.Size = PureComponents.NicePanel.ContainerImageSize.Small
        ContainerImage1.Transparency = 50
        Me.NicePanel1.ContainerImage = ContainerImage1
        Me.NicePanel1.Controls.Add(Me.GroupBox1)
        Me.NicePanel1.Controls.Add(Me.grbMacro)
        Me.NicePanel1.Controls.Add(Me.grbCurrentEmail)
        Me.NicePanel1.Controls.Add(Me.grbFilterOrder)
        Me.NicePanel1.Controls.Add(Me.grbRecipient)
        Me.NicePanel1.Controls.Add(Me.grbEmailTemplate)
        HeaderImage1.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        HeaderImage1.Image = Nothing
        Me.NicePanel1.FooterImage = HeaderImage1
        Me.NicePanel1.FooterText = "PureComponents NicePanel for .NET WinForms V1.0."
        Me.NicePanel1.FooterVisible = False
        Me.NicePanel1.ForeColor = System.Drawing.Color.Black
        HeaderImage2.ClipArt = PureComponents.NicePanel.ImageClipArt.SecurityLock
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
        Me.NicePanel1.Size = New System.Drawing.Size(600, 475)
        ContainerStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        ContainerStyle8.BaseColor = System.Drawing.Color.Transparent
        ContainerStyle8.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(150, Byte), Integer))
        ContainerStyle8.BorderStyle = PureComponents.NicePanel.BorderStyle.Single
        ContainerStyle8.CaptionAlign = PureComponents.NicePanel.CaptionAlign.Left
        ContainerStyle8.FadeColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(252, Byte), Integer))
        ContainerStyle8.FillStyle = PureComponents.NicePanel.FillStyle.Solid
        ContainerStyle8.FlashItemBackColor = System.Drawing.Color.Red
        ContainerStyle8.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ContainerStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ContainerStyle8.ForeColor = System.Drawing.Color.Black
        ContainerStyle8.Shape = PureComponents.NicePanel.Shape.Distort
        PanelStyle1.ContainerStyle = ContainerStyle8
        PanelHeaderStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(127, Byte), Integer))
        PanelHeaderStyle15.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PanelHeaderStyle15.FadeColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(215, Byte), Integer))
        PanelHeaderStyle15.FillStyle = PureComponents.NicePanel.FillStyle.Shade_Vertical
        PanelHeaderStyle15.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle15.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle15.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        PanelHeaderStyle15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(237, Byte), Integer))
        PanelHeaderStyle15.Size = PureComponents.NicePanel.PanelHeaderSize.Normal
        PanelStyle1.FooterStyle = PanelHeaderStyle15
        PanelHeaderStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(215, Byte), Integer))
        PanelHeaderStyle16.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(227, Byte), Integer))
        PanelHeaderStyle16.FadeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(127, Byte), Integer))
        PanelHeaderStyle16.FillStyle = PureComponents.NicePanel.FillStyle.Gradient_Center
        PanelHeaderStyle16.FlashBackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(1, Byte), Integer))
        PanelHeaderStyle16.FlashFadeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(159, Byte), Integer))
        PanelHeaderStyle16.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        PanelHeaderStyle16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(251, Byte), Integer))
        PanelHeaderStyle16.Size = PureComponents.NicePanel.PanelHeaderSize.Large
        PanelStyle1.HeaderStyle = PanelHeaderStyle16
        Me.NicePanel1.Style = PanelStyle1
        Me.NicePanel1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtEmailSender)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 104)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(248, 57)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sender(leave blank to use default sender)"
        '
        'txtEmailSender
        '
        Me.txtEmailSender.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtEmailSender.Location = New System.Drawing.Point(8, 25)
        Me.txtEmailSender.MaxLength = 50
        Me.txtEmailSender.Name = "txtEmailSender"
        Me.txtEmailSender.Size = New System.Drawing.Size(232, 21)
        Me.txtEmailSender.TabIndex = 1
        Me.txtEmailSender.Text = ""
        '
        'grbMacro
        '
        Me.grbMacro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbMacro.Controls.Add(Me.vsfGrid)
        Me.grbMacro.Location = New System.Drawing.Point(264, 280)
        Me.grbMacro.Name = "grbMacro"
        Me.grbMacro.Size = New System.Drawing.Size(320, 160)
        Me.grbMacro.TabIndex = 12
        Me.grbMacro.TabStop = False
        Me.grbMacro.Text = "Macros(double click to select)"
        '
        'vsfGrid
        '
        Me.vsfGrid.AllowEditing = False
        Me.vsfGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.vsfGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsfGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.vsfGrid.ColumnInfo = "1,0,0,0,0,75,Columns:0{Width:155;Name:""Macro"";Style:""DataType:System.String;TextAl" & _
            "ign:LeftCenter;"";StyleFixed:""TextAlign:CenterCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.vsfGrid.ExtendLastCol = True
        Me.vsfGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.vsfGrid.Location = New System.Drawing.Point(8, 24)
        Me.vsfGrid.Name = "vsfGrid"
        Me.vsfGrid.Rows.Count = 0
        Me.vsfGrid.Rows.DefaultSize = 18
        Me.vsfGrid.Rows.Fixed = 0
        Me.vsfGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.vsfGrid.ShowSort = False
        Me.vsfGrid.Size = New System.Drawing.Size(304, 128)
        Me.vsfGrid.StyleInfo = "Normal{Font:Tahoma, 8.25pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control" & _
            ";ForeColor:ControlText;Border:Raised,1,Black,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor" & _
            ":HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Focus{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Editor{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight" & _
            ";ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "NewRow{}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyAre" & _
            "a{Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "SelectedColumnHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "SelectedRowHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTo" & _
            "tal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDark" & _
            "Dark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor" & _
            ":White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & _
            Global.Microsoft.VisualBasic.ChrW(9)
        Me.vsfGrid.TabIndex = 11
        '
        'grbCurrentEmail
        '
        Me.grbCurrentEmail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbCurrentEmail.Controls.Add(Me.txtSubject)
        Me.grbCurrentEmail.Controls.Add(Me.txtAttachment)
        Me.grbCurrentEmail.Controls.Add(Me.txtBody)
        Me.grbCurrentEmail.Controls.Add(Me.Label4)
        Me.grbCurrentEmail.Controls.Add(Me.btnAttachment)
        Me.grbCurrentEmail.Controls.Add(Me.Label3)
        Me.grbCurrentEmail.Controls.Add(Me.Label2)
        Me.grbCurrentEmail.Location = New System.Drawing.Point(264, 8)
        Me.grbCurrentEmail.Name = "grbCurrentEmail"
        Me.grbCurrentEmail.Size = New System.Drawing.Size(320, 259)
        Me.grbCurrentEmail.TabIndex = 11
        Me.grbCurrentEmail.TabStop = False
        Me.grbCurrentEmail.Text = "Current Selected Email Template"
        '
        'txtSubject
        '
        Me.txtSubject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubject.Location = New System.Drawing.Point(72, 24)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(240, 21)
        Me.txtSubject.TabIndex = 7
        Me.txtSubject.Text = ""
        '
        'txtAttachment
        '
        Me.txtAttachment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAttachment.Location = New System.Drawing.Point(72, 56)
        Me.txtAttachment.Name = "txtAttachment"
        Me.txtAttachment.Size = New System.Drawing.Size(208, 21)
        Me.txtAttachment.TabIndex = 8
        Me.txtAttachment.Text = ""
        '
        'txtBody
        '
        Me.txtBody.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBody.Location = New System.Drawing.Point(8, 104)
        Me.txtBody.Multiline = True
        Me.txtBody.Name = "txtBody"
        Me.txtBody.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBody.Size = New System.Drawing.Size(304, 235)
        Me.txtBody.TabIndex = 10
        Me.txtBody.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Body"
        '
        'btnAttachment
        '
        Me.btnAttachment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAttachment.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAttachment.Image = CType(ResFinder.GetObject("btnAttachment.Image"), System.Drawing.Image)
        Me.btnAttachment.Location = New System.Drawing.Point(280, 56)
        Me.btnAttachment.Name = "btnAttachment"
        Me.btnAttachment.Size = New System.Drawing.Size(32, 21)
        Me.btnAttachment.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Attachment"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(29, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Subject"
        '
        'grbFilterOrder
        '
        Me.grbFilterOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grbFilterOrder.Controls.Add(Me.cmbBeforeAfter)
        Me.grbFilterOrder.Controls.Add(Me.dtpOrderDate)
        Me.grbFilterOrder.Controls.Add(Me.chkUseOrderDateFilter)
        Me.grbFilterOrder.Location = New System.Drawing.Point(8, 360)
        Me.grbFilterOrder.Name = "grbFilterOrder"
        Me.grbFilterOrder.Size = New System.Drawing.Size(248, 80)
        Me.grbFilterOrder.TabIndex = 10
        Me.grbFilterOrder.TabStop = False
        Me.grbFilterOrder.Text = "Filter recipients by registration date"
        '
        'cmbBeforeAfter
        '
        Me.cmbBeforeAfter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbBeforeAfter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBeforeAfter.Items.AddRange(New Object() {"Before", "After"})
        Me.cmbBeforeAfter.Location = New System.Drawing.Point(16, 48)
        Me.cmbBeforeAfter.Name = "cmbBeforeAfter"
        Me.cmbBeforeAfter.Size = New System.Drawing.Size(64, 21)
        Me.cmbBeforeAfter.TabIndex = 6
        '
        'dtpOrderDate
        '
        Me.dtpOrderDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtpOrderDate.Location = New System.Drawing.Point(88, 48)
        Me.dtpOrderDate.Name = "dtpOrderDate"
        Me.dtpOrderDate.Size = New System.Drawing.Size(144, 21)
        Me.dtpOrderDate.TabIndex = 5
        '
        'chkUseOrderDateFilter
        '
        Me.chkUseOrderDateFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkUseOrderDateFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkUseOrderDateFilter.Location = New System.Drawing.Point(16, 16)
        Me.chkUseOrderDateFilter.Name = "chkUseOrderDateFilter"
        Me.chkUseOrderDateFilter.Size = New System.Drawing.Size(224, 24)
        Me.chkUseOrderDateFilter.TabIndex = 4
        Me.chkUseOrderDateFilter.Text = "Include only customers who regiatered "
        '
        'grbRecipient
        '
        Me.grbRecipient.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grbRecipient.Controls.Add(Me.Label1)
        Me.grbRecipient.Controls.Add(Me.clbRecipient)
        Me.grbRecipient.Controls.Add(Me.cmbRecipient)
        Me.grbRecipient.Location = New System.Drawing.Point(8, 160)
        Me.grbRecipient.Name = "grbRecipient"
        Me.grbRecipient.Size = New System.Drawing.Size(248, 188)
        Me.grbRecipient.TabIndex = 9
        Me.grbRecipient.TabStop = False
        Me.grbRecipient.Text = "Recipient(s)"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(220, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Include only the following customer groups"
        '
        'clbRecipient
        '
        Me.clbRecipient.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.clbRecipient.Enabled = False
        Me.clbRecipient.Items.AddRange(New Object() {"Registered", "Unregistered", "Prepare to Pay", "Beta User", "Freebies", "Very Important User", "Fraud Order", "Pirate User", "Other"})
        Me.clbRecipient.Location = New System.Drawing.Point(8, 80)
        Me.clbRecipient.Name = "clbRecipient"
        Me.clbRecipient.Size = New System.Drawing.Size(232, 100)
        Me.clbRecipient.TabIndex = 3
        '
        'cmbRecipient
        '
        Me.cmbRecipient.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbRecipient.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRecipient.Items.AddRange(New Object() {"Current Selected Customers", "All Newsletter Subscribers for the Current Software Wwho Pass Other Filters", "All Newsletter Subscribers for All Software Who Pass Other Filters"})
        Me.cmbRecipient.Location = New System.Drawing.Point(8, 26)
        Me.cmbRecipient.Name = "cmbRecipient"
        Me.cmbRecipient.Size = New System.Drawing.Size(232, 21)
        Me.cmbRecipient.TabIndex = 2
        '
        'grbEmailTemplate
        '
        Me.grbEmailTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grbEmailTemplate.Controls.Add(Me.vsfGridTemplate)
        Me.grbEmailTemplate.Location = New System.Drawing.Point(8, 8)
        Me.grbEmailTemplate.Name = "grbEmailTemplate"
        Me.grbEmailTemplate.Size = New System.Drawing.Size(248, 83)
        Me.grbEmailTemplate.TabIndex = 8
        Me.grbEmailTemplate.TabStop = False
        Me.grbEmailTemplate.Text = "Email Template"
        '
        'vsfGridTemplate
        '
        Me.vsfGridTemplate.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.vsfGridTemplate.AllowEditing = False
        Me.vsfGridTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.vsfGridTemplate.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.vsfGridTemplate.ColumnInfo = "2,0,0,0,0,75,Columns:0{Name:""EmailTemplateID"";Visible:False;Style:""DataType:System" & _
            ".Int32;TextAlign:RightCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:155;Name:""EmailTemplateName"";Style:""DataType:" & _
            "System.String;TextAlign:LeftCenter;"";StyleFixed:""TextAlign:CenterCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.vsfGridTemplate.ExtendLastCol = True
        Me.vsfGridTemplate.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.vsfGridTemplate.Location = New System.Drawing.Point(8, 24)
        Me.vsfGridTemplate.Name = "vsfGridTemplate"
        Me.vsfGridTemplate.Rows.Count = 0
        Me.vsfGridTemplate.Rows.DefaultSize = 18
        Me.vsfGridTemplate.Rows.Fixed = 0
        Me.vsfGridTemplate.ShowSort = False
        Me.vsfGridTemplate.Size = New System.Drawing.Size(232, 51)
        Me.vsfGridTemplate.StyleInfo = "Normal{Font:Tahoma, 8.25pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control" & _
            ";ForeColor:ControlText;Border:Raised,1,Black,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor" & _
            ":HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Focus{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Editor{}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight" & _
            ";ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "NewRow{}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyAre" & _
            "a{Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "SelectedColumnHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "SelectedRowHeader{}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTo" & _
            "tal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDark" & _
            "Dark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor" & _
            ":White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & _
            Global.Microsoft.VisualBasic.ChrW(9)
        Me.vsfGridTemplate.TabIndex = 0
        '
        'frmEmail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(592, 441)
        Me.Controls.Add(Me.NicePanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(ResFinder.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEmail"
        Me.Text = "Email"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.NicePanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grbMacro.ResumeLayout(False)
        CType(Me.vsfGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbCurrentEmail.ResumeLayout(False)
        Me.grbFilterOrder.ResumeLayout(False)
        Me.grbRecipient.ResumeLayout(False)
        Me.grbEmailTemplate.ResumeLayout(False)
        CType(Me.vsfGridTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents NicePanel1 As PureComponents.NicePanel.NicePanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtEmailSender As System.Windows.Forms.TextBox
    Friend WithEvents grbMacro As System.Windows.Forms.GroupBox
    Friend WithEvents vsfGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents grbCurrentEmail As System.Windows.Forms.GroupBox
    Friend WithEvents txtBody As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnAttachment As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAttachment As System.Windows.Forms.TextBox
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents grbFilterOrder As System.Windows.Forms.GroupBox
    Friend WithEvents cmbBeforeAfter As System.Windows.Forms.ComboBox
    Friend WithEvents dtpOrderDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkUseOrderDateFilter As System.Windows.Forms.CheckBox
    Friend WithEvents grbRecipient As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents clbRecipient As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmbRecipient As System.Windows.Forms.ComboBox
    Friend WithEvents grbEmailTemplate As System.Windows.Forms.GroupBox
    Friend WithEvents vsfGridTemplate As C1.Win.C1FlexGrid.C1FlexGrid
#End Region
End Class
