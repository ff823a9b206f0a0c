' Stand-in for DevExpress (Utils, LookAndFeel, Skins): image collections filled from the stand-in's own
' image stream (one PNG strip of equal square pictures), appearance and look-and-feel settings, and the
' colours of the "Black" skin that the painted stand-in controls use.
Imports System.ComponentModel
Imports System.IO

Namespace DevExpress.Utils

    ''' <summary>
    ''' An image stream in the stand-in's plain format: one PNG strip of equal square pictures side by
    ''' side, each as wide as the strip is high. A .resx ResXFileRef typed with this class arrives as a
    ''' new instance made from the file's bytes.
    ''' </summary>
    Public Class ImageCollectionStreamer
        Friend ReadOnly Images As New List(Of Image)

        Public Sub New(stream As Stream)
            Using strip As New Bitmap(stream)
                Dim side As Integer = strip.Height
                For x As Integer = 0 To strip.Width - side Step side
                    Dim picture As New Bitmap(side, side)
                    Using g As Graphics = Graphics.FromImage(picture)
                        g.DrawImage(strip, New Rectangle(0, 0, side, side), New Rectangle(x, 0, side, side), GraphicsUnit.Pixel)
                    End Using
                    Images.Add(picture)
                Next
            End Using
        End Sub
    End Class

    ''' <summary>The pictures of an ImageCollection, by index, with the key names the designer gave them.</summary>
    Public Class ImageCollectionImages
        Inherits List(Of Image)
        Private ReadOnly keys As New Dictionary(Of Integer, String)

        Public Sub SetKeyName(index As Integer, name As String)
            keys(index) = name
        End Sub
    End Class

    Public Class ImageCollection
        Inherits Component
        Implements ISupportInitialize
        Private stream As ImageCollectionStreamer

        Public ReadOnly Property Images As New ImageCollectionImages
        Public Property ImageSize As Size = New Size(16, 16)

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>Setting the stream replaces Images with the stream's pictures.</summary>
        Public Property ImageStream As ImageCollectionStreamer
            Get
                Return stream
            End Get
            Set(value As ImageCollectionStreamer)
                stream = value
                Images.Clear()
                If value IsNot Nothing Then Images.AddRange(value.Images)
            End Set
        End Property

        ''' <summary>The picture at index, or Nothing when the collection is missing or has no such index.</summary>
        Friend Shared Function Pick(collection As ImageCollection, index As Integer) As Image
            If collection Is Nothing OrElse index < 0 OrElse index >= collection.Images.Count Then Return Nothing
            Return collection.Images(index)
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
    End Class

    ''' <summary>A back colour that counts only when Options.UseBackColor is set.</summary>
    Public Class AppearanceObject
        Public Property BackColor As Color
        Public ReadOnly Property Options As New AppearanceOptions
    End Class
End Namespace

Namespace DevExpress.LookAndFeel

    Public Class UserLookAndFeel
        Public Property SkinName As String = "Black"
        Public Property UseDefaultLookAndFeel As Boolean = True
    End Class

    ''' <summary>The application's default look and feel, kept as the designer sets it.</summary>
    Public Class DefaultLookAndFeel
        Inherits Component
        Public ReadOnly Property LookAndFeel As New UserLookAndFeel

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
    End Class
End Namespace

Namespace DevExpress.Skins

    ''' <summary>Colours of the "Black" skin, shared by the painted stand-in controls.</summary>
    Friend Module BlackSkin
        Friend ReadOnly Back As Color = Color.FromArgb(52, 52, 52)
        Friend ReadOnly Header As Color = Color.FromArgb(28, 28, 28)
        Friend ReadOnly Caption As Color = Color.FromArgb(72, 72, 72)
        Friend ReadOnly Hot As Color = Color.FromArgb(90, 110, 140)
        Friend ReadOnly Line As Color = Color.FromArgb(100, 100, 100)
        Friend ReadOnly Text As Color = Color.White

        ''' <summary>Draws text in the skin's colour, clipped to bounds.</summary>
        Friend Sub DrawText(g As Graphics, text As String, font As Font, bounds As Rectangle, flags As TextFormatFlags)
            TextRenderer.DrawText(g, text, font, bounds, BlackSkin.Text, flags Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
        End Sub

        Friend Function TextWidth(text As String, font As Font) As Integer
            Return If(String.IsNullOrEmpty(text), 0, TextRenderer.MeasureText(text, font).Width)
        End Function
    End Module
End Namespace
