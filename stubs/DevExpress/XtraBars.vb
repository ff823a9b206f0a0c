' Stand-in for DevExpress.XtraBars: bar items (BarButtonItem, BarStaticItem) with captions, pictures by
' index and ItemClick, the link collections that show them, and PopupMenu.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace DevExpress.XtraBars

    Public Enum BarItemLinkAlignment
        [Default]
        Left
        Right
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As BarItem

        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
    End Class

    ''' <summary>
    ''' A command shown by a ribbon or status bar. A click on any of its links raises ItemClick; a new
    ''' Caption repaints the bars that show it.
    ''' </summary>
    Public MustInherit Class BarItem
        Inherits Component
        Private text As String = ""

        Public Property Id As Integer
        Public Property Name As String
        Public Property ImageIndex As Integer = -1
        Public Property LargeImageIndex As Integer = -1
        Public Property RibbonStyle As Ribbon.RibbonItemStyles
        Public Property Alignment As BarItemLinkAlignment
        Public Event ItemClick(sender As Object, e As ItemClickEventArgs)
        Friend Event Changed As EventHandler

        Public Property Caption As String
            Get
                Return text
            End Get
            Set(value As String)
                text = If(value, "")
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Buttons are drawn raised under the mouse; static items are plain text.</summary>
        Friend Overridable ReadOnly Property IsButton As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Sub PerformClick()
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    Public Class BarStaticItem
        Inherits BarItem
        Public Property TextAlignment As StringAlignment

        Friend Overrides ReadOnly Property IsButton As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    ''' <summary>Items in the order they were added; a collection with an owner repaints it on a caption change.</summary>
    Public Class BarItemLinkCollection
        Inherits Collection(Of BarItem)
        Private ReadOnly owner As Control

        Friend Sub New(owner As Control)
            Me.owner = owner
        End Sub

        Public Sub AddRange(items As IEnumerable(Of BarItem))
            For Each item As BarItem In items
                Add(item)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BarItem)
            MyBase.InsertItem(index, item)
            If owner IsNot Nothing Then AddHandler item.Changed, Sub(sender, e) owner.Invalidate()
        End Sub
    End Class

    ''' <summary>A context menu bound to a ribbon; the program gives it no items.</summary>
    Public Class PopupMenu
        Inherits Component
        Implements ISupportInitialize

        Public Property Name As String
        Public Property Ribbon As Ribbon.RibbonControl

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
