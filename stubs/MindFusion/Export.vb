' Stand-in for the MindFusion diagram control: printing. DiagramView.Print sends the diagram through a
' PrintDocument to the default printer: the area the items cover, at PrintOptions.Scale percent of its
' size in the diagram's MeasureUnit, within PrintOptions.Margins (hundredths of an inch), split over as
' many pages as it needs, each under the header HeaderFormat (%D the document name, %P the page number).
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Namespace MindFusion.Diagramming.Export

    Public Class PrintOptions
        ''' <summary>Kept; printing always goes to the printer.</summary>
        Public Property RenderTarget As RenderTarget
        ''' <summary>Whether the cards' text is printed.</summary>
        Public Property EnableText As Boolean = True
        Public Property DocumentName As String = ""
        ''' <summary>Percent.</summary>
        Public Property Scale As Single = 100
        Public Property Margins As New Margins(50, 50, 50, 50)
        Public Property HeaderFormat As String = ""
    End Class

    Friend Module DiagramPrinter

        Sub Print(d As Diagram, o As PrintOptions, headerFont As Font)
            Dim content = d.ContentBounds()
            If content.IsEmpty Then content = d.Bounds
            content.Inflate(10, 10)
            Dim page = 0
            Using doc As New PrintDocument()
                doc.DocumentName = o.DocumentName
                doc.DefaultPageSettings.Margins = CType(o.Margins.Clone(), Margins)
                AddHandler doc.PrintPage,
                    Sub(sender, e)
                        Dim pb = e.PageBounds, mb = e.MarginBounds
                        Dim f = HundredthsOfInch(d.MeasureUnit) * o.Scale / 100
                        Dim pw = mb.Width / f, ph = mb.Height / f
                        Dim cols = Math.Max(1, CInt(Math.Ceiling(content.Width / pw)))
                        Dim rows = Math.Max(1, CInt(Math.Ceiling(content.Height / ph)))
                        Dim col = page Mod cols, row = page \ cols
                        page += 1
                        ' The page is drawn on a picture at 150 dots per inch (in hundredths of an inch), then the
                        ' picture on the page: Mono's printer surface misplaces text drawn under a transform.
                        Using bmp As New Bitmap(CInt(pb.Width * 1.5), CInt(pb.Height * 1.5)), g = Graphics.FromImage(bmp)
                            g.Clear(Color.White)
                            g.ScaleTransform(1.5F, 1.5F)
                            g.SmoothingMode = SmoothingMode.AntiAlias
                            Dim header = o.HeaderFormat.Replace("%D", o.DocumentName).Replace("%P", page.ToString())
                            Using fmt As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Far}
                                g.DrawString(header, headerFont, Brushes.Black, New RectangleF(mb.Left, 0, mb.Width, mb.Top), fmt)
                            End Using
                            g.SetClip(mb)
                            g.TranslateTransform(mb.Left, mb.Top)
                            g.ScaleTransform(f, f)
                            g.TranslateTransform(-(content.X + col * pw), -(content.Y + row * ph))
                            d.Draw(g, o.EnableText, False)
                            e.Graphics.DrawImage(bmp, New Rectangle(0, 0, pb.Width, pb.Height))
                        End Using
                        e.HasMorePages = page < cols * rows
                    End Sub
                doc.Print()
            End Using
        End Sub

        ''' <summary>Hundredths of an inch per diagram unit.</summary>
        Private Function HundredthsOfInch(unit As GraphicsUnit) As Single
            Select Case unit
                Case GraphicsUnit.Point : Return 100 / 72
                Case GraphicsUnit.Inch : Return 100
                Case GraphicsUnit.Millimeter : Return 100 / 25.4F
                Case GraphicsUnit.Document : Return 100 / 300
                Case GraphicsUnit.Display : Return 1
                Case Else : Return 100 / 96
            End Select
        End Function
    End Module

End Namespace
