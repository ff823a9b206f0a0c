' Stand-in for DevExpress.XtraBars.Ribbon: RibbonForm, a painted RibbonControl (application button,
' quick-access links, page header links, the selected page's groups of captioned buttons with their
' pictures) and a painted RibbonStatusBar (links in order, Right-aligned ones at the right end).
Imports System.ComponentModel
Imports DevExpress.Skins
Imports DevExpress.Utils

Namespace DevExpress.XtraBars.Ribbon

    Public Enum RibbonItemStyles
        [Default] = 0
        Large = 1
        SmallWithText = 2
    End Enum

    Public Enum ShowPageHeadersMode
        [Default]
        Hide
    End Enum

    Public Enum RibbonQuickAccessToolbarLocation
        [Default]
        Above
    End Enum

    Public Class RibbonForm
        Inherits Global.DevExpress.XtraEditors.XtraForm
        Public Property Ribbon As RibbonControl
        Public Property StatusBar As RibbonStatusBar

        ''' <summary>The ribbon shows the form's caption, so a new caption repaints it.</summary>
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Ribbon?.Invalidate()
        End Sub
    End Class

    Public Class RibbonPage
        Public Property Name As String
        Public Property Text As String = ""
        Public ReadOnly Property Groups As New List(Of RibbonPageGroup)
    End Class

    Public Class RibbonPageGroup
        Public Property Name As String
        Public Property Text As String = ""
        Public Property AllowMinimize As Boolean = True
        Public Property AllowTextClipping As Boolean = True
        ''' <summary>
        ''' Stored only, as are the two above: no caption button is painted and groups never
        ''' collapse. DevExpress shows this button in a group's caption by default and collapses
        ''' groups that allow it when the ribbon is too narrow.
        ''' </summary>
        Public Property ShowCaptionButton As Boolean = True
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection(Nothing)
    End Class

    Public Class RibbonQuickAccessToolbar
        ''' <summary>
        ''' Stored only: the quick-access links have no customize button after them here, while
        ''' DevExpress adds one by default.
        ''' </summary>
        Public Property ShowCustomizeItem As Boolean = True
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection(Nothing)
    End Class

    ''' <summary>The stand-in's painted bar: links drawn by the subclass, hot tracking, ItemClick on a left click.</summary>
    Public MustInherit Class ItemBarControl
        Inherits Control
        Friend ReadOnly Hits As New List(Of KeyValuePair(Of Rectangle, BarItem))
        Private hot As BarItem

        Protected Sub New()
            SetStyle(ControlStyles.Selectable, False)
            DoubleBuffered = True
            BackColor = BlackSkin.Back
        End Sub

        Friend Function ItemAt(p As Point) As BarItem
            For Each hit In Hits
                If hit.Key.Contains(p) Then Return hit.Value
            Next
            Return Nothing
        End Function

        Friend Function SmallWidth(item As BarItem, picture As Image) As Integer
            Return TextWidth(item.Caption, Font) + If(picture Is Nothing, 12, 28)
        End Function

        ''' <summary>Draws one link: a highlight under the mouse for buttons, the picture, the caption beside (small) or below (large).</summary>
        Friend Sub DrawItem(g As Graphics, item As BarItem, bounds As Rectangle, picture As Image, large As Boolean)
            Hits.Add(New KeyValuePair(Of Rectangle, BarItem)(bounds, item))
            If item Is hot AndAlso item.IsButton Then
                Using b As New SolidBrush(BlackSkin.Hot)
                    g.FillRectangle(b, bounds)
                End Using
            End If
            If large Then
                If picture IsNot Nothing Then g.DrawImage(picture, bounds.X + (bounds.Width - 32) \ 2, bounds.Y + 4, 32, 32)
                DrawText(g, item.Caption, Font, New Rectangle(bounds.X, bounds.Y + 40, bounds.Width, bounds.Height - 40), TextFormatFlags.HorizontalCenter)
            ElseIf picture IsNot Nothing Then
                g.DrawImage(picture, bounds.X + 3, bounds.Y + (bounds.Height - 16) \ 2, 16, 16)
                DrawText(g, item.Caption, Font, New Rectangle(bounds.X + 22, bounds.Y, bounds.Width - 22, bounds.Height), TextFormatFlags.VerticalCenter)
            Else
                DrawText(g, item.Caption, Font, bounds, TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter)
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim item As BarItem = ItemAt(e.Location)
            If item IsNot hot Then
                hot = item
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            hot = Nothing
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Button = MouseButtons.Left Then ItemAt(e.Location)?.PerformClick()
        End Sub
    End Class

    Public Class RibbonControl
        Inherits ItemBarControl
        Implements ISupportInitialize
        Private Const TopRow As Integer = 24, GroupTop As Integer = 27, ItemsHeight As Integer = 72, CaptionHeight As Integer = 18
        Private ReadOnly appButton As New Rectangle(4, 2, 40, 20)
        Private ReadOnly popupMenus As New Dictionary(Of Control, PopupMenu)

        Public ReadOnly Property Items As BarItemLinkCollection
        Public ReadOnly Property PageHeaderItemLinks As New BarItemLinkCollection(Nothing)
        Public ReadOnly Property Toolbar As New RibbonQuickAccessToolbar
        Public ReadOnly Property Pages As New List(Of RibbonPage)
        Public ReadOnly Property ExpandCollapseItem As New BarButtonItem
        Public Property Images As ImageCollection
        Public Property LargeImages As ImageCollection
        Public Property SelectedPage As RibbonPage
        Public Property StatusBar As RibbonStatusBar
        ''' <summary>
        ''' Stored only, like ExpandCollapseItem: this ribbon cannot be minimized, whereas
        ''' DevExpress lets the user collapse it to its page headers.
        ''' </summary>
        Public Property AllowMinimizeRibbon As Boolean = True
        Public Property MaxItemId As Integer
        Public Property ShowCategoryInCaption As Boolean = True
        ''' <summary>
        ''' Stored only: no page headers are painted in any mode, so pages cannot be switched by
        ''' clicking. DevExpress's Default mode shows them.
        ''' </summary>
        Public Property ShowPageHeadersMode As ShowPageHeadersMode
        Public Property ShowToolbarCustomizeItem As Boolean = True
        Public Property ToolbarLocation As RibbonQuickAccessToolbarLocation
        Public Event ApplicationButtonDoubleClick As EventHandler

        Public Sub New()
            ' Every item of the ribbon is in Items, so any caption change repaints it.
            Items = New BarItemLinkCollection(Me)
            Dock = DockStyle.Top
            Height = GroupTop + ItemsHeight + CaptionHeight + 3
        End Sub

        ''' <summary>
        ''' The menu is only remembered: nothing here shows it, whereas DevExpress opens it when the
        ''' user right-clicks that control.
        ''' </summary>
        Public Sub SetPopupContextMenu(control As Control, menu As PopupMenu)
            popupMenus(control) = menu
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Hits.Clear()
            Using header As New SolidBrush(BlackSkin.Header), band As New SolidBrush(BlackSkin.Caption), line As New Pen(BlackSkin.Line)
                ' Top row: application button, quick-access links, the form's caption, page header links at the right.
                g.FillRectangle(header, 0, 0, Width, TopRow)
                g.FillEllipse(band, appButton)
                g.DrawEllipse(line, appButton)
                DrawText(g, FindForm()?.Text, Font, New Rectangle(0, 0, Width, TopRow), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                Dim x As Integer = appButton.Right + 6
                For Each item As BarItem In Toolbar.ItemLinks
                    Dim picture As Image = ImageCollection.Pick(Images, item.ImageIndex)
                    DrawItem(g, item, New Rectangle(x, 1, SmallWidth(item, picture), TopRow - 2), picture, False)
                    x += SmallWidth(item, picture) + 2
                Next
                x = Width - 2
                For Each item As BarItem In PageHeaderItemLinks.Reverse()
                    Dim picture As Image = ImageCollection.Pick(Images, item.ImageIndex)
                    x -= SmallWidth(item, picture) + 2
                    DrawItem(g, item, New Rectangle(x, 1, SmallWidth(item, picture), TopRow - 2), picture, False)
                Next

                ' The selected page's groups: large links one per column, small links three per column, the caption below.
                Dim page As RibbonPage = If(SelectedPage, Pages.FirstOrDefault())
                If page Is Nothing Then Return
                x = 4
                For Each grp As RibbonPageGroup In page.Groups
                    Dim start As Integer = x, row As Integer = 0, column As Integer = 0
                    For Each item As BarItem In grp.ItemLinks
                        If item.RibbonStyle = RibbonItemStyles.Large OrElse (item.RibbonStyle = RibbonItemStyles.Default AndAlso item.LargeImageIndex >= 0) Then
                            If row > 0 Then x += column : row = 0 : column = 0
                            Dim w As Integer = Math.Max(TextWidth(item.Caption, Font), 32) + 12
                            DrawItem(g, item, New Rectangle(x, GroupTop, w, ItemsHeight), ImageCollection.Pick(LargeImages, item.LargeImageIndex), True)
                            x += w + 2
                        Else
                            Dim picture As Image = ImageCollection.Pick(Images, item.ImageIndex)
                            DrawItem(g, item, New Rectangle(x, GroupTop + 1 + row * 23, SmallWidth(item, picture), 22), picture, False)
                            column = Math.Max(column, SmallWidth(item, picture) + 2)
                            row += 1
                            If row = 3 Then x += column : row = 0 : column = 0
                        End If
                    Next
                    x += column
                    Dim groupWidth As Integer = Math.Max(x - start, TextWidth(grp.Text, Font) + 12)
                    Dim captionBounds As New Rectangle(start, GroupTop + ItemsHeight, groupWidth, CaptionHeight)
                    g.FillRectangle(band, captionBounds)
                    DrawText(g, grp.Text, Font, captionBounds, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                    x = start + groupWidth + 4
                    g.DrawLine(line, x - 2, GroupTop, x - 2, captionBounds.Bottom)
                Next
            End Using
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If e.Button = MouseButtons.Left AndAlso appButton.Contains(e.Location) Then RaiseEvent ApplicationButtonDoubleClick(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub
    End Class

    Public Class RibbonStatusBar
        Inherits ItemBarControl
        Public ReadOnly Property ItemLinks As BarItemLinkCollection
        Public Property Ribbon As RibbonControl

        Public Sub New()
            ItemLinks = New BarItemLinkCollection(Me)
            Dock = DockStyle.Bottom
            Height = 24
        End Sub

        Private Function CellWidth(item As BarItem) As Integer
            Return If(item.Caption = "", 6, TextWidth(item.Caption, Font) + 14) + 1
        End Function

        ''' <summary>Links in order from the left; those aligned Right, in order, ending at the right edge.</summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Hits.Clear()
            Using line As New Pen(BlackSkin.Line)
                e.Graphics.DrawLine(line, 0, 0, Width, 0)
                Dim x As Integer = 2
                For Each right As Boolean In {False, True}
                    If right Then x = Width - 2 - ItemLinks.Where(Function(i) i.Alignment = BarItemLinkAlignment.Right).Sum(Function(i) CellWidth(i))
                    For Each item As BarItem In ItemLinks.Where(Function(i) (i.Alignment = BarItemLinkAlignment.Right) = right)
                        DrawItem(e.Graphics, item, New Rectangle(x, 2, CellWidth(item) - 1, Height - 3), Nothing, False)
                        x += CellWidth(item)
                        e.Graphics.DrawLine(line, x - 1, 5, x - 1, Height - 5)
                    Next
                Next
            End Using
        End Sub
    End Class
End Namespace
