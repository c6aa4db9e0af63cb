' Stand-in for Visual Basic PowerPacks (ShapeContainer, Shape, LineShape), which is not to be had
' here. The container takes no room of its own: it draws its lines on the parent control, so the
' lines never cover the controls beside them.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
        Public Property Name As String
        Public Property Visible As Boolean = True
        Friend Container As ShapeContainer
        Friend MustOverride Sub Draw(g As Graphics)
    End Class

    Public Class LineShape
        Inherits Shape
        Private _x1, _x2, _y1, _y2 As Integer
        Public Property X1 As Integer
            Get
                Return _x1
            End Get
            Set(value As Integer)
                _x1 = value
            End Set
        End Property
        Public Property X2 As Integer
            Get
                Return _x2
            End Get
            Set(value As Integer)
                _x2 = value
            End Set
        End Property
        Public Property Y1 As Integer
            Get
                Return _y1
            End Get
            Set(value As Integer)
                _y1 = value
            End Set
        End Property
        Public Property Y2 As Integer
            Get
                Return _y2
            End Get
            Set(value As Integer)
                _y2 = value
            End Set
        End Property
        Friend Overrides Sub Draw(g As Graphics)
            ' Every line is drawn with the one-pixel ControlText system pen, unlike the PowerPacks
            ' LineShape, which draws with its own border colour, width and style; this stub has
            ' none of those.
            g.DrawLine(SystemPens.ControlText, _x1, _y1, _x2, _y2)
        End Sub
    End Class

    Public Class ShapeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Shape)
        Private ReadOnly Owner As ShapeContainer
        Friend Sub New(owner As ShapeContainer)
            Me.Owner = owner
        End Sub
        Public Sub AddRange(shapes As Shape())
            For Each s As Shape In shapes
                Add(s)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As Shape)
            item.Container = Owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    ''' <summary>Holds shapes; a zero-size control that paints them on its parent.</summary>
    Public Class ShapeContainer
        Inherits Control
        Public ReadOnly Property Shapes As ShapeCollection
        Private Host As Control

        Public Sub New()
            Shapes = New ShapeCollection(Me)
        End Sub

        Protected Overrides Sub SetBoundsCore(x As Integer, y As Integer, width As Integer, height As Integer, specified As BoundsSpecified)
            MyBase.SetBoundsCore(x, y, 0, 0, specified)
        End Sub

        Protected Overrides Sub OnParentChanged(e As EventArgs)
            If Host IsNot Nothing Then RemoveHandler Host.Paint, AddressOf PaintShapes
            Host = Parent
            If Host IsNot Nothing Then AddHandler Host.Paint, AddressOf PaintShapes
            MyBase.OnParentChanged(e)
        End Sub

        Private Sub PaintShapes(sender As Object, e As PaintEventArgs)
            For Each s As Shape In Shapes
                If s.Visible Then s.Draw(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
