' Stand-in for FarPoint Spread for WinForms (FarPoint.Win.Spread.CellType), written from the editor's
' callers only. A cell type decides how a cell's value shows (text or a drawn check box, button or
' option marks), how typed text becomes a value, and whether a click edits, ticks or presses it.
' The header and corner renderers keep what the designers give them.
Imports System.Globalization

Namespace FarPoint.Win.Spread.CellType

    ''' <summary>セル型の共通部分: 値→表示文字列、入力文字列→値、描画。</summary>
    Public MustInherit Class BaseCellType
        Implements ICloneable

        Public Property AllowEditorVerticalAlign As Boolean

        Public Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function

        Friend Overridable Function Format(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return String.Empty
            Return value.ToString()
        End Function

        Friend Overridable Function Parse(ByVal text As String) As Object
            Return text
        End Function

        ''' <summary>True なら文字ではなく Paint で描く (チェックボックス・ボタン・オプション)。</summary>
        Friend Overridable ReadOnly Property Drawn As Boolean
            Get
                Return False
            End Get
        End Property

        Friend Overridable Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal value As Object, ByVal font As Font, ByVal fore As Color)
        End Sub

        Protected Shared Sub DrawText(ByVal g As Graphics, ByVal text As String, ByVal bounds As Rectangle, ByVal font As Font, ByVal fore As Color, ByVal center As Boolean)
            Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or
                If(center, TextFormatFlags.HorizontalCenter, TextFormatFlags.Left)
            If bounds.Width > 6 Then TextRenderer.DrawText(g, text, font, FpSpread.TextBounds(bounds), fore, flags)
        End Sub
    End Class

    Public Class GeneralCellType
        Inherits BaseCellType
    End Class

    Public Class TextCellType
        Inherits BaseCellType

        Public Property MaxLength As Integer
        Public Property WordWrap As Boolean
    End Class

    ''' <summary>数値セル。入力は小数桁に丸め、最小値～最大値に収める。</summary>
    Public Class NumberCellType
        Inherits BaseCellType

        Public Property DecimalPlaces As Integer
        Public Property FixedPoint As Boolean
        Public Property MinimumValue As Double = Double.MinValue
        Public Property MaximumValue As Double = Double.MaxValue
        Public Property SpinButton As Boolean
        Public Property SpinDecimalIncrement As Single
        Public Property EnableSubEditor As Boolean

        Friend Overrides Function Format(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) OrElse Not IsNumeric(value) Then Return MyBase.Format(value)
            Dim places As Integer = Math.Max(0, Math.Min(15, DecimalPlaces))
            Dim d As Double = Math.Round(CDbl(value), places)
            Return If(FixedPoint, d.ToString("F" & places.ToString()), d.ToString())
        End Function

        Friend Overrides Function Parse(ByVal text As String) As Object
            Dim d As Double
            If Not Double.TryParse(text, NumberStyles.Number, CultureInfo.CurrentCulture, d) Then Return Nothing
            d = Math.Round(d, Math.Max(0, Math.Min(15, DecimalPlaces)))
            Return Math.Min(MaximumValue, Math.Max(MinimumValue, d))
        End Function

        ''' <summary>スピン: 入力中の文字列を 1 刻み (または SpinDecimalIncrement) で上下させる。</summary>
        Friend Function Spin(ByVal text As String, ByVal direction As Integer) As String
            Dim current As Object = Parse(text)
            Dim d As Double = If(current Is Nothing, 0.0, CDbl(current))
            Dim stepSize As Double = If(SpinDecimalIncrement > 0, SpinDecimalIncrement, 1.0)
            Return Format(Math.Min(MaximumValue, Math.Max(MinimumValue, d + direction * stepSize)))
        End Function
    End Class

    ''' <summary>チェックボックス。値は Boolean。</summary>
    Public Class CheckBoxCellType
        Inherits BaseCellType

        Public Property Caption As String
        Public Property BackgroundImage As FarPoint.Win.Picture
        Public Property FocusRectangle As FarPoint.Win.FocusRectangle

        Friend Shared Function IsChecked(ByVal value As Object) As Boolean
            If TypeOf value Is Boolean Then Return CBool(value)
            Dim b As Boolean
            If TypeOf value Is String AndAlso Boolean.TryParse(CStr(value), b) Then Return b
            Return IsNumeric(value) AndAlso CDbl(value) <> 0
        End Function

        Friend Overrides Function Parse(ByVal text As String) As Object
            Return IsChecked(text)
        End Function

        Friend Overrides ReadOnly Property Drawn As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal value As Object, ByVal font As Font, ByVal fore As Color)
            Dim box As New Rectangle(bounds.X + 3, bounds.Y + (bounds.Height - 13) \ 2, 13, 13)
            ControlPaint.DrawCheckBox(g, box, If(IsChecked(value), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
            If Not String.IsNullOrEmpty(Caption) Then
                DrawText(g, Caption, Rectangle.FromLTRB(box.Right + 3, bounds.Top, bounds.Right, bounds.Bottom), font, fore, False)
            End If
        End Sub
    End Class

    ''' <summary>ボタン。押すと FpSpread.ButtonClicked。</summary>
    Public Class ButtonCellType
        Inherits BaseCellType

        Public Property Text As String
        ''' <summary>
        ''' ButtonColor2 is stored but never read. Paint draws a plain system button face with
        ''' ControlText, whereas in Spread ButtonColor2 is the second colour of the button's
        ''' gradient.
        ''' </summary>
        Public Property ButtonColor2 As Color

        Friend Overrides ReadOnly Property Drawn As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal value As Object, ByVal font As Font, ByVal fore As Color)
            Dim face As Rectangle = Rectangle.Inflate(bounds, -1, -1)
            ControlPaint.DrawButton(g, face, ButtonState.Normal)
            DrawText(g, Text, face, font, SystemColors.ControlText, True)
        End Sub
    End Class

    ''' <summary>オプション (ラジオ) の並び。値は選ばれた項目の番号、Nothing なら未選択。</summary>
    Public Class MultiOptionCellType
        Inherits BaseCellType

        Public Property Items As String() = New String() {}

        Friend Function ItemAt(ByVal x As Integer, ByVal width As Integer) As Integer
            If Items.Length = 0 OrElse width <= 0 Then Return 0
            Return Math.Max(0, Math.Min(Items.Length - 1, x * Items.Length \ width))
        End Function

        Friend Overrides Function Format(ByVal value As Object) As String
            If IsNumeric(value) AndAlso CInt(value) >= 0 AndAlso CInt(value) < Items.Length Then Return Items(CInt(value))
            Return String.Empty
        End Function

        Friend Overrides Function Parse(ByVal text As String) As Object
            Dim i As Integer = Array.IndexOf(Items, text)
            Return If(i < 0, Nothing, CObj(i))
        End Function

        Friend Overrides ReadOnly Property Drawn As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal value As Object, ByVal font As Font, ByVal fore As Color)
            If Items.Length = 0 Then Return
            Dim selected As Integer = If(IsNumeric(value), CInt(value), -1)
            Dim w As Integer = bounds.Width \ Items.Length
            For i As Integer = 0 To Items.Length - 1
                Dim part As New Rectangle(bounds.X + i * w, bounds.Y, w, bounds.Height)
                Dim textWidth As Integer = If(Items(i).Length = 0, 0, TextRenderer.MeasureText(Items(i), font).Width)
                Dim mark As New Rectangle(part.X + Math.Max(2, (part.Width - 13 - textWidth) \ 2), part.Y + (part.Height - 13) \ 2, 13, 13)
                ControlPaint.DrawRadioButton(g, mark, If(i = selected, ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                If textWidth > 0 Then DrawText(g, Items(i), Rectangle.FromLTRB(mark.Right + 2, part.Top, part.Right, part.Bottom), font, fore, False)
            Next
        End Sub
    End Class

    Public Class EnhancedColumnHeaderRenderer
        Inherits FarPoint.Win.FpButton

        Public Property WordWrap As Boolean = True
    End Class

    Public Class EnhancedRowHeaderRenderer
        Inherits FarPoint.Win.FpButton
    End Class

    Public Class EnhancedCornerRenderer
    End Class

End Namespace
