' Stand-in for the MindFusion diagram control: the diagram's items. A ShapeNode is a card (bounds,
' text, picture, shadow, anchors); a DiagramLink joins two nodes along a cascading vertical route from
' the origin's bottom anchor to the destination's top anchor. Both draw themselves.
Imports System.Drawing.Drawing2D
Imports MindFusion.Common
Imports MindFusion.Diagramming.Layout

Namespace MindFusion.Diagramming

    Public MustInherit Class DiagramItem
        Friend Parent As Diagram
        Public Property Tag As Object
        Public ReadOnly Property LayoutTraits As New LayoutTraits

        ''' <summary>Whether the item is in its diagram's selection.</summary>
        Public Property Selected As Boolean
            Get
                Return Parent IsNot Nothing AndAlso Parent.Selection.Items.List.Contains(Me)
            End Get
            Set(value As Boolean)
                If Parent IsNot Nothing Then Parent.Selection.SetSelected(Me, value)
            End Set
        End Property

        Friend Sub Changed()
            If Parent IsNot Nothing Then Parent.OnChanged()
        End Sub

        Friend MustOverride Sub Draw(g As Graphics, drawText As Boolean)
        Friend MustOverride Sub DrawSelection(g As Graphics)
    End Class

    Public MustInherit Class DiagramNode
        Inherits DiagramItem
        Private _bounds As RectangleF

        Public ReadOnly Property IncomingLinks As New ItemCollection(Of DiagramLink)
        Public ReadOnly Property OutgoingLinks As New ItemCollection(Of DiagramLink)
        Public Property AnchorPattern As AnchorPattern
        Public Property EnabledHandles As AdjustmentHandles = AdjustmentHandles.Move

        ''' <summary>Setting the bounds reroutes the node's links.</summary>
        Public Property Bounds As RectangleF
            Get
                Return _bounds
            End Get
            Set(value As RectangleF)
                _bounds = value
                For Each l In IncomingLinks.List.Concat(OutgoingLinks.List)
                    l.Route()
                Next
                Changed()
            End Set
        End Property

        ''' <summary>Moves the top left corner to (x, y) and keeps the size.</summary>
        Public Sub Move(x As Single, y As Single)
            Bounds = New RectangleF(x, y, _bounds.Width, _bounds.Height)
        End Sub

        ''' <summary>Where a link leaves (outgoing) or enters the node: the first anchor point that
        ''' allows it, else the bottom or top centre.</summary>
        Friend Function AnchorPos(outgoing As Boolean) As PointF
            Dim r = _bounds
            If AnchorPattern IsNot Nothing Then
                For Each a In AnchorPattern.Points
                    If If(outgoing, a.AllowOutgoing, a.AllowIncoming) Then
                        Return New PointF(r.X + r.Width * a.X / 100, r.Y + r.Height * a.Y / 100)
                    End If
                Next
            End If
            Return New PointF(r.X + r.Width / 2, If(outgoing, r.Bottom, r.Top))
        End Function

        Friend Overrides Sub DrawSelection(g As Graphics)
            Dim r = _bounds
            Using p As New Pen(Color.Black, 1 / g.Transform.Elements(0)) With {.DashStyle = DashStyle.Dash}
                g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
            End Using
            For Each pt In {r.Location, New PointF(r.Right, r.Top), New PointF(r.Left, r.Bottom), New PointF(r.Right, r.Bottom)}
                Parent.DrawHandle(g, pt)
            Next
        End Sub
    End Class

    ''' <summary>A card: a shape with text and a picture.</summary>
    Public Class ShapeNode
        Inherits DiagramNode
        Private _text As String = ""
        Private _image As Image

        Public Property Shape As Shape = Shapes.Rectangle
        Public Property Font As Font = New Font(Control.DefaultFont.FontFamily, 10, FontStyle.Bold)
        Public Property TextColor As Color = Color.Black
        Public Property TextFormat As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
        Public Property ImageAlign As MindFusion.Drawing.ImageAlign
        Public Property ShadowColor As Color = Color.Gray
        Public Property ShadowOffsetX As Single
        Public Property ShadowOffsetY As Single

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                Changed()
            End Set
        End Property

        ''' <summary>Shadow, then the picture stretched over the bounds (a plain fill without one),
        ''' the frame, then the text in its font, colour and format.</summary>
        Friend Overrides Sub Draw(g As Graphics, drawText As Boolean)
            Dim r = Bounds
            If ShadowOffsetX <> 0 OrElse ShadowOffsetY <> 0 Then
                Using b As New SolidBrush(ShadowColor)
                    g.FillRectangle(b, r.X + ShadowOffsetX, r.Y + ShadowOffsetY, r.Width, r.Height)
                End Using
            End If
            If _image IsNot Nothing Then
                g.DrawImage(_image, r)
            Else
                ' In this stub the fill and the frame always have the same fixed colours, unlike
                ' MindFusion, where the node's Brush and Pen set them.
                Using b As New SolidBrush(Color.FromArgb(110, 140, 180))
                    g.FillRectangle(b, r)
                End Using
            End If
            Using p As New Pen(Color.FromArgb(60, 60, 60), 1)
                g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
            End Using
            If drawText AndAlso _text <> "" Then
                Using b As New SolidBrush(TextColor)
                    g.DrawString(_text, Font, b, r, TextFormat)
                End Using
            End If
        End Sub
    End Class

    Public Class DiagramLink
        Inherits DiagramItem
        Friend ReadOnly Points As New List(Of PointF)

        Public ReadOnly Property Origin As DiagramNode
        Public ReadOnly Property Destination As DiagramNode
        Public Property Pen As New Pen(Color.Black, 1)
        Public Property HeadPen As New Pen(Color.Black, 1)
        ''' <summary>
        ''' BaseShape, HeadShape and HeadPen are only stored, because Draw strokes nothing but the
        ''' polyline. MindFusion draws the arrowheads at the link's ends with them.
        ''' </summary>
        Public Property BaseShape As ArrowHead
        Public Property HeadShape As ArrowHead
        ''' <summary>
        ''' Style and CascadeOrientation are only stored, and Route always lays the same vertical
        ''' cascade. In MindFusion, Style chooses between straight, Bezier and cascading links, and
        ''' CascadeOrientation sets the direction of a cascade's first segment.
        ''' </summary>
        Public Property Style As LinkStyle
        Public Property CascadeOrientation As Orientation

        Friend Sub New(origin As DiagramNode, destination As DiagramNode)
            Me.Origin = origin
            Me.Destination = destination
        End Sub

        ''' <summary>Lays the cascading vertical route: down from the origin's outgoing anchor, across,
        ''' down into the destination's incoming anchor. A destination higher up (the head of the next
        ''' column) is reached down, aside into the gap between the columns, up, across and down.</summary>
        Public Sub Route()
            Dim a = Origin.AnchorPos(True), b = Destination.AnchorPos(False)
            Points.Clear()
            If b.Y >= a.Y Then
                Dim midY = (a.Y + b.Y) / 2
                Points.AddRange({a, New PointF(a.X, midY), New PointF(b.X, midY), b})
            Else
                Dim o = Origin.Bounds, d = Destination.Bounds, sideX As Single
                If d.Left >= o.Right Then
                    sideX = (o.Right + d.Left) / 2
                ElseIf d.Right <= o.Left Then
                    sideX = (d.Right + o.Left) / 2
                Else
                    sideX = Math.Max(o.Right, d.Right) + 10
                End If
                Points.AddRange({a, New PointF(a.X, a.Y + 10), New PointF(sideX, a.Y + 10),
                                 New PointF(sideX, b.Y - 10), New PointF(b.X, b.Y - 10), b})
            End If
            Changed()
        End Sub

        ''' <summary>The distance from a point to the route.</summary>
        Friend Function DistanceTo(p As PointF) As Single
            Dim best = Single.MaxValue
            For i = 1 To Points.Count - 1
                Dim a = Points(i - 1), b = Points(i)
                Dim dx = b.X - a.X, dy = b.Y - a.Y, len2 = dx * dx + dy * dy
                Dim t = If(len2 = 0, 0, Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / len2)))
                Dim qx = a.X + t * dx - p.X, qy = a.Y + t * dy - p.Y
                best = Math.Min(best, CSng(Math.Sqrt(qx * qx + qy * qy)))
            Next
            Return best
        End Function

        Friend Function RouteBounds() As RectangleF
            Dim r = New RectangleF(Points(0), SizeF.Empty)
            For Each p In Points
                r = RectangleF.Union(r, New RectangleF(p, SizeF.Empty))
            Next
            r.Inflate(Pen.Width / 2, Pen.Width / 2)
            Return r
        End Function

        Friend Overrides Sub Draw(g As Graphics, drawText As Boolean)
            If Points.Count > 1 Then g.DrawLines(Pen, Points.ToArray())
        End Sub

        Friend Overrides Sub DrawSelection(g As Graphics)
            For Each p In Points
                Parent.DrawHandle(g, p)
            Next
        End Sub
    End Class

    ''' <summary>A point where links may attach, in percent of the node's bounds.</summary>
    Public Class AnchorPoint
        Public Property X As Single
        Public Property Y As Single
        Public Property AllowIncoming As Boolean
        Public Property AllowOutgoing As Boolean
        Public Property MarkStyle As MarkStyle

        Public Sub New(x As Single, y As Single, allowIncoming As Boolean, allowOutgoing As Boolean, Optional markStyle As MarkStyle = MarkStyle.Cross)
            Me.X = x : Me.Y = y : Me.AllowIncoming = allowIncoming : Me.AllowOutgoing = allowOutgoing : Me.MarkStyle = markStyle
        End Sub

        Public Function Clone() As Object
            Return MemberwiseClone()
        End Function
    End Class

    Public Class AnchorPattern
        Public ReadOnly Property Points As AnchorPoint()

        Public Sub New(points As AnchorPoint())
            Me.Points = If(points, {})
        End Sub
    End Class

    ''' <summary>A node's outline; both shapes the program uses are drawn as rectangles.</summary>
    Public Class Shape
        Public ReadOnly Property Id As String

        Friend Sub New(id As String)
            Me.Id = id
        End Sub
    End Class

    Public NotInheritable Class Shapes
        Public Shared ReadOnly Property Rectangle As New Shape("Rectangle")
        Public Shared ReadOnly Property Process As New Shape("Process")

        Friend Shared Function FromId(id As String) As Shape
            Return If(id = Process.Id, Process, Rectangle)
        End Function
    End Class

    Public Class ItemEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As DiagramItem

        Public Sub New(item As DiagramItem)
            Me.Item = item
        End Sub
    End Class

    Public Class NodeEventArgs
        Inherits EventArgs
        Public ReadOnly Property Node As DiagramNode
        Public ReadOnly Property MouseButton As MouseButtons

        Public Sub New(node As DiagramNode, Optional mouseButton As MouseButtons = MouseButtons.None)
            Me.Node = node
            Me.MouseButton = mouseButton
        End Sub
    End Class

    Public Class NodeValidationEventArgs
        Inherits NodeEventArgs
        ''' <summary>Set by a handler to keep the node.</summary>
        Public Property Cancel As Boolean

        Public Sub New(node As DiagramNode)
            MyBase.New(node)
        End Sub
    End Class

    Public Class LinkEventArgs
        Inherits EventArgs
        Public ReadOnly Property Link As DiagramLink
        Public ReadOnly Property MouseButton As MouseButtons

        Public Sub New(link As DiagramLink, Optional mouseButton As MouseButtons = MouseButtons.None)
            Me.Link = link
            Me.MouseButton = mouseButton
        End Sub
    End Class

End Namespace
