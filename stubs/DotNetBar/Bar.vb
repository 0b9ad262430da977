' Stand-in for DevComponents DotNetBar: a bar of the manager, built from its element in the
' definition file. type "menu" is a menu strip, "toolbar" a tool strip, "status" a status strip,
' "dock" a docking window (a captioned panel around its DockContainerItem's control).

Namespace DevComponents.DotNetBar

    ' Colours of the Office 2003 look.
    Public Class ColorScheme
        Public Property MenuBarBackground As Color = Color.FromArgb(158, 190, 245)
        Public Property BarBackground As Color = Color.FromArgb(221, 236, 254)
    End Class

    Public Class Bar

        Private ReadOnly mManager As DotNetBarManager
        Private mVisible As Boolean = True
        Friend Control As Control
        Friend DockSide As String

        Public Property Name As String
        Friend Property Text As String
        Public ReadOnly Property Items As New SubItemsCollection
        Public ReadOnly Property ColorScheme As New ColorScheme

        Friend Sub New(ByVal manager As DotNetBarManager, ByVal node As XmlElement)
            mManager = manager
            Name = node.GetAttribute("name")
            Text = node.GetAttribute("text")
            DockSide = node.GetAttribute("dock")
            mVisible = node.GetAttribute("visible") <> "false"
            For Each child As XmlElement In node.ChildNodes.OfType(Of XmlElement)()
                Items.Add(manager.LoadItem(child))
            Next
            Dim kind As String = node.GetAttribute("type")
            If kind = "dock" Then
                Control = DockWindow(node)
            Else
                Dim strip As ToolStrip
                Select Case kind
                    Case "menu" : strip = New MenuStrip()
                    Case "status" : strip = New StatusStrip()
                    Case Else : strip = New ToolStrip() With {.GripStyle = ToolStripGripStyle.Hidden}
                End Select
                strip.RenderMode = ToolStripRenderMode.System
                strip.BackColor = If(kind = "menu", ColorScheme.MenuBarBackground, ColorScheme.BarBackground)
                For Each item As BaseItem In Items
                    If item.BeginGroup Then strip.Items.Add(New ToolStripSeparator())
                    strip.Items.Add(item.CreateStripItem(kind = "menu"))
                Next
                Control = strip
            End If
            Control.Name = Name
            Control.Visible = mVisible
        End Sub

        ' A docking window: its caption above a panel that hosts the container item's control.
        Private Function DockWindow(ByVal node As XmlElement) As Control
            Dim window As New Panel With {.Width = If(node.HasAttribute("size"), CInt(node.GetAttribute("size")), 200), .Height = .Width}
            Dim host As New Panel With {.Dock = DockStyle.Fill}
            window.Controls.Add(host)
            window.Controls.Add(New Label With {.Text = Text, .Dock = DockStyle.Top, .Height = 20, .TextAlign = ContentAlignment.MiddleLeft, .BackColor = ColorScheme.MenuBarBackground})
            For Each item As BaseItem In Items
                If TypeOf item Is DockContainerItem Then CType(item, DockContainerItem).Host = host
            Next
            Return window
        End Function

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                Control.Visible = value
                mManager.SiteOf(Me).Relayout()
            End Set
        End Property

    End Class

    Public Class BarCollection
        Inherits List(Of Bar)

        ' Nothing when the manager has no bar of that name.
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Bar
            Get
                Return Find(Function(b) b.Name = name)
            End Get
        End Property
    End Class

End Namespace
