' Stand-in for the MindFusion diagram control: the item collections (a diagram's Nodes and Links, the
' selection, a node's incoming and outgoing links). Items keep the order they were added in; a loop
' runs over a snapshot, so it may remove items as it goes.
Namespace MindFusion.Common

    Public Class ItemCollection(Of T)
        Implements IEnumerable(Of T)

        Friend ReadOnly List As New List(Of T)
        Private ReadOnly removeAction As Action(Of T)

        ''' <summary>removeAction takes an item out the way its owner does it (from the diagram, or
        ''' from the selection); without one, Remove only drops it from this list.</summary>
        Friend Sub New(Optional removeAction As Action(Of T) = Nothing)
            Me.removeAction = removeAction
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return List(index)
            End Get
        End Property

        Public Sub Remove(item As T)
            If Not List.Contains(item) Then Return
            If removeAction Is Nothing Then List.Remove(item) Else removeAction(item)
        End Sub

        Public Sub Clear()
            For Each i In List.ToArray()
                Remove(i)
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return DirectCast(List.ToArray(), IEnumerable(Of T)).GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace
