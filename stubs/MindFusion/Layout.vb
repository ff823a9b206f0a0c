' Stand-in for the MindFusion diagram control: LayoutTraits, the keyed store of values every card and
' link carries (the program keeps its command text, workflow kind, pair numbers and connector kind here).
Namespace MindFusion.Diagramming.Layout

    Public Class LayoutTraits
        Friend ReadOnly Values As New Hashtable

        ''' <summary>The value stored under key, or Nothing.</summary>
        Default Public Property Item(key As Object) As Object
            Get
                Return Values(key)
            End Get
            Set(value As Object)
                Values(key) = value
            End Set
        End Property
    End Class

End Namespace
