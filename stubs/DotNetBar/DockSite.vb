' Stand-in for DevComponents DotNetBar: a DockSite is the panel along one edge of a form that
' holds the manager's bars; it takes the height (top, bottom) or width (left, right) of its
' visible bars, and hides when it has none.

Namespace DevComponents.DotNetBar

    Public Class DockSite
        Inherits Panel

        Friend ReadOnly SiteBars As New List(Of Bar)

        Public Property BackgroundImageAlpha As Byte = 255

        Friend Sub AddBar(ByVal bar As Bar)
            SiteBars.Add(bar)
            bar.Control.Dock = If(Dock = DockStyle.Left OrElse Dock = DockStyle.Right, Dock, DockStyle.Top)
            Controls.Add(bar.Control)
            ' Each later bar goes inside (below) the earlier ones.
            bar.Control.BringToFront()
        End Sub

        Friend Sub Relayout()
            Dim size As Integer = 0
            For Each b As Bar In SiteBars
                If b.Visible Then size += If(Dock = DockStyle.Left OrElse Dock = DockStyle.Right, b.Control.Width, b.Control.Height)
            Next
            Visible = size > 0
            If size = 0 Then Return
            If Dock = DockStyle.Left OrElse Dock = DockStyle.Right Then
                Width = size
            Else
                Height = size
            End If
        End Sub

    End Class

End Namespace
