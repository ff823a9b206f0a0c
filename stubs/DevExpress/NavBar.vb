' Stand-in for DevExpress.XtraNavBar: a painted, scrolling NavBarControl listing its groups under their
' captions (a click on a caption expands or collapses the group) and each expanded group's item links
' with small picture and caption. Pressing the mouse on a link raises its item's LinkPressed.
Imports System.ComponentModel
Imports DevExpress.Skins
Imports DevExpress.Utils

Namespace DevExpress.XtraNavBar.ViewInfo
    Public Class StandardSkinNavigationPaneViewInfoRegistrator
        Public ReadOnly Property SkinName As String

        Public Sub New(skinName As String)
            Me.SkinName = skinName
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraNavBar

    Public Enum NavBarDragDrop
        [Default]
        AllowDrag
    End Enum

    Public Class NavBarItem
        Public Property Name As String
        Public Property Caption As String = ""
        Public Property SmallImageIndex As Integer = -1
        Public Event LinkPressed(sender As Object, e As NavBarLinkEventArgs)

        Friend Sub PressLink(link As NavBarItemLink)
            RaiseEvent LinkPressed(Me, New NavBarLinkEventArgs(link))
        End Sub
    End Class

    Public Class NavBarItemLink
        Public ReadOnly Property Item As NavBarItem

        Public Sub New(item As NavBarItem)
            Me.Item = item
        End Sub
    End Class

    Public Class NavBarLinkEventArgs
        Inherits EventArgs
        Public ReadOnly Property Link As NavBarItemLink

        Public Sub New(link As NavBarItemLink)
            Me.Link = link
        End Sub
    End Class

    Public Class NavBarGroup
        Public Property Name As String
        Public Property Caption As String = ""
        Public Property Expanded As Boolean
        ''' <summary>
        ''' Stored only: no link can be dragged in this stub, while DevExpress's AllowDrag lets the
        ''' user drag a group's links.
        ''' </summary>
        Public Property DragDropFlags As NavBarDragDrop
        ''' <summary>
        ''' Stored only: each expanded group lists from its first link, whereas in DevExpress this
        ''' index scrolls the group so that this link is on top.
        ''' </summary>
        Public Property TopVisibleLinkIndex As Integer
        Public ReadOnly Property ItemLinks As New List(Of NavBarItemLink)
    End Class

    Public Class NavPaneOptions
        Public Property ExpandedWidth As Integer
        Public Property ShowExpandButton As Boolean = True
        Public Property ShowOverflowPanel As Boolean = True
        Public Property ShowSplitter As Boolean = True
    End Class

    Public Class NavBarControl
        Inherits Panel
        Implements ISupportInitialize
        Private Const GroupHeight As Integer = 24, LinkHeight As Integer = 22
        Private hot As Object

        Public ReadOnly Property Groups As New List(Of NavBarGroup)
        Public ReadOnly Property Items As New List(Of NavBarItem)
        ''' <summary>
        ''' Stored only, like its options: no expand button, overflow panel or splitter is painted
        ''' here, unlike DevExpress's navigation pane, which shows them when these flags are set.
        ''' </summary>
        Public ReadOnly Property OptionsNavPane As New NavPaneOptions
        ''' <summary>
        ''' Stored only: every group is painted with its links and toggled by its caption, whereas
        ''' DevExpress's navigation pane shows only the active group's links.
        ''' </summary>
        Public Property ActiveGroup As NavBarGroup
        Public Property ContentButtonHint As String
        Public Property NavigationPaneOverflowPanelUseSmallImages As Boolean = True
        Public Property SmallImages As ImageCollection
        ''' <summary>
        ''' Ignored: the painting here does not depend on the view, unlike DevExpress.
        ''' </summary>
        Public Property View As ViewInfo.StandardSkinNavigationPaneViewInfoRegistrator

        Public Sub New()
            DoubleBuffered = True
            AutoScroll = True
            BackColor = BlackSkin.Back
        End Sub

        ''' <summary>Each group caption, then the links of an expanded group, top to bottom in scrolled coordinates.</summary>
        Private Function Rows() As List(Of KeyValuePair(Of Rectangle, Object))
            Dim list As New List(Of KeyValuePair(Of Rectangle, Object))
            Dim y As Integer = AutoScrollPosition.Y
            Dim w As Integer = ClientSize.Width
            For Each grp As NavBarGroup In Groups
                list.Add(New KeyValuePair(Of Rectangle, Object)(New Rectangle(0, y, w, GroupHeight), grp))
                y += GroupHeight + 1
                If grp.Expanded Then
                    For Each link As NavBarItemLink In grp.ItemLinks
                        list.Add(New KeyValuePair(Of Rectangle, Object)(New Rectangle(0, y, w, LinkHeight), link))
                        y += LinkHeight
                    Next
                End If
            Next
            Return list
        End Function

        ''' <summary>Scrolls over the height of the rows.</summary>
        Private Sub Relayout()
            Dim rowsHeight As Integer = Groups.Sum(Function(g) GroupHeight + 1 + If(g.Expanded, g.ItemLinks.Count * LinkHeight, 0))
            AutoScrollMinSize = New Size(0, rowsHeight)
            Invalidate()
        End Sub

        Private Function RowAt(p As Point) As Object
            For Each row In Rows()
                If row.Key.Contains(p) Then Return row.Value
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using header As New SolidBrush(BlackSkin.Caption), hotBack As New SolidBrush(BlackSkin.Hot)
                For Each row In Rows()
                    Dim r As Rectangle = row.Key
                    Dim grp = TryCast(row.Value, NavBarGroup)
                    If grp IsNot Nothing Then
                        e.Graphics.FillRectangle(header, r)
                        DrawText(e.Graphics, If(grp.Expanded, "▾ ", "▸ ") & grp.Caption, Font, New Rectangle(r.X + 4, r.Y, r.Width - 4, r.Height), TextFormatFlags.VerticalCenter)
                    Else
                        Dim item As NavBarItem = DirectCast(row.Value, NavBarItemLink).Item
                        If row.Value Is hot Then e.Graphics.FillRectangle(hotBack, r)
                        Dim picture As Image = ImageCollection.Pick(SmallImages, item.SmallImageIndex)
                        If picture IsNot Nothing Then e.Graphics.DrawImage(picture, r.X + 8, r.Y + (r.Height - 16) \ 2, 16, 16)
                        DrawText(e.Graphics, item.Caption, Font, New Rectangle(r.X + 30, r.Y, r.Width - 30, r.Height), TextFormatFlags.VerticalCenter)
                    End If
                Next
            End Using
        End Sub

        ''' <summary>A press on a group caption toggles the group; a press on a link raises its item's LinkPressed.</summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Return
            Dim row As Object = RowAt(e.Location)
            If TypeOf row Is NavBarGroup Then
                DirectCast(row, NavBarGroup).Expanded = Not DirectCast(row, NavBarGroup).Expanded
                Relayout()
            ElseIf TypeOf row Is NavBarItemLink Then
                DirectCast(row, NavBarItemLink).Item.PressLink(DirectCast(row, NavBarItemLink))
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim row As Object = RowAt(e.Location)
            If row IsNot hot Then
                hot = row
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            hot = Nothing
            Invalidate()
        End Sub

        Protected Overrides Sub OnScroll(se As ScrollEventArgs)
            MyBase.OnScroll(se)
            hot = Nothing
            Invalidate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Relayout()
        End Sub
    End Class
End Namespace
