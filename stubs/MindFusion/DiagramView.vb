' Stand-in for the MindFusion diagram control: DiagramView, the Windows Forms control that shows a
' Diagram. It draws the back brush, the grid, the links, the cards and the selection; zooms (percent)
' and scrolls over the diagram's Bounds; turns mouse and keys into the diagram's events: a click on a
' card selects it (Ctrl adds) and raises NodeClicked with its button, a double click NodeDoubleClicked,
' dragging selected cards moves them and raises NodeModified, dragging on empty space selects the cards
' inside the rectangle, a click on a link selects it and raises LinkClicked, the Delete key deletes the
' selection. BeginEdit edits a card's text in place; Print, SaveToFile and LoadFromFile act on the diagram.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports MindFusion.Diagramming.Export

Namespace MindFusion.Diagramming.WinForms

    Public Class DiagramView
        Inherits ScrollableControl

        Private _diagram As Diagram
        Private _zoom As Single = 100
        ' The press the mouse is in: where, on what, and whether it has become a drag.
        Private downPt As Point, lastDoc As PointF
        Private downNode As DiagramNode, downLink As DiagramLink
        Private band, dragging, pressed As Boolean
        Private lastDownTick As Integer, lastDownPt As Point, lastDownNode As DiagramNode
        Private editBox As TextBox, editNode As ShapeNode

        Public Property DelKeyAction As DelKeyAction = DelKeyAction.DeleteSelectedItems
        Public Property TextRenderingHint As TextRenderingHint = TextRenderingHint.SystemDefault
        Public ReadOnly Property PrintOptions As New PrintOptions
        ' Kept as set; the view always selects, moves and deletes as described above.
        Public Property Behavior As Behavior
        ''' <summary>
        ''' ControlHandlesStyle, ControlMouseAction, MiddleButtonActions, ModificationStart and
        ''' RightButtonActions are only stored in this stub, and nothing in it reads them. In
        ''' MindFusion they change how selection handles look and how the view reacts to mouse
        ''' presses.
        ''' </summary>
        Public Property ControlHandlesStyle As HandlesStyle
        Public Property ControlMouseAction As ControlMouseAction
        Public Property MiddleButtonActions As MouseButtonActions
        Public Property ModificationStart As ModificationStart
        Public Property RightButtonActions As MouseButtonActions

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            AutoScroll = True
        End Sub

        Public Property Diagram As Diagram
            Get
                Return _diagram
            End Get
            Set(value As Diagram)
                If _diagram IsNot Nothing Then RemoveHandler _diagram.Changed, AddressOf DiagramChanged
                _diagram = value
                If _diagram IsNot Nothing Then AddHandler _diagram.Changed, AddressOf DiagramChanged
                DiagramChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Percent; 100 shows one diagram unit as one pixel.</summary>
        Public Property ZoomFactor As Single
            Get
                Return _zoom
            End Get
            Set(value As Single)
                _zoom = Math.Max(10, Math.Min(1000, value))
                DiagramChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub ZoomIn()
            ZoomFactor += 10
        End Sub

        Public Sub ZoomOut()
            ZoomFactor -= 10
        End Sub

        Private ReadOnly Property Zoom As Single
            Get
                Return _zoom / 100
            End Get
        End Property

        Private ReadOnly Property Origin As PointF
            Get
                Return If(_diagram Is Nothing, PointF.Empty, _diagram.Bounds.Location)
            End Get
        End Property

        ''' <summary>A point in the control's client area to diagram units, after zoom and scrolling.</summary>
        Public Function ClientToDoc(p As Point) As PointF
            Return New PointF((p.X - AutoScrollPosition.X) / Zoom + Origin.X, (p.Y - AutoScrollPosition.Y) / Zoom + Origin.Y)
        End Function

        Private Function DocToClient(r As RectangleF) As Rectangle
            Return Rectangle.Round(New RectangleF((r.X - Origin.X) * Zoom + AutoScrollPosition.X, (r.Y - Origin.Y) * Zoom + AutoScrollPosition.Y,
                                                  r.Width * Zoom, r.Height * Zoom))
        End Function

        ''' <summary>Scroll bars where the diagram (its Bounds, or the items beyond them) is larger than the view.</summary>
        Private Sub DiagramChanged(sender As Object, e As EventArgs)
            If _diagram IsNot Nothing Then
                Dim area = RectangleF.Union(_diagram.Bounds, _diagram.ContentBounds())
                Dim size As New Size(CInt((area.Right - Origin.X) * Zoom), CInt((area.Bottom - Origin.Y) * Zoom))
                If AutoScrollMinSize <> size Then AutoScrollMinSize = size
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            g.Clear(BackColor)
            If _diagram Is Nothing Then Return
            g.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
            g.ScaleTransform(Zoom, Zoom)
            g.TranslateTransform(-Origin.X, -Origin.Y)
            Dim visible As New RectangleF(ClientToDoc(Point.Empty), New SizeF(ClientSize.Width / Zoom, ClientSize.Height / Zoom))
            Dim area = If(_diagram.Bounds.IsEmpty, visible, RectangleF.Intersect(_diagram.Bounds, visible))
            Using b As New SolidBrush(_diagram.BackBrush.Color)
                g.FillRectangle(b, area)
            End Using
            If _diagram.ShowGrid AndAlso _diagram.GridSizeX * Zoom >= 3 AndAlso _diagram.GridSizeY * Zoom >= 3 Then
                Using b As New SolidBrush(_diagram.GridColor)
                    Dim sx = _diagram.GridSizeX, sy = _diagram.GridSizeY, dot = 1 / Zoom
                    Dim x0 = CSng(Math.Ceiling((area.Left - _diagram.GridOffsetX) / sx) * sx + _diagram.GridOffsetX)
                    Dim y0 = CSng(Math.Ceiling((area.Top - _diagram.GridOffsetY) / sy) * sy + _diagram.GridOffsetY)
                    For x = x0 To area.Right Step sx
                        For y = y0 To area.Bottom Step sy
                            g.FillRectangle(b, x, y, dot, dot)
                        Next
                    Next
                End Using
            End If
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.TextRenderingHint = TextRenderingHint
            _diagram.Draw(g, True, True)
            If band AndAlso dragging Then
                Using p As New Pen(Color.Black, 1 / Zoom) With {.DashStyle = DashStyle.Dot}
                    Dim r = BandRect()
                    g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                End Using
            End If
        End Sub

        Private Function BandRect() As RectangleF
            Dim a = ClientToDoc(downPt)
            Return RectangleF.FromLTRB(Math.Min(a.X, lastDoc.X), Math.Min(a.Y, lastDoc.Y), Math.Max(a.X, lastDoc.X), Math.Max(a.Y, lastDoc.Y))
        End Function

        Private ReadOnly Property CtrlDown As Boolean
            Get
                Return (ModifierKeys And Keys.Control) = Keys.Control
            End Get
        End Property

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            EndEdit(True)
            Focus()
            If _diagram Is Nothing Then Return
            Dim p = ClientToDoc(e.Location)
            downPt = e.Location : lastDoc = p : dragging = False : pressed = True
            downNode = _diagram.GetNodeAt(p)
            downLink = If(downNode Is Nothing, _diagram.GetLinkAt(p, 3 / Zoom), Nothing)
            band = downNode Is Nothing AndAlso downLink Is Nothing AndAlso e.Button = MouseButtons.Left
            ' A second left press on the same card, soon and near enough, is a double click.
            Dim isDouble = downNode IsNot Nothing AndAlso e.Button = MouseButtons.Left AndAlso downNode Is lastDownNode AndAlso
                Environment.TickCount - lastDownTick <= SystemInformation.DoubleClickTime AndAlso
                Math.Abs(e.X - lastDownPt.X) <= SystemInformation.DoubleClickSize.Width AndAlso Math.Abs(e.Y - lastDownPt.Y) <= SystemInformation.DoubleClickSize.Height
            lastDownTick = Environment.TickCount : lastDownPt = e.Location
            lastDownNode = If(isDouble OrElse e.Button <> MouseButtons.Left, Nothing, downNode)
            If downNode Is Nothing Then Return
            If isDouble Then
                pressed = False
                _diagram.RaiseNodeDoubleClicked(downNode, e.Button)
                Return
            End If
            If Not downNode.Selected Then
                If Not CtrlDown Then _diagram.Selection.Clear()
                downNode.Selected = True
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not pressed OrElse e.Button <> MouseButtons.Left OrElse (downNode Is Nothing AndAlso Not band) Then Return
            If Not dragging AndAlso Math.Abs(e.X - downPt.X) + Math.Abs(e.Y - downPt.Y) < 4 Then Return
            dragging = True
            Dim p = ClientToDoc(e.Location)
            If downNode IsNot Nothing Then
                For Each n In _diagram.Selection.Nodes
                    If (n.EnabledHandles And AdjustmentHandles.Move) <> 0 Then n.Move(n.Bounds.X + p.X - lastDoc.X, n.Bounds.Y + p.Y - lastDoc.Y)
                Next
            End If
            lastDoc = p
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If Not pressed OrElse _diagram Is Nothing Then Return
            pressed = False
            Dim node = downNode, link = downLink
            downNode = Nothing : downLink = Nothing
            If band Then
                band = False
                If Not CtrlDown Then _diagram.Selection.Clear()
                If dragging Then
                    Dim r = BandRect()
                    For Each n In _diagram.Nodes
                        If r.Contains(n.Bounds) Then n.Selected = True
                    Next
                End If
                Invalidate()
            ElseIf node IsNot Nothing Then
                If Not dragging Then
                    _diagram.RaiseNodeClicked(node, e.Button)
                Else
                    For Each n In _diagram.Selection.Nodes
                        If (n.EnabledHandles And AdjustmentHandles.Move) <> 0 Then _diagram.RaiseNodeModified(n, e.Button)
                    Next
                End If
            ElseIf link IsNot Nothing AndAlso link.Parent Is _diagram Then
                If Not CtrlDown Then _diagram.Selection.Clear()
                link.Selected = True
                _diagram.RaiseLinkClicked(link, e.Button)
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Delete AndAlso DelKeyAction = DelKeyAction.DeleteSelectedItems AndAlso _diagram IsNot Nothing AndAlso editBox Is Nothing Then
                _diagram.DeleteSelection()
            End If
        End Sub

        ''' <summary>Opens a text box over a card to edit its text: Enter or leaving it keeps the text,
        ''' Escape drops it.</summary>
        Public Sub BeginEdit(item As DiagramItem)
            EndEdit(True)
            editNode = TryCast(item, ShapeNode)
            If editNode Is Nothing Then Return
            editBox = New TextBox With {.Text = editNode.Text, .Bounds = DocToClient(editNode.Bounds), .Multiline = True,
                                        .TextAlign = HorizontalAlignment.Center}
            AddHandler editBox.KeyDown, Sub(s, k)
                                            If k.KeyCode = Keys.Enter OrElse k.KeyCode = Keys.Escape Then
                                                k.SuppressKeyPress = True
                                                EndEdit(k.KeyCode = Keys.Enter)
                                            End If
                                        End Sub
            AddHandler editBox.LostFocus, Sub(s, a) EndEdit(True)
            Controls.Add(editBox)
            editBox.Focus()
            editBox.SelectAll()
        End Sub

        Private Sub EndEdit(keep As Boolean)
            If editBox Is Nothing Then Return
            Dim box = editBox
            editBox = Nothing
            If keep Then editNode.Text = box.Text
            Controls.Remove(box)
            box.Dispose()
            Focus()
        End Sub

        ''' <summary>
        ''' This stub ignores clearModified and just saves. In MindFusion, passing True clears the
        ''' diagram's Modified flag after the save.
        ''' </summary>
        Public Sub SaveToFile(fileName As String, Optional clearModified As Boolean = False)
            _diagram.SaveToFile(fileName)
        End Sub

        Public Sub LoadFromFile(fileName As String)
            _diagram.LoadFromFile(fileName)
        End Sub

        ''' <summary>Prints the diagram on the default printer (see Export.vb); the header uses the view's Font.</summary>
        Public Sub Print()
            DiagramPrinter.Print(_diagram, PrintOptions, Font)
        End Sub
    End Class

End Namespace
