' Stand-in for the Visual Basic Power Packs (Microsoft.VisualBasic.PowerPacks), which can't be had
' here: only the members that ZalsaZa's designer and code call. A ShapeContainer draws its lines,
' and draws them again when a line changes.

Public MustInherit Class Shape
    Friend Container As ShapeContainer

    Public Property Name As String
    Public Property Anchor As AnchorStyles
    Public Property Enabled As Boolean = True

    Protected Sub Redraw()
        If Container IsNot Nothing Then Container.Invalidate()
    End Sub

    Friend MustOverride Sub Draw(ByVal g As Graphics)
End Class

Public Class LineShape
    Inherits Shape

    Private _X1, _X2, _Y1, _Y2 As Integer
    Private _BorderWidth As Integer = 1

    Public Property X1 As Integer
        Get
            Return _X1
        End Get
        Set(value As Integer)
            _X1 = value
            Redraw()
        End Set
    End Property

    Public Property X2 As Integer
        Get
            Return _X2
        End Get
        Set(value As Integer)
            _X2 = value
            Redraw()
        End Set
    End Property

    Public Property Y1 As Integer
        Get
            Return _Y1
        End Get
        Set(value As Integer)
            _Y1 = value
            Redraw()
        End Set
    End Property

    Public Property Y2 As Integer
        Get
            Return _Y2
        End Get
        Set(value As Integer)
            _Y2 = value
            Redraw()
        End Set
    End Property

    Public Property BorderWidth As Integer
        Get
            Return _BorderWidth
        End Get
        Set(value As Integer)
            _BorderWidth = value
            Redraw()
        End Set
    End Property

    Friend Overrides Sub Draw(ByVal g As Graphics)
        ' Lines always draw in black here, and the stub has no BorderColor, unlike Power Packs,
        ' where a LineShape draws with its BorderColor.
        Using linePen As New Pen(Color.Black, _BorderWidth)
            g.DrawLine(linePen, _X1, _Y1, _X2, _Y2)
        End Using
    End Sub
End Class

Public Class ShapeCollection
    Private ReadOnly Owner As ShapeContainer
    Friend ReadOnly Items As New List(Of Shape)

    Friend Sub New(ByVal container As ShapeContainer)
        Owner = container
    End Sub

    Public Sub AddRange(ByVal shapes As Shape())
        For Each s As Shape In shapes
            s.Container = Owner
            Items.Add(s)
        Next
        Owner.Invalidate()
    End Sub
End Class

Public Class ShapeContainer
    Inherits UserControl

    Public ReadOnly Property Shapes As ShapeCollection

    Public Sub New()
        Shapes = New ShapeCollection(Me)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        For Each s As Shape In Shapes.Items
            s.Draw(e.Graphics)
        Next
    End Sub
End Class
