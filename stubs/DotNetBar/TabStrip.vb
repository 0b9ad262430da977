' Stand-in for DevComponents DotNetBar's TabStrip in MDI mode: one tab per MDI child of MdiForm
' (clicking a tab activates that child), the active child's tab checked, and a close button for
' the active child. The strip shows only while the form has MDI children.
Imports System.Reflection

Namespace DevComponents.DotNetBar

    Public Class TabStrip
        Inherits ToolStrip

        Private mMdiForm As Form
        Private ReadOnly mHooked As New HashSet(Of Form)
        Private mActive As Form

        Public Property AutoHideSystemBox As Boolean
        Public Property CanReorderTabs As Boolean
        Public Property CloseButtonVisible As Boolean
        Public Property MdiTabbedDocuments As Boolean
        Public Property SelectedTabFont As Font
        Public Property Style As eTabStripStyle
        Public Property TabAlignment As eTabStripAlignment
        Public Property TabLayoutType As eTabLayoutType

        Public Sub New()
            MyBase.New()
            GripStyle = ToolStripGripStyle.Hidden
            RenderMode = ToolStripRenderMode.System
        End Sub

        Public Property MdiForm As Form
            Get
                Return mMdiForm
            End Get
            Set(ByVal value As Form)
                mMdiForm = value
                ' Refreshed once the activation (or a child's closing) has finished.
                AddHandler value.MdiChildActivate, Sub(s, e) LaterRefresh()
                RefreshTabs()
            End Set
        End Property

        ' The active MDI child.
        Public Property SelectedTab As Form
            Get
                If mMdiForm Is Nothing Then Return Nothing
                Return mMdiForm.ActiveMdiChild
            End Get
            Set(ByVal value As Form)
                If value IsNot Nothing Then value.Activate()
            End Set
        End Property

        Private Sub LaterRefresh()
            mMdiForm.BeginInvoke(New MethodInvoker(AddressOf RefreshTabs))
        End Sub

        Private Sub RefreshTabs()
            Items.Clear()
            Dim children As New List(Of Form)
            For Each child As Form In mMdiForm.MdiChildren
                If Not child.IsDisposed AndAlso child.Visible Then children.Add(child)
                If mHooked.Add(child) Then Hook(child)
            Next
            ' Mono raises a child's Activated and Deactivate only now and then: what it left out is
            ' raised here, once the activation has settled.
            Dim active As Form = If(children.Contains(mMdiForm.ActiveMdiChild), mMdiForm.ActiveMdiChild, Nothing)
            If active IsNot mActive Then
                If mActive IsNot Nothing Then Raise(mActive, "OnDeactivate")
                If active IsNot Nothing Then Raise(active, "OnActivated")
            End If
            For Each child As Form In children
                Dim target As Form = child
                Dim tab As New ToolStripButton(child.Text) With {.Checked = child Is mMdiForm.ActiveMdiChild}
                If tab.Checked AndAlso SelectedTabFont IsNot Nothing Then tab.Font = SelectedTabFont
                AddHandler tab.Click, Sub(s, e) target.Activate()
                Items.Add(tab)
            Next
            If CloseButtonVisible AndAlso children.Count > 0 Then
                Dim closeButton As New ToolStripButton("X") With {.Alignment = ToolStripItemAlignment.Right}
                AddHandler closeButton.Click, Sub(s, e) If mMdiForm.ActiveMdiChild IsNot Nothing Then mMdiForm.ActiveMdiChild.Close()
                Items.Add(closeButton)
            End If
            Visible = children.Count > 0
        End Sub

        ' Notes the child last raised Activated. Closing the active child deactivates it.
        Private Sub Hook(ByVal child As Form)
            AddHandler child.Activated, Sub(s, e) mActive = child
            AddHandler child.Deactivate, Sub(s, e) If mActive Is child Then mActive = Nothing
            AddHandler child.FormClosed, Sub(s, e)
                                             If mActive Is child Then Raise(child, "OnDeactivate")
                                             LaterRefresh()
                                         End Sub
        End Sub

        Private Shared Sub Raise(ByVal child As Form, ByVal method As String)
            GetType(Form).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(child, New Object() {EventArgs.Empty})
        End Sub

    End Class

End Namespace
