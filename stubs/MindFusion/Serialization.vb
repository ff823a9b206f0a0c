' Stand-in for the MindFusion diagram control: the stand-in's own file format for Diagram.SaveToFile /
' LoadFromFile (and the view's, for .tcard files). Plain XML: the diagram's tag and area, then every
' card and link with all the program sets on them; pictures are PNG in base64, each stored once.
Imports System.Globalization
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports MindFusion.Diagramming.Layout

Namespace MindFusion.Diagramming.Serialization

    ''' <summary>
    ''' Writes a diagram to XML and reads it back. Save writes the diagram's own attributes, then
    ''' one element per node and per link, then each distinct image once as base64 PNG. Nodes refer
    ''' to their image, and links to their end nodes, by list index. Load clears the diagram and
    ''' decodes the images. It then rebuilds the nodes first so those indexes resolve, then the
    ''' links, then the diagram's own settings. Tags and trait values are written with their type
    ''' name and rebuilt by Convert.ChangeType from invariant text, so only values that convert both
    ''' ways come back.
    ''' </summary>
    Friend Module DiagramFile
        Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        Sub Save(d As Diagram, fileName As String)
            Dim images As New List(Of Image)
            Dim nodes = d.Nodes.List
            Dim root As New XElement("diagram", New XAttribute("bounds", Rect(d.Bounds)), New XAttribute("grid", d.ShowGrid),
                                     New XAttribute("back", d.BackBrush.Color.ToArgb()), Typed("tag", d.Tag))
            For Each n As ShapeNode In nodes
                Dim x As New XElement("node", New XAttribute("shape", n.Shape.Id), New XAttribute("bounds", Rect(n.Bounds)),
                    New XAttribute("font", n.Font.Name), New XAttribute("size", n.Font.Size.ToString(Inv)),
                    New XAttribute("style", CInt(n.Font.Style)), New XAttribute("unit", CInt(n.Font.Unit)),
                    New XAttribute("color", n.TextColor.ToArgb()), New XAttribute("align", CInt(n.TextFormat.Alignment)),
                    New XAttribute("lineAlign", CInt(n.TextFormat.LineAlignment)), New XAttribute("shadow", n.ShadowColor.ToArgb()),
                    New XAttribute("shadowX", n.ShadowOffsetX.ToString(Inv)), New XAttribute("shadowY", n.ShadowOffsetY.ToString(Inv)),
                    New XAttribute("imageAlign", CInt(n.ImageAlign)), New XAttribute("handles", CInt(n.EnabledHandles)),
                    New XElement("text", n.Text), Typed("tag", n.Tag), Traits(n.LayoutTraits))
                If n.Image IsNot Nothing Then
                    If Not images.Contains(n.Image) Then images.Add(n.Image)
                    x.Add(New XAttribute("image", images.IndexOf(n.Image)))
                End If
                If n.AnchorPattern IsNot Nothing Then
                    x.Add(New XElement("anchors", n.AnchorPattern.Points.Select(Function(a) New XElement("anchor",
                        New XAttribute("x", a.X.ToString(Inv)), New XAttribute("y", a.Y.ToString(Inv)), New XAttribute("in", a.AllowIncoming),
                        New XAttribute("out", a.AllowOutgoing), New XAttribute("mark", CInt(a.MarkStyle))))))
                End If
                root.Add(x)
            Next
            For Each l In d.Links.List
                root.Add(New XElement("link", New XAttribute("origin", nodes.IndexOf(l.Origin)), New XAttribute("destination", nodes.IndexOf(l.Destination)),
                    New XAttribute("width", l.Pen.Width.ToString(Inv)), New XAttribute("color", l.Pen.Color.ToArgb()), New XAttribute("dash", CInt(l.Pen.DashStyle)),
                    New XAttribute("headWidth", l.HeadPen.Width.ToString(Inv)), New XAttribute("headColor", l.HeadPen.Color.ToArgb()),
                    New XAttribute("baseShape", CInt(l.BaseShape)), New XAttribute("headShape", CInt(l.HeadShape)),
                    New XAttribute("style", CInt(l.Style)), New XAttribute("cascade", CInt(l.CascadeOrientation)),
                    New XAttribute("points", String.Join(" ", l.Points.Select(Function(p) p.X.ToString(Inv) & "," & p.Y.ToString(Inv)))),
                    Typed("tag", l.Tag), Traits(l.LayoutTraits)))
            Next
            For Each img In images
                Using ms As New MemoryStream()
                    img.Save(ms, ImageFormat.Png)
                    root.Add(New XElement("image", Convert.ToBase64String(ms.ToArray())))
                End Using
            Next
            root.Save(fileName)
        End Sub

        Sub Load(d As Diagram, fileName As String)
            Dim root = XElement.Load(fileName)
            d.ClearAll()
            Dim images = root.Elements("image").Select(Function(x) LoadImage(x.Value)).ToList()
            Dim nodes As New List(Of ShapeNode)
            For Each x In root.Elements("node")
                Dim n As New ShapeNode With {.Shape = Shapes.FromId(x.@shape), .Bounds = ParseRect(x.@bounds),
                    .Font = New Font(x.@font, Sng(x.@size), CType(CInt(x.@style), FontStyle), CType(CInt(x.@unit), GraphicsUnit)),
                    .TextColor = Color.FromArgb(CInt(x.@color)), .ShadowColor = Color.FromArgb(CInt(x.@shadow)),
                    .ShadowOffsetX = Sng(x.@shadowX), .ShadowOffsetY = Sng(x.@shadowY), .ImageAlign = CType(CInt(x.@imageAlign), MindFusion.Drawing.ImageAlign),
                    .EnabledHandles = CType(CInt(x.@handles), AdjustmentHandles), .Text = x.<text>.Value, .Tag = ReadTyped(x.<tag>.First())}
                n.TextFormat.Alignment = CType(CInt(x.@align), StringAlignment)
                n.TextFormat.LineAlignment = CType(CInt(x.@lineAlign), StringAlignment)
                If x.@image IsNot Nothing Then n.Image = images(CInt(x.@image))
                If x.<anchors>.Any() Then
                    n.AnchorPattern = New AnchorPattern(x.<anchors>.<anchor>.Select(Function(a) New AnchorPoint(Sng(a.@x), Sng(a.@y),
                        CBool(a.@in), CBool(a.@out), CType(CInt(a.@mark), MarkStyle))).ToArray())
                End If
                ReadTraits(x, n.LayoutTraits)
                d.AddNode(n, False)
                nodes.Add(n)
            Next
            For Each x In root.Elements("link")
                Dim l As New DiagramLink(nodes(CInt(x.@origin)), nodes(CInt(x.@destination))) With {
                    .Pen = New Pen(Color.FromArgb(CInt(x.@color)), Sng(x.@width)) With {.DashStyle = CType(CInt(x.@dash), DashStyle)},
                    .HeadPen = New Pen(Color.FromArgb(CInt(x.@headColor)), Sng(x.@headWidth)),
                    .BaseShape = CType(CInt(x.@baseShape), ArrowHead), .HeadShape = CType(CInt(x.@headShape), ArrowHead),
                    .Style = CType(CInt(x.@style), LinkStyle), .CascadeOrientation = CType(CInt(x.@cascade), Orientation),
                    .Tag = ReadTyped(x.<tag>.First())}
                ReadTraits(x, l.LayoutTraits)
                d.AddLink(l, False)
                Dim pts = x.@points.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                If pts.Length > 1 Then
                    l.Points.Clear()
                    l.Points.AddRange(pts.Select(Function(p) New PointF(Sng(p.Split(","c)(0)), Sng(p.Split(","c)(1)))))
                End If
            Next
            d.Tag = ReadTyped(root.<tag>.First())
            d.ShowGrid = CBool(root.@grid)
            d.BackBrush = New MindFusion.Drawing.SolidBrush(Color.FromArgb(CInt(root.@back)))
            d.Bounds = ParseRect(root.@bounds)
        End Sub

        ''' <summary>A value of a simple type (text, number, truth value), with its type; Nothing has none.</summary>
        Private Function Typed(name As String, value As Object) As XElement
            If value Is Nothing Then Return New XElement(name)
            Return New XElement(name, New XAttribute("type", value.GetType().FullName), Convert.ToString(value, Inv))
        End Function

        Private Function ReadTyped(x As XElement) As Object
            If x.@type Is Nothing Then Return Nothing
            Return Convert.ChangeType(x.Value, Type.GetType(x.@type), Inv)
        End Function

        Private Function Traits(t As LayoutTraits) As IEnumerable(Of XElement)
            Return t.Values.Keys.Cast(Of Object).Select(Function(k)
                                                            Dim x = Typed("trait", t.Values(k))
                                                            x.Add(New XAttribute("key", k))
                                                            Return x
                                                        End Function).ToList()
        End Function

        Private Sub ReadTraits(x As XElement, t As LayoutTraits)
            For Each tr In x.Elements("trait")
                t(tr.@key) = ReadTyped(tr)
            Next
        End Sub

        Private Function LoadImage(base64 As String) As Image
            Using ms As New MemoryStream(Convert.FromBase64String(base64)), img = Image.FromStream(ms)
                Return New Bitmap(img)
            End Using
        End Function

        Private Function Sng(s As String) As Single
            Return Single.Parse(s, Inv)
        End Function

        Private Function Rect(r As RectangleF) As String
            Return String.Join(" ", {r.X, r.Y, r.Width, r.Height}.Select(Function(v) v.ToString(Inv)))
        End Function

        Private Function ParseRect(s As String) As RectangleF
            Dim v = s.Split(" "c).Select(AddressOf Sng).ToArray()
            Return New RectangleF(v(0), v(1), v(2), v(3))
        End Function
    End Module

End Namespace
