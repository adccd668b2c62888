' Stand-in for Microsoft.VisualBasic.PowerPacks, which is not on this platform: a ShapeContainer
' that draws its rectangles as outlines on the control it is placed on. That control keeps all of
' its own mouse input; a click or a move over a visible shape also reaches the shape.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
        Inherits Component

        Private mBounds As New Rectangle(0, 0, 75, 23)
        Private mVisible As Boolean = True
        Private mBackColor As Color = Color.Transparent
        Friend Container As ShapeContainer

        Public Event Click As EventHandler
        Public Event MouseMove As MouseEventHandler

        Public Property Name As String
        ''' <summary>
        ''' The cursor is stored only and nothing here applies it to the host. A PowerPacks shape
        ''' shows its Cursor while the pointer rests on it.
        ''' </summary>
        Public Property Cursor As Cursor = Cursors.Default

        Public Property Location As Point
            Get
                Return mBounds.Location
            End Get
            Set(value As Point)
                Change(New Rectangle(value, mBounds.Size))
            End Set
        End Property

        Public Property Size As Size
            Get
                Return mBounds.Size
            End Get
            Set(value As Size)
                Change(New Rectangle(mBounds.Location, value))
            End Set
        End Property

        Public Property Left As Integer
            Get
                Return mBounds.Left
            End Get
            Set(value As Integer)
                Location = New Point(value, mBounds.Top)
            End Set
        End Property

        Public Property Top As Integer
            Get
                Return mBounds.Top
            End Get
            Set(value As Integer)
                Location = New Point(mBounds.Left, value)
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return mBounds.Width
            End Get
            Set(value As Integer)
                Size = New Size(value, mBounds.Height)
            End Set
        End Property

        Public Property Height As Integer
            Get
                Return mBounds.Height
            End Get
            Set(value As Integer)
                Size = New Size(mBounds.Width, value)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Change(mBounds)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return mBackColor
            End Get
            Set(value As Color)
                mBackColor = value
                Change(mBounds)
            End Set
        End Property

        Friend ReadOnly Property Bounds As Rectangle
            Get
                Return mBounds
            End Get
        End Property

        Private Sub Change(ByVal bounds As Rectangle)
            mBounds = bounds
            If Container IsNot Nothing AndAlso Container.Parent IsNot Nothing Then Container.Parent.Invalidate()
        End Sub

        Friend Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Friend Sub RaiseMouseMove(ByVal e As MouseEventArgs)
            RaiseEvent MouseMove(Me, e)
        End Sub

        Friend MustOverride Sub Draw(ByVal g As Graphics)
    End Class

    Public Class RectangleShape
        Inherits Shape

        Friend Overrides Sub Draw(ByVal g As Graphics)
            ' This always draws a black outline at Bounds, and BackColor is never painted. The
            ' PowerPacks RectangleShape draws with its BorderColor and fills with BackColor when
            ' BackStyle is Opaque.
            g.DrawRectangle(Pens.Black, Bounds)
        End Sub
    End Class

    Public Class ShapeCollection
        Private ReadOnly owner As ShapeContainer
        Friend ReadOnly Items As New List(Of Shape)

        Friend Sub New(ByVal owner As ShapeContainer)
            Me.owner = owner
        End Sub

        Public Sub AddRange(ByVal shapes() As Shape)
            For Each s As Shape In shapes
                s.Container = owner
                Items.Add(s)
            Next
        End Sub
    End Class

    Public Class ShapeContainer
        Inherits Control

        Private host As Control

        Public Sub New()
            Shapes = New ShapeCollection(Me)
            Size = Size.Empty
        End Sub

        Public ReadOnly Property Shapes As ShapeCollection

        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            MyBase.OnParentChanged(e)
            If host IsNot Nothing Then
                RemoveHandler host.Paint, AddressOf HostPaint
                RemoveHandler host.MouseClick, AddressOf HostMouseClick
                RemoveHandler host.MouseMove, AddressOf HostMouseMove
            End If
            host = Parent
            If host IsNot Nothing Then
                AddHandler host.Paint, AddressOf HostPaint
                AddHandler host.MouseClick, AddressOf HostMouseClick
                AddHandler host.MouseMove, AddressOf HostMouseMove
            End If
        End Sub

        Private Function ShapeAt(ByVal p As Point) As Shape
            For Each s As Shape In Shapes.Items
                If s.Visible AndAlso s.Bounds.Contains(p) Then Return s
            Next
            Return Nothing
        End Function

        Private Sub HostPaint(ByVal sender As Object, ByVal e As PaintEventArgs)
            For Each s As Shape In Shapes.Items
                If s.Visible Then s.Draw(e.Graphics)
            Next
        End Sub

        Private Sub HostMouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim s As Shape = ShapeAt(e.Location)
            If s IsNot Nothing Then s.RaiseClick()
        End Sub

        Private Sub HostMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim s As Shape = ShapeAt(e.Location)
            If s IsNot Nothing Then s.RaiseMouseMove(New MouseEventArgs(e.Button, e.Clicks, e.X - s.Left, e.Y - s.Top, e.Delta))
        End Sub
    End Class

End Namespace
