' Stand-in for DevExpress.XtraBars.Docking: DockManager (keeps the form's bars outermost), DockPanel
' (a docked panel with a caption bar; a Tabbed one shows one child panel at a time, with tabs at the
' bottom, and a splitter at the inner edge of one docked at a side) and ControlContainer (the panel's content
' area). No close button is shown.
Imports System.ComponentModel
Imports DevExpress.Skins

Namespace DevExpress.XtraBars.Docking.Helpers
    Public Enum DockMode
        Standard
    End Enum
End Namespace

Namespace DevExpress.XtraBars.Docking

    Public Enum DockingStyle
        Float
        Top
        Bottom
        Left
        Right
        Fill
    End Enum

    Public Class DockPanelCancelEventArgs
        Inherits CancelEventArgs
    End Class

    Public Class DockingOptions
        Public Property CloseActiveTabOnly As Boolean = True
        Public Property FloatOnDblClick As Boolean = True
        Public Property ShowAutoHideButton As Boolean = True
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowMaximizeButton As Boolean = True
    End Class

    Public Class DockPanelOptions
        Inherits DockingOptions
        Public Property AllowDockBottom As Boolean = True
        Public Property AllowDockLeft As Boolean = True
        Public Property AllowDockRight As Boolean = True
        Public Property AllowDockTop As Boolean = True
        Public Property AllowFloating As Boolean = True
    End Class

    Public Class DockManager
        Inherits Component
        Implements ISupportInitialize

        Public ReadOnly Property DockingOptions As New DockingOptions
        Public Property DockMode As Helpers.DockMode
        Public Property Form As ContainerControl
        Public ReadOnly Property RootPanels As New List(Of DockPanel)
        Public ReadOnly Property TopZIndexControls As New Specialized.StringCollection

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' Puts the root panels on the form, then sends the controls whose types TopZIndexControls
        ''' names to the back, so they dock first and the panels dock inside them.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If Form Is Nothing Then Return
            For Each panel As DockPanel In RootPanels
                If panel.Parent Is Nothing Then Form.Controls.Add(panel)
                ' A panel docked at a side is widened by dragging its inner edge.
                If panel.Dock = DockingStyle.Left OrElse panel.Dock = DockingStyle.Right Then
                    Dim edge As New Splitter With {.Dock = CType(panel, Control).Dock, .BackColor = BlackSkin.Back}
                    Form.Controls.Add(edge)
                    Form.Controls.SetChildIndex(edge, Form.Controls.GetChildIndex(panel))
                End If
            Next
            For Each c As Control In Form.Controls.Cast(Of Control)().ToList()
                If TopZIndexControls.Contains(c.GetType().FullName) Then c.SendToBack()
            Next
        End Sub
    End Class

    Public Class DockPanel
        Inherits Panel
        Private Const CaptionHeight As Integer = 20, TabHeight As Integer = 24
        Private style As DockingStyle = DockingStyle.Float
        Private isTabbed As Boolean
        Private active As DockPanel

        Public ReadOnly Property Appearance As New Global.DevExpress.Utils.AppearanceObject
        Public ReadOnly Property Options As New DockPanelOptions
        Public Property FloatVertical As Boolean
        Public Property ID As Guid
        Public Property OriginalSize As Size
        Public Event ClosingPanel(sender As Object, e As DockPanelCancelEventArgs)

        Public Sub New()
            DoubleBuffered = True
            BackColor = BlackSkin.Back
        End Sub

        Public Shadows Property Dock As DockingStyle
            Get
                Return style
            End Get
            Set(value As DockingStyle)
                style = value
                MyBase.Dock = {DockStyle.None, DockStyle.Top, DockStyle.Bottom, DockStyle.Left, DockStyle.Right, DockStyle.Fill}(value)
            End Set
        End Property

        Public Property Tabbed As Boolean
            Get
                Return isTabbed
            End Get
            Set(value As Boolean)
                isTabbed = value
                ShowActive()
            End Set
        End Property

        ''' <summary>The child panel a Tabbed panel shows.</summary>
        Public Property ActiveChild As DockPanel
            Get
                Return active
            End Get
            Set(value As DockPanel)
                active = value
                ShowActive()
            End Set
        End Property

        Private ReadOnly Property ChildPanels As IEnumerable(Of DockPanel)
            Get
                Return Controls.OfType(Of DockPanel)()
            End Get
        End Property

        ''' <summary>A panel inside another has no caption bar of its own; a Tabbed one shows only its active child.</summary>
        Private Sub ShowActive()
            Padding = New Padding(0, If(TypeOf Parent Is DockPanel, 0, CaptionHeight), 0, If(isTabbed, TabHeight, 0))
            If isTabbed AndAlso active Is Nothing Then active = ChildPanels.FirstOrDefault()
            For Each child As DockPanel In ChildPanels
                child.Visible = Not isTabbed OrElse child Is active
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ShowActive()
        End Sub

        Protected Overrides Sub OnParentChanged(e As EventArgs)
            MyBase.OnParentChanged(e)
            ShowActive()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
            Parent?.Invalidate()
        End Sub

        Private Function TabBounds() As List(Of KeyValuePair(Of Rectangle, DockPanel))
            Dim tabs As New List(Of KeyValuePair(Of Rectangle, DockPanel))
            Dim children As List(Of DockPanel) = ChildPanels.ToList()
            For i As Integer = 0 To children.Count - 1
                ' The tabs share the panel's width.
                Dim x As Integer = 2 + (Width - 2) * i \ children.Count
                Dim w As Integer = (Width - 2) \ children.Count - 2
                tabs.Add(New KeyValuePair(Of Rectangle, DockPanel)(New Rectangle(x, Height - TabHeight + 1, w, TabHeight - 3), children(i)))
            Next
            Return tabs
        End Function

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            e.Graphics.Clear(If(Appearance.Options.UseBackColor, Appearance.BackColor, BackColor))
        End Sub

        ''' <summary>The caption bar names the active child of a Tabbed panel; the tabs name every child.</summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using header As New SolidBrush(BlackSkin.Header), tab As New SolidBrush(BlackSkin.Caption)
                If Padding.Top > 0 Then
                    Dim bar As New Rectangle(0, 0, Width, CaptionHeight)
                    e.Graphics.FillRectangle(header, bar)
                    DrawText(e.Graphics, If(isTabbed AndAlso active IsNot Nothing, active.Text, Text), Font, bar, TextFormatFlags.VerticalCenter)
                End If
                If isTabbed Then
                    For Each t In TabBounds()
                        e.Graphics.FillRectangle(If(t.Value Is active, tab, header), t.Key)
                        DrawText(e.Graphics, t.Value.Text, Font, t.Key, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                    Next
                End If
            End Using
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If Not isTabbed Then Return
            For Each t In TabBounds()
                If t.Key.Contains(e.Location) Then ActiveChild = t.Value
            Next
        End Sub
    End Class

    ''' <summary>The content area of a DockPanel; it fills the panel.</summary>
    Public Class ControlContainer
        Inherits Panel

        Public Sub New()
            Dock = DockStyle.Fill
        End Sub
    End Class
End Namespace
