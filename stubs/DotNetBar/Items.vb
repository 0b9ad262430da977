' Stand-in for DevComponents DotNetBar: the items of a bar, shown as WinForms tool strip items.
' As in the original, Text, Enabled and Checked set on an item go to every item of the same
' name in the manager (a command in the menu and on a toolbar stays in step).

Namespace DevComponents.DotNetBar

    Public Class SubItemsCollection
        Inherits List(Of BaseItem)

        ' Nothing when no item of this collection has the name.
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As BaseItem
            Get
                Return Find(Function(i) i.Name = name)
            End Get
        End Property
    End Class

    Public MustInherit Class BaseItem

        Friend Manager As DotNetBarManager
        Friend StripItem As ToolStripItem
        Friend BeginGroup As Boolean
        Private mText As String = ""
        Private mEnabled As Boolean = True

        Public Property Name As String = ""
        ''' <summary>
        ''' SubItems is Friend in this stub, so only code inside the stub can fill an item's
        ''' sub-items, unlike DotNetBar, where BaseItem.SubItems is public and designer code adds
        ''' child items through it with AddRange.
        ''' </summary>
        Friend ReadOnly Property SubItems As New SubItemsCollection

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(ByVal value As String)
                For Each peer As BaseItem In Peers()
                    peer.mText = value
                    peer.Apply()
                Next
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal value As Boolean)
                For Each peer As BaseItem In Peers()
                    peer.mEnabled = value
                    peer.Apply()
                Next
            End Set
        End Property

        Friend Function Peers() As List(Of BaseItem)
            If Manager Is Nothing Then Return New List(Of BaseItem) From {Me}
            Return Manager.ItemsNamed(Name)
        End Function

        ' Reads name, text, enabled and beginGroup from the definition element.
        Friend Overridable Sub Load(ByVal node As XmlElement)
            Name = node.GetAttribute("name")
            mText = node.GetAttribute("text")
            mEnabled = node.GetAttribute("enabled") <> "false"
            BeginGroup = node.GetAttribute("beginGroup") = "true"
        End Sub

        ' The tool strip item for this item; inMenu for a menu bar or a drop-down.
        Friend MustOverride Function CreateStripItem(ByVal inMenu As Boolean) As ToolStripItem

        Friend Overridable Sub Apply()
            If StripItem Is Nothing Then Return
            StripItem.Text = mText
            StripItem.Enabled = mEnabled
        End Sub

        ' Items without sub-items report their clicks to the manager's ItemClick.
        Protected Function Attach(ByVal stripItem As ToolStripItem) As ToolStripItem
            Me.StripItem = stripItem
            stripItem.Name = Name
            If SubItems.Count = 0 Then AddHandler stripItem.Click, Sub(s, e) Manager.RaiseItemClick(Me)
            Apply()
            Return stripItem
        End Function

    End Class

    Public Class ButtonItem
        Inherits BaseItem

        Private mChecked As Boolean

        Public Property Checked As Boolean
            Get
                Return mChecked
            End Get
            Set(ByVal value As Boolean)
                For Each peer As BaseItem In Peers()
                    If TypeOf peer Is ButtonItem Then
                        CType(peer, ButtonItem).mChecked = value
                        peer.Apply()
                    End If
                Next
            End Set
        End Property

        Friend Overrides Sub Load(ByVal node As XmlElement)
            MyBase.Load(node)
            mChecked = node.GetAttribute("checked") = "true"
        End Sub

        Friend Overrides Function CreateStripItem(ByVal inMenu As Boolean) As ToolStripItem
            If Not inMenu AndAlso SubItems.Count = 0 Then
                Return Attach(New ToolStripButton() With {.DisplayStyle = ToolStripItemDisplayStyle.Text})
            End If
            Dim menu As New ToolStripMenuItem()
            For Each child As BaseItem In SubItems
                If child.BeginGroup Then menu.DropDownItems.Add(New ToolStripSeparator())
                menu.DropDownItems.Add(child.CreateStripItem(True))
            Next
            Return Attach(menu)
        End Function

        Friend Overrides Sub Apply()
            MyBase.Apply()
            If TypeOf StripItem Is ToolStripButton Then CType(StripItem, ToolStripButton).Checked = mChecked
            If TypeOf StripItem Is ToolStripMenuItem Then CType(StripItem, ToolStripMenuItem).Checked = mChecked
        End Sub

    End Class

    Public Class LabelItem
        Inherits BaseItem

        Private mSpring As Boolean

        Friend Overrides Sub Load(ByVal node As XmlElement)
            MyBase.Load(node)
            mSpring = node.GetAttribute("spring") = "true"
        End Sub

        Friend Overrides Function CreateStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Return Attach(New ToolStripStatusLabel() With {.Spring = mSpring, .TextAlign = ContentAlignment.MiddleLeft})
        End Function

    End Class

    ' A combo box on a toolbar. Items of the definition are ComboItems (with Text); the program
    ' may add its own items (strings) at run time.
    Public Class ComboBoxItem
        Inherits BaseItem

        Private ReadOnly mCombo As New Controls.ComboBoxEx

        Public ReadOnly Property ComboBoxEx As Controls.ComboBoxEx
            Get
                Return mCombo
            End Get
        End Property

        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return mCombo.Items
            End Get
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return mCombo.SelectedIndex
            End Get
            Set(ByVal value As Integer)
                mCombo.SelectedIndex = value
            End Set
        End Property

        Public Property SelectedItem As Object
            Get
                Return mCombo.SelectedItem
            End Get
            Set(ByVal value As Object)
                mCombo.SelectedItem = value
            End Set
        End Property

        Friend Overrides Sub Load(ByVal node As XmlElement)
            MyBase.Load(node)
            If node.HasAttribute("width") Then mCombo.Width = CInt(node.GetAttribute("width"))
            For Each itemNode As XmlElement In node.SelectNodes("item")
                mCombo.Items.Add(New Editors.ComboItem With {.Text = itemNode.GetAttribute("text")})
            Next
        End Sub

        Friend Overrides Function CreateStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Return Attach(New ToolStripControlHost(mCombo))
        End Function

        ' The combo shows no caption: Text stays the item's own.
        Friend Overrides Sub Apply()
            If StripItem IsNot Nothing Then StripItem.Enabled = Enabled
        End Sub

    End Class

    ' The item of a docking window: the control given to it fills the window.
    Public Class DockContainerItem
        Inherits BaseItem

        Friend Host As Panel
        Private mControl As Control

        Public Property Control As Control
            Get
                Return mControl
            End Get
            Set(ByVal value As Control)
                mControl = value
                Host.Controls.Clear()
                If value Is Nothing Then Return
                value.Dock = DockStyle.Fill
                Host.Controls.Add(value)
            End Set
        End Property

        Friend Overrides Function CreateStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Return Nothing
        End Function

    End Class

End Namespace

Namespace DevComponents.DotNetBar.Controls

    Public Class ComboBoxEx
        Inherits System.Windows.Forms.ComboBox

        Public Sub New()
            DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        End Sub

    End Class

End Namespace

Namespace DevComponents.Editors

    Public Class ComboItem

        Public Property Text As String = ""

        Public Overrides Function ToString() As String
            Return Text
        End Function

    End Class

End Namespace
