' Stand-in for the MindFusion diagram control: the Diagram - its nodes and links, the selection, the
' factory that adds items, look-ups by tag and by point, routing, the events the program handles, and
' saving and loading in the stand-in's own XML format (see Serialization.vb). The designer's settings
' that change nothing here (routing costs, handles, snapping...) are kept as given.
Imports MindFusion.Common
Imports MindFusion.Diagramming.Serialization

Namespace MindFusion.Diagramming

    Public Class Diagram
        Public Event ItemAdded As EventHandler(Of ItemEventArgs)
        Public Event ItemRemoved As EventHandler(Of ItemEventArgs)
        Public Event NodeClicked As EventHandler(Of NodeEventArgs)
        Public Event NodeDoubleClicked As EventHandler(Of NodeEventArgs)
        ''' <summary>Raised when the user has moved a node.</summary>
        Public Event NodeModified As EventHandler(Of NodeEventArgs)
        ''' <summary>Raised for each selected node before the Delete key removes the selection.</summary>
        Public Event NodeDeleting As EventHandler(Of NodeValidationEventArgs)
        Public Event LinkClicked As EventHandler(Of LinkEventArgs)
        ''' <summary>Declared for the program's handler; links here are never edited by hand (their
        ''' ends are fixed and their routes follow the nodes), so it is not raised.</summary>
        Public Event LinkModified As EventHandler(Of LinkEventArgs)
        Public Event EndLoad As EventHandler
        ''' <summary>Tells the views to repaint.</summary>
        Friend Event Changed As EventHandler

        Private _bounds As New RectangleF(0, 0, 5000, 3000)
        Private _showGrid As Boolean
        Private _backBrush As New MindFusion.Drawing.SolidBrush(Color.White)

        Public ReadOnly Property Nodes As ItemCollection(Of DiagramNode)
        Public ReadOnly Property Links As ItemCollection(Of DiagramLink)
        Public ReadOnly Property Selection As Selection
        Public ReadOnly Property Factory As Factory
        Public ReadOnly Property RoutingOptions As New RoutingOptions
        Public ReadOnly Property UndoManager As New UndoManager
        Public Property Tag As Object

        ' Used in drawing.
        Public Property GridColor As Color = Color.Gray
        Public Property GridOffsetX As Single
        Public Property GridOffsetY As Single
        Public Property GridSizeX As Single = 10
        Public Property GridSizeY As Single = 10
        Public Property ActiveItemHandlesColor As Color = Color.White
        Public Property AdjustmentHandlesSize As Single = 6
        ''' <summary>The unit of the diagram's coordinates when printed; on screen one unit is one
        ''' pixel at 100%.</summary>
        Public Property MeasureUnit As GraphicsUnit = GraphicsUnit.Pixel
        ' Defaults of new links.
        Public Property LinkStyle As LinkStyle
        Public Property LinkCascadeOrientation As Orientation
        Public Property LinkBaseShape As ArrowHead
        Public Property LinkHeadShape As ArrowHead
        ' Kept as set.
        Public Property DisabledHandlesColor As Color
        Public Property AllowLinksRepeat As Boolean
        Public Property AllowSelfLoops As Boolean
        Public Property AllowUnanchoredLinks As Boolean
        Public Property AutoResize As AutoResize
        Public Property LinkBaseShapeSize As Single
        Public Property LinkEndsMovable As Boolean
        Public Property LinkSegments As Short
        Public Property LinksRetainForm As Boolean
        Public Property LinksSnapToBorders As Boolean
        Public Property RouteLinks As Boolean
        Public Property ShadowColor As Color
        Public Property ShadowOffsetX As Single
        Public Property ShadowOffsetY As Single
        ''' <summary>Kept; each card draws the shadow it is given (ShadowColor, ShadowOffsetX/Y).</summary>
        Public Property ShadowsStyle As ShadowsStyle
        Public Property SnapToAnchor As SnapToAnchor

        Public Sub New()
            Nodes = New ItemCollection(Of DiagramNode)(AddressOf RemoveNode)
            Links = New ItemCollection(Of DiagramLink)(AddressOf RemoveLink)
            Selection = New Selection(Me)
            Factory = New Factory(Me)
        End Sub

        ''' <summary>The document area: the views scroll over it and fill it with BackBrush.</summary>
        Public Property Bounds As RectangleF
            Get
                Return _bounds
            End Get
            Set(value As RectangleF)
                _bounds = value
                OnChanged()
            End Set
        End Property

        Public Property ShowGrid As Boolean
            Get
                Return _showGrid
            End Get
            Set(value As Boolean)
                _showGrid = value
                OnChanged()
            End Set
        End Property

        Public Property BackBrush As MindFusion.Drawing.SolidBrush
            Get
                Return _backBrush
            End Get
            Set(value As MindFusion.Drawing.SolidBrush)
                _backBrush = value
                OnChanged()
            End Set
        End Property

        Friend Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Friend Sub AddNode(n As DiagramNode, raise As Boolean)
            n.Parent = Me
            Nodes.List.Add(n)
            If raise Then RaiseEvent ItemAdded(Me, New ItemEventArgs(n))
            OnChanged()
        End Sub

        Friend Sub AddLink(l As DiagramLink, raise As Boolean)
            l.Parent = Me
            Links.List.Add(l)
            l.Origin.OutgoingLinks.List.Add(l)
            l.Destination.IncomingLinks.List.Add(l)
            l.Route()
            If raise Then RaiseEvent ItemAdded(Me, New ItemEventArgs(l))
        End Sub

        ''' <summary>Takes a node out with its links.</summary>
        Private Sub RemoveNode(n As DiagramNode)
            For Each l In n.IncomingLinks.List.Concat(n.OutgoingLinks.List).ToArray()
                RemoveLink(l)
            Next
            n.Selected = False
            Nodes.List.Remove(n)
            n.Parent = Nothing
            RaiseEvent ItemRemoved(Me, New ItemEventArgs(n))
            OnChanged()
        End Sub

        Private Sub RemoveLink(l As DiagramLink)
            l.Selected = False
            l.Origin.OutgoingLinks.List.Remove(l)
            l.Destination.IncomingLinks.List.Remove(l)
            Links.List.Remove(l)
            l.Parent = Nothing
            RaiseEvent ItemRemoved(Me, New ItemEventArgs(l))
            OnChanged()
        End Sub

        ''' <summary>Empties the diagram.</summary>
        Public Sub ClearAll()
            Selection.Items.List.Clear() : Selection.Nodes.List.Clear() : Selection.Links.List.Clear()
            For Each i As DiagramItem In Nodes.List.Cast(Of DiagramItem).Concat(Links.List)
                i.Parent = Nothing
            Next
            Nodes.List.Clear()
            Links.List.Clear()
            OnChanged()
        End Sub

        ''' <summary>The first node whose Tag equals tag, else Nothing.</summary>
        Public Function FindNode(tag As Object) As DiagramNode
            Return Nodes.List.FirstOrDefault(Function(n) Object.Equals(n.Tag, tag))
        End Function

        ''' <summary>The topmost link whose drawn route (half its pen's width either side) passes
        ''' within tolerance of a point in diagram units, else Nothing.</summary>
        Public Function GetLinkAt(point As PointF, tolerance As Single) As DiagramLink
            Return Links.List.LastOrDefault(Function(l) l.DistanceTo(point) <= tolerance + l.Pen.Width / 2)
        End Function

        Friend Function GetNodeAt(point As PointF) As DiagramNode
            Return Nodes.List.LastOrDefault(Function(n) n.Bounds.Contains(point))
        End Function

        Public Sub RouteAllLinks()
            For Each l In Links.List
                l.Route()
            Next
        End Sub

        ''' <summary>Writes every node and link to a file in the stand-in's XML format.</summary>
        Public Sub SaveToFile(fileName As String)
            DiagramFile.Save(Me, fileName)
        End Sub

        ''' <summary>Replaces the diagram with the one in the file, then raises EndLoad.</summary>
        Public Sub LoadFromFile(fileName As String)
            DiagramFile.Load(Me, fileName)
            RaiseEvent EndLoad(Me, EventArgs.Empty)
            OnChanged()
        End Sub

        Friend Sub RaiseNodeClicked(n As DiagramNode, button As MouseButtons)
            RaiseEvent NodeClicked(Me, New NodeEventArgs(n, button))
        End Sub

        Friend Sub RaiseNodeDoubleClicked(n As DiagramNode, button As MouseButtons)
            RaiseEvent NodeDoubleClicked(Me, New NodeEventArgs(n, button))
        End Sub

        Friend Sub RaiseNodeModified(n As DiagramNode, button As MouseButtons)
            RaiseEvent NodeModified(Me, New NodeEventArgs(n, button))
        End Sub

        Friend Sub RaiseLinkClicked(l As DiagramLink, button As MouseButtons)
            RaiseEvent LinkClicked(Me, New LinkEventArgs(l, button))
        End Sub

        ''' <summary>The Delete key: NodeDeleting for each selected node; one Cancel keeps the whole
        ''' selection, else the selected nodes (with their links) and links are removed.</summary>
        Friend Sub DeleteSelection()
            Dim doomed = Selection.Nodes.List.ToArray()
            For Each n In doomed
                Dim e As New NodeValidationEventArgs(n)
                RaiseEvent NodeDeleting(Me, e)
                If e.Cancel Then Return
            Next
            For Each l In Selection.Links.List.ToArray()
                If l.Parent Is Me Then RemoveLink(l)
            Next
            For Each n In doomed
                If n.Parent Is Me Then RemoveNode(n)
            Next
        End Sub

        ''' <summary>The area the items cover.</summary>
        Friend Function ContentBounds() As RectangleF
            Dim r = RectangleF.Empty
            For Each n In Nodes.List
                r = If(r.IsEmpty, n.Bounds, RectangleF.Union(r, n.Bounds))
            Next
            For Each l In Links.List
                If l.Points.Count > 0 Then r = If(r.IsEmpty, l.RouteBounds(), RectangleF.Union(r, l.RouteBounds()))
            Next
            Return r
        End Function

        ''' <summary>Draws the links, then the nodes over them, then the selection's handles.</summary>
        Friend Sub Draw(g As Graphics, drawText As Boolean, drawSelection As Boolean)
            For Each l In Links.List
                l.Draw(g, drawText)
            Next
            For Each n In Nodes.List
                n.Draw(g, drawText)
            Next
            If drawSelection Then
                For Each i In Selection.Items.List
                    i.DrawSelection(g)
                Next
            End If
        End Sub

        Friend Sub DrawHandle(g As Graphics, p As PointF)
            Dim s = AdjustmentHandlesSize / g.Transform.Elements(0)
            Using b As New SolidBrush(ActiveItemHandlesColor), pen As New Pen(Color.Black, 1 / g.Transform.Elements(0))
                g.FillRectangle(b, p.X - s / 2, p.Y - s / 2, s, s)
                g.DrawRectangle(pen, p.X - s / 2, p.Y - s / 2, s, s)
            End Using
        End Sub
    End Class

    ''' <summary>What the user has selected, kept in the order it was selected.</summary>
    Public Class Selection
        Private ReadOnly owner As Diagram
        Public ReadOnly Property Items As ItemCollection(Of DiagramItem)
        Public ReadOnly Property Nodes As ItemCollection(Of DiagramNode)
        Public ReadOnly Property Links As ItemCollection(Of DiagramLink)

        Friend Sub New(owner As Diagram)
            Me.owner = owner
            Items = New ItemCollection(Of DiagramItem)(Sub(i) SetSelected(i, False))
            Nodes = New ItemCollection(Of DiagramNode)(Sub(i) SetSelected(i, False))
            Links = New ItemCollection(Of DiagramLink)(Sub(i) SetSelected(i, False))
        End Sub

        Public Sub Clear()
            Items.Clear()
        End Sub

        Friend Sub SetSelected(item As DiagramItem, value As Boolean)
            If value = Items.List.Contains(item) Then Return
            If value Then
                Items.List.Add(item)
                If TypeOf item Is DiagramNode Then Nodes.List.Add(DirectCast(item, DiagramNode)) Else Links.List.Add(DirectCast(item, DiagramLink))
            Else
                Items.List.Remove(item)
                If TypeOf item Is DiagramNode Then Nodes.List.Remove(DirectCast(item, DiagramNode)) Else Links.List.Remove(DirectCast(item, DiagramLink))
            End If
            owner.OnChanged()
        End Sub
    End Class

    ''' <summary>Adds new items to the diagram and raises ItemAdded.</summary>
    Public Class Factory
        Private ReadOnly owner As Diagram

        Friend Sub New(owner As Diagram)
            Me.owner = owner
        End Sub

        Public Function CreateShapeNode(bounds As RectangleF, shape As Shape) As ShapeNode
            Dim n As New ShapeNode With {.Shape = shape, .Bounds = bounds}
            owner.AddNode(n, True)
            Return n
        End Function

        Public Function CreateShapeNode(x As Single, y As Single, width As Single, height As Single, shape As Shape) As ShapeNode
            Return CreateShapeNode(New RectangleF(x, y, width, height), shape)
        End Function

        ''' <summary>A link with the diagram's link defaults, routed.</summary>
        Public Function CreateDiagramLink(origin As DiagramNode, destination As DiagramNode) As DiagramLink
            Dim l As New DiagramLink(origin, destination) With {.Style = owner.LinkStyle, .CascadeOrientation = owner.LinkCascadeOrientation,
                .BaseShape = owner.LinkBaseShape, .HeadShape = owner.LinkHeadShape}
            owner.AddLink(l, True)
            Return l
        End Function
    End Class

    ''' <summary>Routing settings from the designer, kept as set.</summary>
    Public Class RoutingOptions
        Public Property TriggerRerouting As RerouteLinks
        Public Property Anchoring As Anchoring
        Public Property CrossingCost As Byte
        Public Property DontOptimizeLongRoutes As Boolean
        Public Property StartOrientation As Orientation
        Public Property EndOrientation As Orientation
        Public Property GridSize As Single
        Public Property LengthCost As Byte
        Public Property NodeVicinityCost As Byte
        Public Property NodeVicinitySize As Single
    End Class

    ''' <summary>The program turns the diagram's own undo off and keeps its own history files, so
    ''' nothing is recorded here.</summary>
    Public Class UndoManager
        Public Property UndoEnabled As Boolean
        Public ReadOnly Property History As New List(Of Object)
    End Class

    ' The values the program names; enums it only casts from numbers in the designer get a single
    ' Default member.
    Public Enum Behavior
        Modify
    End Enum
    Public Enum HandlesStyle
        [Default]
    End Enum
    Public Enum ControlMouseAction
        [Default]
    End Enum
    Public Enum ModificationStart
        [Default]
    End Enum
    Public Enum DelKeyAction
        None
        DeleteSelectedItems
    End Enum
    Public Enum MouseButtonActions
        None
    End Enum
    Public Enum AutoResize
        None
    End Enum
    ''' <summary>Links are drawn without arrowheads (the program sets None on both ends).</summary>
    Public Enum ArrowHead
        None
    End Enum
    Public Enum Orientation
        Vertical
    End Enum
    Public Enum LinkStyle
        Cascading
    End Enum
    Public Enum Anchoring
        Keep
    End Enum
    Public Enum ShadowsStyle
        None
    End Enum
    Public Enum SnapToAnchor
        OnCreateOrModify
    End Enum
    <Flags> Public Enum RerouteLinks
        WhenModified = 1
        WhenIntersectNode = 2
    End Enum
    Public Enum MarkStyle
        Cross
    End Enum
    <Flags> Public Enum AdjustmentHandles
        Move = 1
    End Enum
    Public Enum RenderTarget
        Printer
    End Enum

End Namespace
