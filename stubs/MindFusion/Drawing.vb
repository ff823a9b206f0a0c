' Stand-in for the MindFusion diagram control: the drawing types the program names - the brush that
' fills the diagram's background and how a card's picture is placed on it.
Namespace MindFusion.Drawing

    ''' <summary>Stretch: the picture fills the card's bounds.</summary>
    Public Enum ImageAlign
        Stretch
    End Enum

    ''' <summary>A single colour fill (the diagram's BackBrush).</summary>
    Public Class SolidBrush
        Public Property Color As Color

        Public Sub New(color As Color)
            Me.Color = color
        End Sub
    End Class

End Namespace
