Option Strict Off
Option Explicit On
Partial Class frmStat
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents NicePanel1 As PureComponents.NicePanel.NicePanel
    Friend WithEvents chartStat As Infragistics.Win.UltraWinChart.UltraChart
    Friend WithEvents vsfGrid As C1.Win.C1FlexGrid.C1FlexGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStat))
        Me.NicePanel1 = New PureComponents.NicePanel.NicePanel
        Me.chartStat = New Infragistics.Win.UltraWinChart.UltraChart
        Me.vsfGrid = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.NicePanel1.SuspendLayout()
        CType(Me.chartStat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vsfGrid, System.ComponentModel.ISupportInitialize).BeginInit()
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
        ContainerImage1.Size = PureComponents.NicePanel.ContainerImageSize.Normal
        ContainerImage1.Transparency = 50
        Me.NicePanel1.ContainerImage = ContainerImage1
        Me.NicePanel1.Controls.Add(Me.chartStat)
        Me.NicePanel1.Controls.Add(Me.vsfGrid)
        HeaderImage1.ClipArt = PureComponents.NicePanel.ImageClipArt.None
        HeaderImage1.Image = Nothing
        Me.NicePanel1.FooterImage = HeaderImage1
        Me.NicePanel1.FooterText = "PureComponents NicePanel for .NET WinForms V1.0."
        Me.NicePanel1.FooterVisible = False
        Me.NicePanel1.ForeColor = System.Drawing.Color.Black
        HeaderImage2.ClipArt = PureComponents.NicePanel.ImageClipArt.NI
        HeaderImage2.Image = Nothing
        Me.NicePanel1.HeaderImage = HeaderImage2
        Me.NicePanel1.HeaderText = "NicePanel1"
        Me.NicePanel1.HeaderVisible = False
        Me.NicePanel1.IsExpanded = True
        Me.NicePanel1.Location = New System.Drawing.Point(0, 0)
        Me.NicePanel1.Name = "NicePanel1"
        Me.NicePanel1.OriginalFooterVisible = False
        Me.NicePanel1.OriginalHeight = 0
        Me.NicePanel1.Size = New System.Drawing.Size(600, 450)
        ContainerStyle1.BackColor = System.Drawing.Color.FromArgb(CType(142, Byte), CType(179, Byte), CType(231, Byte))
        ContainerStyle1.BaseColor = System.Drawing.Color.Transparent
        ContainerStyle1.BorderColor = System.Drawing.Color.FromArgb(CType(1, Byte), CType(45, Byte), CType(150, Byte))
        ContainerStyle1.BorderStyle = PureComponents.NicePanel.BorderStyle.FixedSingle
        ContainerStyle1.CaptionAlign = PureComponents.NicePanel.CaptionAlign.Bottom
        ContainerStyle1.FadeColor = System.Drawing.Color.FromArgb(CType(217, Byte), CType(232, Byte), CType(252, Byte))
        ContainerStyle1.FillStyle = PureComponents.NicePanel.FillStyle.DiagonalBackward
        ContainerStyle1.FlashItemBackColor = System.Drawing.Color.Red
        ContainerStyle1.FocusItemBackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(128, Byte))
        ContainerStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ContainerStyle1.ForeColor = System.Drawing.Color.Black
        ContainerStyle1.Shape = PureComponents.NicePanel.Shape.RoundBorder
        PanelStyle1.ContainerStyle = ContainerStyle1
        PanelHeaderStyle1.BackColor = System.Drawing.Color.FromArgb(CType(9, Byte), CType(42, Byte), CType(127, Byte))
        PanelHeaderStyle1.ButtonColor = System.Drawing.Color.FromArgb(CType(172, Byte), CType(191, Byte), CType(227, Byte))
        PanelHeaderStyle1.FadeColor = System.Drawing.Color.FromArgb(CType(102, Byte), CType(145, Byte), CType(215, Byte))
        PanelHeaderStyle1.FillStyle = PureComponents.NicePanel.FillStyle.HorizontalFading
        PanelHeaderStyle1.FlashBackColor = System.Drawing.Color.FromArgb(CType(243, Byte), CType(122, Byte), CType(1, Byte))
        PanelHeaderStyle1.FlashFadeColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(215, Byte), CType(159, Byte))
        PanelHeaderStyle1.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        PanelHeaderStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(169, Byte), CType(198, Byte), CType(237, Byte))
        PanelHeaderStyle1.Size = PureComponents.NicePanel.PanelHeaderSize.Small
        PanelStyle1.FooterStyle = PanelHeaderStyle1
        PanelHeaderStyle2.BackColor = System.Drawing.Color.FromArgb(CType(102, Byte), CType(145, Byte), CType(215, Byte))
        PanelHeaderStyle2.ButtonColor = System.Drawing.Color.FromArgb(CType(172, Byte), CType(191, Byte), CType(227, Byte))
        PanelHeaderStyle2.FadeColor = System.Drawing.Color.FromArgb(CType(9, Byte), CType(42, Byte), CType(127, Byte))
        PanelHeaderStyle2.FillStyle = PureComponents.NicePanel.FillStyle.VerticalFading
        PanelHeaderStyle2.FlashBackColor = System.Drawing.Color.FromArgb(CType(243, Byte), CType(122, Byte), CType(1, Byte))
        PanelHeaderStyle2.FlashFadeColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(215, Byte), CType(159, Byte))
        PanelHeaderStyle2.FlashForeColor = System.Drawing.Color.White
        PanelHeaderStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        PanelHeaderStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(215, Byte), CType(230, Byte), CType(251, Byte))
        PanelHeaderStyle2.Size = PureComponents.NicePanel.PanelHeaderSize.Normal
        PanelStyle1.HeaderStyle = PanelHeaderStyle2
        Me.NicePanel1.Style = PanelStyle1
        Me.NicePanel1.TabIndex = 0
        '
        'chartStat
        '
        Me.chartStat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chartStat.Axis.X.Labels.Flip = False
        Me.chartStat.Axis.X.Labels.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chartStat.Axis.X.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartStat.Axis.X.Labels.ItemFormat = Infragistics.UltraChart.Shared.Styles.AxisItemLabelFormat.None
        Me.chartStat.Axis.X.Labels.ItemFormatString = ""
        Me.chartStat.Axis.X.Labels.OrientationAngle = 0
        Me.chartStat.Axis.X.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartStat.Axis.X.ScrollScale.Height = 10
        Me.chartStat.Axis.X.ScrollScale.Visible = False
        Me.chartStat.Axis.X.ScrollScale.Width = 15
        Me.chartStat.Axis.X.TickmarkInterval = 0
        Me.chartStat.Axis.X2.Labels.Flip = False
        Me.chartStat.Axis.X2.Labels.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chartStat.Axis.X2.Labels.ItemFormat = Infragistics.UltraChart.Shared.Styles.AxisItemLabelFormat.ItemLabel
        Me.chartStat.Axis.X2.Labels.ItemFormatString = "<ITEM_LABEL>"
        Me.chartStat.Axis.X2.Labels.OrientationAngle = 0
        Me.chartStat.Axis.X2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartStat.Axis.X2.ScrollScale.Height = 10
        Me.chartStat.Axis.X2.ScrollScale.Visible = False
        Me.chartStat.Axis.X2.ScrollScale.Width = 15
        Me.chartStat.Axis.X2.TickmarkInterval = 0
        Me.chartStat.Axis.Y.Labels.Flip = False
        Me.chartStat.Axis.Y.Labels.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chartStat.Axis.Y.Labels.HorizontalAlign = System.Drawing.StringAlignment.Far
        Me.chartStat.Axis.Y.Labels.ItemFormat = Infragistics.UltraChart.Shared.Styles.AxisItemLabelFormat.DataValue
        Me.chartStat.Axis.Y.Labels.ItemFormatString = "<DATA_VALUE:00.00>"
        Me.chartStat.Axis.Y.Labels.OrientationAngle = 0
        Me.chartStat.Axis.Y.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartStat.Axis.Y.ScrollScale.Height = 10
        Me.chartStat.Axis.Y.ScrollScale.Visible = False
        Me.chartStat.Axis.Y.ScrollScale.Width = 15
        Me.chartStat.Axis.Y.TickmarkInterval = 0
        Me.chartStat.Axis.Y2.Labels.Flip = False
        Me.chartStat.Axis.Y2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartStat.Axis.Y2.Labels.ItemFormat = Infragistics.UltraChart.Shared.Styles.AxisItemLabelFormat.DataValue
        Me.chartStat.Axis.Y2.Labels.ItemFormatString = "<DATA_VALUE:00.00>"
        Me.chartStat.Axis.Y2.Labels.OrientationAngle = 0
        Me.chartStat.Axis.Y2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartStat.Axis.Y2.ScrollScale.Height = 10
        Me.chartStat.Axis.Y2.ScrollScale.Visible = False
        Me.chartStat.Axis.Y2.ScrollScale.Width = 15
        Me.chartStat.Axis.Y2.TickmarkInterval = 0
        Me.chartStat.Axis.Z.Labels.Flip = False
        Me.chartStat.Axis.Z.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartStat.Axis.Z.Labels.ItemFormat = Infragistics.UltraChart.Shared.Styles.AxisItemLabelFormat.None
        Me.chartStat.Axis.Z.Labels.ItemFormatString = ""
        Me.chartStat.Axis.Z.Labels.OrientationAngle = 0
        Me.chartStat.Axis.Z.Labels.SeriesFormatString = ""
        Me.chartStat.Axis.Z.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartStat.Axis.Z.ScrollScale.Height = 10
        Me.chartStat.Axis.Z.ScrollScale.Visible = False
        Me.chartStat.Axis.Z.ScrollScale.Width = 15
        Me.chartStat.Axis.Z.TickmarkInterval = 0
        Me.chartStat.Axis.Z2.Labels.Flip = False
        Me.chartStat.Axis.Z2.Labels.HorizontalAlign = System.Drawing.StringAlignment.Near
        Me.chartStat.Axis.Z2.Labels.ItemFormat = Infragistics.UltraChart.Shared.Styles.AxisItemLabelFormat.None
        Me.chartStat.Axis.Z2.Labels.ItemFormatString = ""
        Me.chartStat.Axis.Z2.Labels.Orientation = Infragistics.UltraChart.Shared.Styles.TextOrientation.VerticalLeftFacing
        Me.chartStat.Axis.Z2.Labels.OrientationAngle = 0
        Me.chartStat.Axis.Z2.Labels.SeriesFormatString = ""
        Me.chartStat.Axis.Z2.Labels.VerticalAlign = System.Drawing.StringAlignment.Center
        Me.chartStat.Axis.Z2.ScrollScale.Height = 10
        Me.chartStat.Axis.Z2.ScrollScale.Visible = False
        Me.chartStat.Axis.Z2.ScrollScale.Width = 15
        Me.chartStat.Axis.Z2.TickmarkInterval = 0
        Me.chartStat.Legend.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chartStat.Legend.Location = Infragistics.UltraChart.Shared.Styles.LegendLocation.Bottom
        Me.chartStat.Legend.Visible = True
        Me.chartStat.Location = New System.Drawing.Point(8, 8)
        Me.chartStat.Name = "chartStat"
        Me.chartStat.Size = New System.Drawing.Size(576, 402)
        Me.chartStat.TabIndex = 4
        Me.chartStat.TitleBottom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chartStat.TitleBottom.Visible = False
        Me.chartStat.TitleLeft.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chartStat.TitleLeft.Text = "Sales($)"
        Me.chartStat.TitleLeft.Visible = True
        Me.chartStat.TitleTop.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chartStat.TitleTop.HorizontalAlign = System.Drawing.StringAlignment.Center
        Me.chartStat.TitleTop.Text = "Sales Stats(<TODAY_DATE:yyyy年MM月dd日>)"
        Me.chartStat.Tooltips.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chartStat.Tooltips.UseControl = False
        Me.chartStat.Visible = False
        '
        'vsfGrid
        '
        Me.vsfGrid.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.vsfGrid.AllowEditing = False
        Me.vsfGrid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.vsfGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.vsfGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.vsfGrid.ColumnInfo = "16,0,0,0,0,75,Columns:0{Visible:F" & _
        "alse;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:65;Name:""Year"";DataType:System.String;TextAlign:LeftCenter;TextAlignFixe" & _
        "d:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Name:""Software"";DataType:System.String;TextAlign:LeftCenter;Tex" & _
        "tAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Name:""1"";Caption:""January"";Format:""#,###,###,##0.00"";Tex" & _
        "tAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{Name:""2"";Caption:""February"";Format:""#,###,###,##0.00"";Tex" & _
        "tAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "5{Name:""3"";Caption:""March"";Format:""#,###,###,##0.00"";TextA" & _
        "lignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "6{Name:""4"";Caption:""April"";Format:""#,###,###,##0.00"";TextAl" & _
        "ignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "7{Name:""5"";Caption:""May"";Format:""#,###,###,##0.00"";TextAlign" & _
        "Fixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "8{Name:""6"";Caption:""June"";Format:""#,###,###,##0.00"";TextAlignFi" & _
        "xed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "9{Name:""7"";Caption:""July"";Format:""#,###,###,##0.00"";TextAlignFixe" & _
        "d:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "10{Name:""8"";Caption:""August"";Format:""#,###,###,##0.00"";TextAlignFixed:" & _
        "CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "11{Name:""9"";Caption:""September"";Format:""#,###,###,##0.00"";TextAlignFixed:Ce" & _
        "nterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "12{Name:""10"";Caption:""October"";Format:""#,###,###,##0.00"";TextAlignFixed:Cen" & _
        "terCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "13{Name:""11"";Caption:""November"";Format:""#,###,###,##0.00"";TextAlignFixed:Cen" & _
        "terCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "14{Name:""12"";Caption:""December"";Format:""#,###,###,##0.00"";TextAlignFixed:Cent" & _
        "erCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "15{Name:""Total"";Caption:""Sub Total"";Format:""#,###,###,##0.00"";TextAlignFixed:" & _
        "CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.vsfGrid.Location = New System.Drawing.Point(8, 8)
        Me.vsfGrid.Name = "vsfGrid"
        Me.vsfGrid.Rows.Count = 1
        Me.vsfGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.vsfGrid.ShowSort = False
        Me.vsfGrid.Size = New System.Drawing.Size(576, 402)
        Me.vsfGrid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Tahoma, 8.25pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlText;Border:Fla" & _
        "t,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlig" & _
        "ht;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:B" & _
        "lack;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:Contro" & _
        "lDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:Contr" & _
        "olDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:Co" & _
        "ntrolDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
        Me.vsfGrid.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.vsfGrid.TabIndex = 3
        '
        'frmStat
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(592, 416)
        Me.Controls.Add(Me.NicePanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(100, 75)
        Me.Name = "frmStat"
        Me.Text = "Sales Stats"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.NicePanel1.ResumeLayout(False)
        CType(Me.chartStat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vsfGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
