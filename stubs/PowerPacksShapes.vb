' Stands in for the shapes of the Visual Basic Power Packs (Microsoft.VisualBasic.PowerPacks):
' ShapeContainer, Shape and RectangleShape, with the members Storm uses. A RectangleShape is a
' rubber-band box over a picture (mainmenu.ABox, PLANPROF.ZoomBox).
'
' The container takes no room of its own: it stays hidden, and its shapes are shown on the
' control that holds it (the picture). So the picture is never covered, and a mouse action on the
' picture goes to the picture's own events. A rectangle's outline is made of four one-pixel child
' controls of the picture; a mouse action on the outline raises the rectangle's events, with
' positions in the picture's client coordinates (the same coordinates as Left and Top).

Namespace Microsoft.VisualBasic.PowerPacks

    Public Class ShapeContainer
        Inherits Control

        Private ReadOnly m_shapes As New ShapeCollection(Me)

        Public ReadOnly Property Shapes() As ShapeCollection
            Get
                Return m_shapes
            End Get
        End Property

        Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
            MyBase.SetVisibleCore(False)
        End Sub

        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            MyBase.OnParentChanged(e)
            For Each s As Shape In m_shapes
                s.UpdateOutline()
            Next
        End Sub
    End Class

    Public Class ShapeCollection
        Implements IEnumerable

        Private ReadOnly m_owner As ShapeContainer
        Private ReadOnly m_items As New List(Of Shape)

        Friend Sub New(ByVal owner As ShapeContainer)
            m_owner = owner
        End Sub

        Public Sub AddRange(ByVal shapes() As Shape)
            For Each s As Shape In shapes
                m_items.Add(s)
                s.Container = m_owner
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_items.GetEnumerator()
        End Function
    End Class

    Public MustInherit Class Shape
        Private m_container As ShapeContainer

        Public Property Name() As String

        Friend Property Container() As ShapeContainer
            Get
                Return m_container
            End Get
            Set(ByVal value As ShapeContainer)
                m_container = value
                UpdateOutline()
            End Set
        End Property

        ''' <summary>The control the shape is shown on: the one that holds its container.</summary>
        Friend ReadOnly Property Host() As Control
            Get
                If m_container Is Nothing Then Return Nothing
                Return m_container.Parent
            End Get
        End Property

        Friend MustOverride Sub UpdateOutline()
    End Class

    Public Class RectangleShape
        Inherits Shape

        Private m_left, m_top, m_width, m_height As Integer
        Private m_visible As Boolean = True
        ' Top, bottom, left and right edge of the outline.
        Private ReadOnly m_edges(3) As Control

        Public Event MouseDown As MouseEventHandler
        Public Event MouseUp As MouseEventHandler
        Public Event MouseClick As MouseEventHandler
        Public Event MouseMove As MouseEventHandler

        Public Sub New()
            For i As Integer = 0 To 3
                Dim edge As New Control()
                edge.BackColor = Color.Black
                edge.Visible = False
                AddHandler edge.MouseDown, Sub(sender, e) RaiseEvent MouseDown(Me, ToHost(sender, e))
                AddHandler edge.MouseUp, Sub(sender, e) RaiseEvent MouseUp(Me, ToHost(sender, e))
                AddHandler edge.MouseClick, Sub(sender, e) RaiseEvent MouseClick(Me, ToHost(sender, e))
                AddHandler edge.MouseMove, Sub(sender, e) RaiseEvent MouseMove(Me, ToHost(sender, e))
                m_edges(i) = edge
            Next
        End Sub

        Public Property Left() As Integer
            Get
                Return m_left
            End Get
            Set(ByVal value As Integer)
                m_left = value
                UpdateOutline()
            End Set
        End Property

        Public Property Top() As Integer
            Get
                Return m_top
            End Get
            Set(ByVal value As Integer)
                m_top = value
                UpdateOutline()
            End Set
        End Property

        ''' <summary>May be negative: the box then reaches left of Left.</summary>
        Public Property Width() As Integer
            Get
                Return m_width
            End Get
            Set(ByVal value As Integer)
                m_width = value
                UpdateOutline()
            End Set
        End Property

        ''' <summary>May be negative: the box then reaches above Top.</summary>
        Public Property Height() As Integer
            Get
                Return m_height
            End Get
            Set(ByVal value As Integer)
                m_height = value
                UpdateOutline()
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return m_visible
            End Get
            Set(ByVal value As Boolean)
                m_visible = value
                UpdateOutline()
            End Set
        End Property

        ''' <summary>Takes a point in the shape's (the picture's) client coordinates.</summary>
        Public Function PointToScreen(ByVal p As Point) As Point
            Return Host.PointToScreen(p)
        End Function

        Private Function ToHost(ByVal edge As Object, ByVal e As MouseEventArgs) As MouseEventArgs
            Dim c As Control = CType(edge, Control)
            Return New MouseEventArgs(e.Button, e.Clicks, e.X + c.Left, e.Y + c.Top, e.Delta)
        End Function

        Friend Overrides Sub UpdateOutline()
            Dim parent As Control = Host
            If parent Is Nothing Then
                For Each edge As Control In m_edges
                    edge.Visible = False
                Next
                Exit Sub
            End If
            Dim x As Integer = Math.Min(m_left, m_left + m_width)
            Dim y As Integer = Math.Min(m_top, m_top + m_height)
            Dim w As Integer = Math.Abs(m_width)
            Dim h As Integer = Math.Abs(m_height)
            m_edges(0).SetBounds(x, y, w + 1, 1)
            m_edges(1).SetBounds(x, y + h, w + 1, 1)
            m_edges(2).SetBounds(x, y, 1, h + 1)
            m_edges(3).SetBounds(x + w, y, 1, h + 1)
            For Each edge As Control In m_edges
                If edge.Parent IsNot parent Then parent.Controls.Add(edge)
                If m_visible And Not edge.Visible Then edge.BringToFront()
                edge.Visible = m_visible
            Next
        End Sub
    End Class

End Namespace
