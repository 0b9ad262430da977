' Stand-in for DevComponents DotNetBar's DotNetBarManager: builds the bars and items of its form
' from the definition file named by DefinitionName (an XML file beside the program, see the
' *.DotNetBarManager1.xml files), places them in the form's dock sites, reports item clicks
' (ItemClick, sender = the item) and asks the form for the controls of docking windows
' (ContainerLoadControl, sender = the DockContainerItem). SaveLayout/LoadLayout keep which bars
' are visible.
Imports System.IO

Namespace DevComponents.DotNetBar

    Public Class DotNetBarManager
        Inherits Component

        Private ReadOnly mBars As New BarCollection
        Private mBuilt As Boolean
        Private mParentForm As Form

        Public Event ItemClick As EventHandler
        Public Event ContainerLoadControl As EventHandler

        Public ReadOnly Property AutoDispatchShortcuts As New List(Of eShortcut)
        Public Property DefinitionName As String = ""
        Public Property DisabledImagesGrayScale As Boolean = True
        Public Property Style As eDotNetBarStyle = eDotNetBarStyle.Office2003
        Public Property UseHook As Boolean
        Public Property TopDockSite As DockSite
        Public Property BottomDockSite As DockSite
        Public Property LeftDockSite As DockSite
        Public Property RightDockSite As DockSite

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        ' The bars are built when the form loads, or earlier on the first use of Bars or GetItem.
        Public Property ParentForm As Form
            Get
                Return mParentForm
            End Get
            Set(ByVal value As Form)
                mParentForm = value
                AddHandler value.Load, Sub(s, e) EnsureBuilt()
            End Set
        End Property

        Public ReadOnly Property Bars As BarCollection
            Get
                EnsureBuilt()
                Return mBars
            End Get
        End Property

        ' The first item of that name in any bar, at any depth; Nothing when there is none.
        Public Function GetItem(ByVal name As String) As BaseItem
            Dim found As List(Of BaseItem) = ItemsNamed(name)
            Return If(found.Count = 0, Nothing, found(0))
        End Function

        ' Writes the visibility of every bar to the file.
        Public Sub SaveLayout(ByVal fileName As String)
            Dim doc As New XmlDocument
            Dim root As XmlElement = doc.CreateElement("layout")
            doc.AppendChild(root)
            For Each b As Bar In Bars
                Dim e As XmlElement = doc.CreateElement("bar")
                e.SetAttribute("name", b.Name)
                e.SetAttribute("visible", If(b.Visible, "true", "false"))
                root.AppendChild(e)
            Next
            doc.Save(fileName)
        End Sub

        ' Applies a file written by SaveLayout.
        Public Sub LoadLayout(ByVal fileName As String)
            Dim doc As New XmlDocument
            doc.Load(fileName)
            For Each e As XmlElement In doc.DocumentElement.SelectNodes("bar")
                Dim b As Bar = Bars(e.GetAttribute("name"))
                If b IsNot Nothing Then b.Visible = e.GetAttribute("visible") = "true"
            Next
        End Sub

        Friend Sub RaiseItemClick(ByVal item As BaseItem)
            RaiseEvent ItemClick(item, EventArgs.Empty)
        End Sub

        Friend Function ItemsNamed(ByVal name As String) As List(Of BaseItem)
            Dim found As New List(Of BaseItem)
            For Each b As Bar In Bars
                Collect(b.Items, name, found)
            Next
            Return found
        End Function

        Private Sub Collect(ByVal items As SubItemsCollection, ByVal name As String, ByVal found As List(Of BaseItem))
            For Each item As BaseItem In items
                If item.Name = name Then found.Add(item)
                Collect(item.SubItems, name, found)
            Next
        End Sub

        Friend Function SiteOf(ByVal bar As Bar) As DockSite
            Select Case bar.DockSide
                Case "bottom" : Return BottomDockSite
                Case "left" : Return LeftDockSite
                Case "right" : Return RightDockSite
                Case Else : Return TopDockSite
            End Select
        End Function

        ' Item elements: button, label, combo, dockcontainer; a button's child elements are its
        ' sub-items (a menu).
        Friend Function LoadItem(ByVal node As XmlElement) As BaseItem
            Dim item As BaseItem
            Select Case node.Name
                Case "label" : item = New LabelItem
                Case "combo" : item = New ComboBoxItem
                Case "dockcontainer" : item = New DockContainerItem
                Case Else : item = New ButtonItem
            End Select
            item.Manager = Me
            item.Load(node)
            If TypeOf item Is ButtonItem Then
                For Each child As XmlElement In node.ChildNodes.OfType(Of XmlElement)()
                    item.SubItems.Add(LoadItem(child))
                Next
            End If
            Return item
        End Function

        Private Sub EnsureBuilt()
            If mBuilt Then Return
            mBuilt = True
            Dim doc As New XmlDocument
            doc.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, DefinitionName))
            For Each node As XmlElement In doc.DocumentElement.SelectNodes("bar")
                Dim b As New Bar(Me, node)
                mBars.Add(b)
                SiteOf(b).AddBar(b)
            Next
            For Each site As DockSite In {TopDockSite, BottomDockSite, LeftDockSite, RightDockSite}
                site.Relayout()
            Next
            For Each b As Bar In mBars
                For Each item As BaseItem In b.Items
                    If TypeOf item Is DockContainerItem Then RaiseEvent ContainerLoadControl(item, EventArgs.Empty)
                Next
            Next
        End Sub

    End Class

End Namespace
