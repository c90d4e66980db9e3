' Stand-in for FarPoint Spread for WinForms: the small types around the grid (enumerations, styles,
' skins, renderers, scroll-bar and input-map settings, event arguments, and the FarPoint.Win
' check box / button / picture), written from the editor's callers only. Style, skin and renderer objects
' keep what the designers give them; FpSpread applies their colours where the grid can.

Namespace FarPoint.Win

    ''' <summary>チェックボックス型セルの編集コントロール。</summary>
    Public Class FpCheckBox
        Inherits CheckBox

        Public Event CheckChanged As EventHandler

        Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
            MyBase.OnCheckedChanged(e)
            RaiseEvent CheckChanged(Me, e)
        End Sub
    End Class

    ''' <summary>見出しレンダラの共通部分 (文字の向き・色・フォント)。</summary>
    Public Class FpButton
        Public Property Name As String
        Public Property TextRotationAngle As Double
        Public Property PictureZoomEffect As Boolean
        Public Property ZoomFactor As Single = 1.0F
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property RightToLeft As RightToLeft
    End Class

    Public Class Picture
        Friend ReadOnly Image As Image

        ''' <summary>
        ''' Only the image is kept in this stub; the render style, back colour, transparency and
        ''' both alignments are ignored, unlike FarPoint's Picture, which uses them when it draws
        ''' the image.
        ''' </summary>
        Public Sub New(ByVal image As Image, ByVal style As RenderStyle, ByVal backColor As Color, ByVal transparency As Integer,
                       ByVal alignH As HorizontalAlignment, ByVal alignV As VerticalAlignment)
            Me.Image = image
        End Sub
    End Class

    Public Enum VisualStyles
        Auto
    End Enum

    Public Enum FocusRectangle
        None
    End Enum

    Public Enum RenderStyle
        Normal
    End Enum

    Public Enum HorizontalAlignment
        Left
    End Enum

    Public Enum VerticalAlignment
        Top
    End Enum

End Namespace

Namespace FarPoint.Win.Spread.Model

    ''' <summary>選択範囲。Row / Column が -1 なら全行 / 全列。</summary>
    Public Class CellRange
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property RowCount As Integer
        Public ReadOnly Property ColumnCount As Integer

        ''' <summary>
        ''' The constructor is Friend here, so only code inside this assembly can build a range,
        ''' whereas FarPoint's CellRange has a public constructor with these four arguments.
        ''' </summary>
        Friend Sub New(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            Me.Row = row
            Me.Column = column
            Me.RowCount = rowCount
            Me.ColumnCount = columnCount
        End Sub

        Friend Function HasRow(ByVal r As Integer) As Boolean
            Return Row = -1 OrElse (r >= Row AndAlso r < Row + RowCount)
        End Function

        Friend Function Contains(ByVal r As Integer, ByVal c As Integer) As Boolean
            Return HasRow(r) AndAlso (Column = -1 OrElse (c >= Column AndAlso c < Column + ColumnCount))
        End Function

        Public Overrides Function ToString() As String
            Return String.Format("{0},{1},{2},{3}", Row, Column, RowCount, ColumnCount)
        End Function
    End Class

    Public Enum ReferenceStyle
        A1
        R1C1
        [Default]
    End Enum

    Public Enum SelectionPolicy
        [Single]
        MultiRange
    End Enum

    ''' <summary>0 (未設定) はセル単位。</summary>
    Public Enum SelectionUnit
        Row = 1
    End Enum

End Namespace

Namespace FarPoint.Win.Spread

    Public Enum CellHorizontalAlignment
        General
        Center
        Right
    End Enum

    Public Enum CellVerticalAlignment
        General
        Center
    End Enum

    Public Enum ScrollBarPolicy
        AsNeeded
        Always
        Never
    End Enum

    Public Enum SplitBoxPolicy
        Never
    End Enum

    ''' <summary>0 (未設定) はセルを型どおりに編集できる通常の表。選択系の 2 つは編集しない一覧。</summary>
    Public Enum OperationMode
        SingleSelect = 1
        MultiSelect
        RowMode
    End Enum

    Public Enum CursorType
        Normal
        LockedCell
        ColumnResize
        ActiveCell
        SelectedCells
        DragDropArea
        DefaultArrow
        Cell
    End Enum

    Public Enum InputMapMode
        WhenAncestorOfFocused
    End Enum

    Public Enum TabStripButtonPolicy
        Never
    End Enum

    Public Enum SelectionStyles
        SelectionColors
    End Enum

    Public Enum GridLineType
        None
    End Enum

    Public Enum SpreadActions
        None
        MoveToNextRow
        MoveToPreviousRow
    End Enum

    ''' <summary>名前付きスタイル。シート・見出し・スキンの既定の見た目。</summary>
    Public Class NamedStyle
        Friend ReadOnly Name As String
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment
        Public Property NoteIndicatorColor As Color
        Public Property Renderer As Object
        Public Property CellType As Global.FarPoint.Win.Spread.CellType.BaseCellType
        Public Property VisualStyles As Global.FarPoint.Win.VisualStyles
        Public Property Parent As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class NamedStyleCollection
        Inherits List(Of NamedStyle)
    End Class

    Public Class SpreadSkin
        Public Property Name As String
        Public Property DefaultStyle As NamedStyle
        Public Property ColumnHeaderDefaultStyle As NamedStyle
        Public Property RowHeaderDefaultStyle As NamedStyle
        Public Property ColumnFooterDefaultStyle As NamedStyle
        Public Property CornerDefaultStyle As NamedStyle
        Public Property FocusRenderer As Object
        Public Property InterfaceRenderer As Object
        Public Property ScrollBarRenderer As Object
        Public Property SelectionRenderer As Object
    End Class

    Public Class EnhancedInterfaceRenderer
        Public Property GrayAreaColor As Color
        Public Property ScrollBoxBackgroundColor As Color
        Public Property SheetTabLowerActiveColor As Color
        Public Property SheetTabLowerNormalColor As Color
        Public Property SheetTabUpperActiveColor As Color
        Public Property SheetTabUpperNormalColor As Color
        Public Property TabStripBackgroundColor As Color
    End Class

    Public Class EnhancedFocusIndicatorRenderer
    End Class

    Public Class DefaultFocusIndicatorRenderer
        Friend ReadOnly Thickness As Integer = 1

        Public Sub New()
        End Sub

        Public Sub New(ByVal thickness As Integer)
            Me.Thickness = thickness
        End Sub
    End Class

    Public Class DefaultSelectionRenderer
    End Class

    Public Class EnhancedScrollBarRenderer
    End Class

    Public Class FpScrollBarButtonCollection
        Friend ReadOnly Buttons As String

        Public Sub New(ByVal buttons As String)
            Me.Buttons = buttons
        End Sub
    End Class

    ''' <summary>FpSpread のスクロールバーの設定 (ボタン構成・描画・名前・タブ順)。</summary>
    Public Class ScrollBarSettings
        Public Property Buttons As FpScrollBarButtonCollection
        Public Property Renderer As Object
        Public Property Name As String
        Public Property TabIndex As Integer
    End Class

    Public Class TabStrip
        Public Property ButtonPolicy As TabStripButtonPolicy
    End Class

    Public Class GridLine
        Friend ReadOnly LineType As GridLineType

        Public Sub New(ByVal type As GridLineType)
            LineType = type
        End Sub
    End Class

    Public Class Keystroke
        Friend ReadOnly KeyData As Keys

        Public Sub New(ByVal key As Keys, ByVal modifiers As Keys)
            KeyData = key Or modifiers
        End Sub
    End Class

    ''' <summary>キー → 動作の対応。FpSpread はフォーカスが自分かその子にあるときに引く。</summary>
    Public Class InputMap
        Private ReadOnly _map As New Dictionary(Of Keys, SpreadActions)

        Public Sub Put(ByVal key As Keystroke, ByVal action As SpreadActions)
            _map(key.KeyData) = action
        End Sub

        Friend Function TryGet(ByVal keyData As Keys, ByRef action As SpreadActions) As Boolean
            Return _map.TryGetValue(keyData, action)
        End Function
    End Class

    Public Class EditorNotifyEventArgs
        Inherits EventArgs

        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer

        Friend Sub New(ByVal row As Integer, ByVal column As Integer)
            Me.Row = row
            Me.Column = column
        End Sub
    End Class

    ''' <summary>
    ''' Only the row is carried in this stub, unlike FarPoint's CellClickEventArgs, which also
    ''' reports the column, the mouse button and the click position.
    ''' </summary>
    Public Class CellClickEventArgs
        Inherits EventArgs

        Public ReadOnly Property Row As Integer

        Friend Sub New(ByVal row As Integer)
            Me.Row = row
        End Sub
    End Class

    ''' <summary>
    ''' This stub carries no data, unlike FarPoint's SelectionChangedEventArgs, which exposes the
    ''' changed cell range.
    ''' </summary>
    Public Class SelectionChangedEventArgs
        Inherits EventArgs
    End Class

End Namespace
