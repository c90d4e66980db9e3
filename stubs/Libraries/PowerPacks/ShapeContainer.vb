' Stand-in for the line shapes of Microsoft.VisualBasic.PowerPacks (ShapeContainer, Shape,
' LineShape), written from the three designers that use them (frmWizard, uctlRange, uctlVolume).
' The container fills its parent and paints each of its lines in the line's colour. The lines keep
' the designer's coordinates; they are drawn scaled with the form's automatic scaling, and a line
' anchored to the right or bottom follows that edge when the container is resized.

Namespace Microsoft.VisualBasic.PowerPacks

    ''' <summary>図形の共通部分。</summary>
    Public MustInherit Class Shape
        Public Property Name As String
        Public Property Enabled As Boolean = True
        Public Property Anchor As AnchorStyles = AnchorStyles.Top Or AnchorStyles.Left
        Public Property BorderColor As Color = SystemColors.WindowText
        Public Property SelectionColor As Color = SystemColors.Highlight

        ''' <summary>scale は自動スケーリングの倍率、grow は設計時の大きさからの増分。</summary>
        Friend MustOverride Sub Paint(ByVal g As Graphics, ByVal scale As SizeF, ByVal grow As SizeF)

        ' 片側だけに固定された座標は、その辺について動く。
        Protected Function Place(ByVal value As Integer, ByVal scale As Single, ByVal grow As Single, ByVal near As AnchorStyles, ByVal far As AnchorStyles) As Single
            Dim moves As Boolean = (Anchor And far) <> 0 AndAlso (Anchor And near) = 0
            Return value * scale + If(moves, grow, 0)
        End Function
    End Class

    Public Class LineShape
        Inherits Shape

        Public Property X1 As Integer
        Public Property Y1 As Integer
        Public Property X2 As Integer
        Public Property Y2 As Integer

        Friend Overrides Sub Paint(ByVal g As Graphics, ByVal scale As SizeF, ByVal grow As SizeF)
            ' 終点 (X2, Y2) は、両側に固定されていれば伸び縮みする辺についても動く。
            Dim x2Moves As Boolean = (Anchor And AnchorStyles.Right) <> 0
            Dim y2Moves As Boolean = (Anchor And AnchorStyles.Bottom) <> 0
            Using pen As New Pen(BorderColor)
                g.DrawLine(pen, Place(X1, scale.Width, grow.Width, AnchorStyles.Left, AnchorStyles.Right),
                           Place(Y1, scale.Height, grow.Height, AnchorStyles.Top, AnchorStyles.Bottom),
                           X2 * scale.Width + If(x2Moves, grow.Width, 0), Y2 * scale.Height + If(y2Moves, grow.Height, 0))
            End Using
        End Sub
    End Class

    Public Class ShapeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Shape)

        Private ReadOnly _owner As Control

        Friend Sub New(ByVal owner As Control)
            _owner = owner
        End Sub

        Public Sub AddRange(ByVal shapes As Shape())
            For Each s As Shape In shapes
                Add(s)
            Next
            _owner.Invalidate()
        End Sub
    End Class

    ''' <summary>親いっぱいに広がり、持っている図形を描く。</summary>
    Public Class ShapeContainer
        Inherits Control

        Private _designSize As Size
        Private _scale As New SizeF(1, 1)

        Public ReadOnly Property Shapes As ShapeCollection

        Public Sub New()
            Shapes = New ShapeCollection(Me)
            Dock = DockStyle.Fill
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            If _designSize.IsEmpty Then _designSize = Size
        End Sub

        Protected Overrides Sub ScaleControl(ByVal factor As SizeF, ByVal specified As BoundsSpecified)
            MyBase.ScaleControl(factor, specified)
            _scale = New SizeF(_scale.Width * factor.Width, _scale.Height * factor.Height)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim grow As New SizeF(Width - _designSize.Width * _scale.Width, Height - _designSize.Height * _scale.Height)
            For Each s As Shape In Shapes
                s.Paint(e.Graphics, _scale, grow)
            Next
        End Sub
    End Class

End Namespace
