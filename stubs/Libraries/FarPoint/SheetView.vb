' Stand-in for FarPoint Spread for WinForms (FarPoint.Win.Spread): the sheet, written from the editor's
' callers only. A SheetView holds rows, columns and cell values, or binds them to a DataTable /
' DataView (each column reads and writes the field named by its DataField; other columns keep
' their own values), and keeps the active cell and the selected ranges. FpSpread shows it.
Imports System.ComponentModel
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread

    Public Class SheetView
        Implements ISupportInitialize

        Friend Const DefaultRowHeight As Single = 20
        Private Shared ReadOnly GeneralType As New GeneralCellType

        Friend Owner As FpSpread
        Friend ReadOnly ColumnList As New List(Of Column)
        Friend ReadOnly RowList As New List(Of Row)
        Friend ReadOnly SelectionList As New List(Of CellRange)
        Friend CustomHeights As Boolean
        Private _dataSource As Object
        Private _view As DataView
        Private _activeRow, _activeColumn As Integer
        Private _initializing As Integer

        Public ReadOnly Property Columns As Columns
        Public ReadOnly Property Rows As Rows
        Public ReadOnly Property Cells As Cells
        Public Property ColumnHeader As ColumnHeader
        Public Property RowHeader As RowHeader
        Public Property ColumnFooter As SheetArea
        Public Property FilterBar As SheetArea
        Public Property SheetCornerStyle As NamedStyle
        Public Property DefaultStyle As NamedStyle
        Public Property AlternatingRows As AlternatingRows

        Public Property SheetName As String
        Public Property ReferenceStyle As ReferenceStyle
        Public Property RestrictColumns As Boolean
        Public Property RestrictRows As Boolean
        Public Property OperationMode As OperationMode
        Public Property SelectionPolicy As SelectionPolicy
        Public Property SelectionUnit As SelectionUnit
        Public Property SelectionStyle As SelectionStyles
        Public Property SelectionBackColor As Color
        Public Property SelectionForeColor As Color
        Public Property GrayAreaBackColor As Color
        Public Property NullBackColor As Color
        Public Property RangeGroupBackgroundColor As Color
        Public Property HorizontalGridLine As GridLine
        Public Property VerticalGridLine As GridLine
        Public Property AutoGenerateColumns As Boolean
        Public Property DataAutoHeadings As Boolean
        Public Property DataAutoCellTypes As Boolean
        Public Property DataAutoSizeColumns As Boolean

        Public Sub New()
            Columns = New Columns(Me, ColumnList)
            Rows = New Rows(Me, RowList)
            Cells = New Cells(Function(r, c) CellAt(r, c))
            Reset()
        End Sub

        ''' <summary>空のシート (0 行 0 列、バインドなし、既定の見た目) に戻す。</summary>
        Public Sub Reset()
            ColumnList.Clear()
            RowList.Clear()
            SelectionList.Clear()
            _dataSource = Nothing
            _view = Nothing
            _activeRow = -1
            _activeColumn = -1
            CustomHeights = False
            ColumnHeader = New ColumnHeader(Me)
            RowHeader = New RowHeader(Me)
            ColumnFooter = New SheetArea()
            FilterBar = New SheetArea()
            SheetCornerStyle = New NamedStyle()
            DefaultStyle = New NamedStyle()
            AlternatingRows = New AlternatingRows()
            SelectionBackColor = SystemColors.Highlight
            SelectionForeColor = SystemColors.HighlightText
            GrayAreaBackColor = SystemColors.ControlDark
            HorizontalGridLine = Nothing
            VerticalGridLine = Nothing
            OperationMode = 0
            SelectionUnit = 0
            AutoGenerateColumns = True
            DataAutoHeadings = True
            DataAutoCellTypes = True
            DataAutoSizeColumns = True
            Changed(True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing -= 1
            Changed(True)
        End Sub

        ''' <summary>表示に知らせる。layout は行・列の数や幅などが変わったとき。</summary>
        Friend Sub Changed(ByVal layout As Boolean)
            If _initializing = 0 AndAlso Owner IsNot Nothing Then Owner.SheetChanged(Me, layout)
        End Sub

#Region "行・列"

        Public Property RowCount As Integer
            Get
                Return RowList.Count
            End Get
            Set(ByVal value As Integer)
                Unbind(value)
                If value < RowList.Count Then RowList.RemoveRange(value, RowList.Count - value)
                While RowList.Count < value
                    RowList.Add(New Row(Me))
                End While
                If value = 0 Then
                    SelectionList.Clear()
                    _activeRow = -1
                    _activeColumn = -1
                End If
                Changed(True)
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return ColumnList.Count
            End Get
            Set(ByVal value As Integer)
                If value < ColumnList.Count Then
                    ColumnList.RemoveRange(value, ColumnList.Count - value)
                    For Each r As Row In RowList
                        For Each c As Integer In r.CellMap.Keys.Where(Function(k) k >= value).ToList()
                            r.CellMap.Remove(c)
                        Next
                    Next
                End If
                While ColumnList.Count < value
                    ColumnList.Add(New Column(Me))
                End While
                Changed(True)
            End Set
        End Property

        Public Property ColumnHeaderVisible As Boolean
            Get
                Return ColumnHeader.Visible
            End Get
            Set(ByVal value As Boolean)
                ColumnHeader.Visible = value
            End Set
        End Property

        Public Property RowHeaderVisible As Boolean
            Get
                Return RowHeader.Visible
            End Get
            Set(ByVal value As Boolean)
                RowHeader.Visible = value
            End Set
        End Property

        Public Sub AddRows(ByVal row As Integer, ByVal count As Integer)
            For i As Integer = 0 To count - 1
                RowList.Insert(row, New Row(Me))
            Next
            Changed(True)
        End Sub

        Public Sub SetRowHeight(ByVal row As Integer, ByVal height As Integer)
            RowList(row).Height = height
        End Sub

        ''' <summary>列の全セルの表示が収まる幅。</summary>
        Public Function GetPreferredColumnWidth(ByVal column As Integer) As Single
            Dim width As Integer = 0
            For r As Integer = 0 To RowList.Count - 1
                width = Math.Max(width, TextRenderer.MeasureText(DisplayText(r, column), OwnerFont).Width)
            Next
            If TypeOf ColumnList(column).CellType Is CheckBoxCellType Then width += 19
            Return width + 6
        End Function

        Friend Function PreferredHeight(ByVal row As Row) As Single
            Dim r As Integer = RowList.IndexOf(row)
            Dim height As Integer = OwnerFont.Height
            For c As Integer = 0 To ColumnList.Count - 1
                If ColumnList(c).Visible Then
                    Dim text As String = DisplayText(r, c)
                    If text.Length > 0 Then
                        height = Math.Max(height, TextRenderer.MeasureText(text, OwnerFont, New Size(Math.Max(1, CInt(ColumnList(c).Width) - 4), 0),
                                                                      TextFormatFlags.WordBreak).Height)
                    End If
                End If
            Next
            Return height + 6
        End Function

        Private ReadOnly Property OwnerFont As Font
            Get
                Return If(Owner IsNot Nothing, Owner.Font, Control.DefaultFont)
            End Get
        End Property

#End Region

#Region "セルの値"

        Friend Function CellAt(ByVal row As Integer, ByVal column As Integer) As Cell
            Dim r As Row = RowList(row)
            If column < 0 OrElse column >= ColumnList.Count Then Throw New ArgumentOutOfRangeException("column")
            Dim cell As Cell = Nothing
            If Not r.CellMap.TryGetValue(column, cell) Then
                cell = New Cell(Me, r, column)
                r.CellMap(column) = cell
            End If
            Return cell
        End Function

        Private Function PeekCell(ByVal row As Integer, ByVal column As Integer) As Cell
            Dim cell As Cell = Nothing
            RowList(row).CellMap.TryGetValue(column, cell)
            Return cell
        End Function

        ''' <summary>この行のこの列がバインドされている項目名。なければ Nothing。</summary>
        Friend Function BoundField(ByVal row As Row, ByVal column As Integer) As String
            If row.Data Is Nothing OrElse row.Data.RowState = DataRowState.Deleted OrElse row.Data.RowState = DataRowState.Detached Then Return Nothing
            Dim field As String = ColumnList(column).DataField
            If String.IsNullOrEmpty(field) OrElse Not row.Data.Table.Columns.Contains(field) Then Return Nothing
            Return field
        End Function

        Public Function GetValue(ByVal row As Integer, ByVal column As Integer) As Object
            Return CellAt(row, column).Value
        End Function

        Public Sub SetValue(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
            CellAt(row, column).Value = value
        End Sub

        ''' <summary>セル型で書式化した表示文字列。</summary>
        Public Function GetText(ByVal row As Integer, ByVal column As Integer) As String
            Dim cell As Cell = CellAt(row, column)
            Dim value As Object = cell.Value
            Dim type As BaseCellType = GetCellType(row, column)
            If cell.ParseFormatString IsNot Nothing AndAlso TypeOf value Is IFormattable AndAlso TypeOf type Is GeneralCellType Then
                Return DirectCast(value, IFormattable).ToString(cell.ParseFormatString, cell.ParseFormatInfo)
            End If
            Return type.Format(value)
        End Function

        ''' <summary>文字列をセル型で値にして入れる。</summary>
        Public Sub SetText(ByVal row As Integer, ByVal column As Integer, ByVal text As String)
            SetValue(row, column, GetCellType(row, column).Parse(text))
        End Sub

        ''' <summary>セル → 列 → シート既定の順に決まるセル型。</summary>
        Public Function GetCellType(ByVal row As Integer, ByVal column As Integer) As BaseCellType
            Dim cell As Cell = PeekCell(row, column)
            If cell IsNot Nothing AndAlso cell.CellType IsNot Nothing Then Return cell.CellType
            If ColumnList(column).CellType IsNot Nothing Then Return ColumnList(column).CellType
            Return If(DefaultStyle.CellType, GeneralType)
        End Function

        ''' <summary>画面に書く文字 (チェックボックスは見出し、ボタンはその文字)。</summary>
        Friend Function DisplayText(ByVal row As Integer, ByVal column As Integer) As String
            Dim type As BaseCellType = GetCellType(row, column)
            If TypeOf type Is CheckBoxCellType Then Return If(DirectCast(type, CheckBoxCellType).Caption, "")
            If TypeOf type Is ButtonCellType Then Return If(DirectCast(type, ButtonCellType).Text, "")
            Return GetText(row, column)
        End Function

        Friend Function IsLocked(ByVal row As Integer, ByVal column As Integer) As Boolean
            Return ColumnList(column).Locked OrElse RowList(row).Locked
        End Function

#End Region

#Region "データバインド"

        ''' <summary>DataTable か DataView。行はその並びで、列は DataField の項目を読み書きする。</summary>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(ByVal value As Object)
                Dim table As DataTable = TryCast(value, DataTable)
                _view = If(TryCast(value, DataView), If(table Is Nothing, Nothing, New DataView(table)))
                _dataSource = If(_view Is Nothing, Nothing, value)
                RowList.Clear()
                SelectionList.Clear()
                _activeRow = -1
                _activeColumn = -1
                If _view IsNot Nothing Then
                    If AutoGenerateColumns Then GenerateColumns(_view.Table)
                    For Each item As DataRowView In _view
                        RowList.Add(New Row(Me) With {.Data = item.Row})
                    Next
                End If
                Changed(True)
            End Set
        End Property

        ' 列を表の項目に合わせる。すでにある列の幅・表示・セル型・見出しはそのまま使う。
        Private Sub GenerateColumns(ByVal table As DataTable)
            ColumnCount = table.Columns.Count
            For i As Integer = 0 To table.Columns.Count - 1
                Dim column As Column = ColumnList(i)
                column.DataField = table.Columns(i).ColumnName
                If DataAutoHeadings AndAlso String.IsNullOrEmpty(column.Label) Then column.Label = table.Columns(i).ColumnName
                If DataAutoCellTypes AndAlso column.CellType Is Nothing AndAlso table.Columns(i).DataType Is GetType(Boolean) Then
                    column.CellType = New CheckBoxCellType()
                End If
            Next
        End Sub

        ''' <summary>表示している DataView。newView なら同じ並び・絞り込みの別の DataView。</summary>
        Public Function GetDataView(ByVal newView As Boolean) As DataView
            If _view Is Nothing OrElse Not newView Then Return _view
            Return New DataView(_view.Table, _view.RowFilter, _view.Sort, _view.RowStateFilter)
        End Function

        ' 行数を変えるとバインドを外す。残る行のバインド値は各セルの値として残す (元の表には触れない)。
        Private Sub Unbind(ByVal keepRows As Integer)
            If _view Is Nothing Then Return
            For r As Integer = 0 To Math.Min(keepRows, RowList.Count) - 1
                For c As Integer = 0 To ColumnList.Count - 1
                    If BoundField(RowList(r), c) IsNot Nothing Then CellAt(r, c).Keep()
                Next
                RowList(r).Data = Nothing
            Next
            _view = Nothing
            _dataSource = Nothing
        End Sub

        ''' <summary>見出しクリックでの並べ替え (バインド時)。行ごとの非バインド値は行について動く。</summary>
        Friend Sub SortBy(ByVal column As Integer)
            Dim field As String = ColumnList(column).DataField
            If _view Is Nothing OrElse String.IsNullOrEmpty(field) OrElse Not _view.Table.Columns.Contains(field) Then Return
            Dim ascending As String = "[" & field & "]"
            _view.Sort = If(_view.Sort = ascending, ascending & " DESC", ascending)
            Dim byData As Dictionary(Of DataRow, Row) = RowList.Where(Function(r) r.Data IsNot Nothing).ToDictionary(Function(r) r.Data)
            Dim unbound As List(Of Row) = RowList.Where(Function(r) r.Data Is Nothing).ToList()
            RowList.Clear()
            For Each item As DataRowView In _view
                RowList.Add(byData(item.Row))
            Next
            RowList.AddRange(unbound)
            Changed(True)
        End Sub

#End Region

#Region "アクティブセルと選択"

        Public ReadOnly Property ActiveRowIndex As Integer
            Get
                Return Math.Min(_activeRow, RowList.Count - 1)
            End Get
        End Property

        Public ReadOnly Property ActiveColumnIndex As Integer
            Get
                Return Math.Min(_activeColumn, ColumnList.Count - 1)
            End Get
        End Property

        Public ReadOnly Property ActiveRow As Row
            Get
                Return If(ActiveRowIndex < 0, Nothing, RowList(ActiveRowIndex))
            End Get
        End Property

        Public Sub SetActiveCell(ByVal row As Integer, ByVal column As Integer)
            _activeRow = row
            _activeColumn = column
            Changed(False)
        End Sub

        ''' <summary>範囲を選択に加える。-1 の行・列は全行・全列。</summary>
        Public Sub AddSelection(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            SelectionList.Add(New CellRange(row, column, rowCount, columnCount))
            Changed(False)
        End Sub

        Public Sub ClearSelection()
            SelectionList.Clear()
            Changed(False)
        End Sub

        Public ReadOnly Property SelectionCount As Integer
            Get
                Return SelectionList.Count
            End Get
        End Property

        Public Function GetSelections() As CellRange()
            Return SelectionList.ToArray()
        End Function

        Friend Function IsSelected(ByVal row As Integer, ByVal column As Integer) As Boolean
            Return SelectionList.Exists(Function(range) range.Contains(row, column))
        End Function

        ''' <summary>1 行を選択から外す。残る選択行は 1 行ずつの範囲にする。</summary>
        Friend Sub DeselectRow(ByVal row As Integer)
            Dim keep As List(Of Integer) = Enumerable.Range(0, RowList.Count).Where(
                Function(r) r <> row AndAlso SelectionList.Exists(Function(range) range.HasRow(r))).ToList()
            SelectionList.Clear()
            For Each r As Integer In keep
                SelectionList.Add(New CellRange(r, -1, 1, -1))
            Next
        End Sub

#End Region

    End Class

    ''' <summary>見出し・フッターなど、既定のスタイルだけを持つ領域。</summary>
    Public Class SheetArea
        Public Property DefaultStyle As New NamedStyle()
    End Class

    Public Class ColumnHeader
        Inherits SheetArea

        Private ReadOnly _sheet As SheetView
        Private _visible As Boolean = True
        Friend ReadOnly HeaderCells As New Dictionary(Of Integer, Cell)
        Public ReadOnly Property Cells As Cells
        Public ReadOnly Property Rows As Rows

        Friend Sub New(ByVal sheet As SheetView)
            _sheet = sheet
            Cells = New Cells(AddressOf HeaderCell)
            ' The column header always has exactly one row in this stub, and setting Count on its
            ' Rows (or calling Clear) changes the sheet's own RowCount; in Spread the column
            ' header keeps its own row count, separate from the sheet's data rows.
            Rows = New Rows(sheet, New List(Of Row) From {New Row(sheet)})
        End Sub

        ''' <summary>見出しの列はシートの列と同じもの (Label が見出しの文字)。</summary>
        Public ReadOnly Property Columns As Columns
            Get
                Return _sheet.Columns
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                _sheet.Changed(True)
            End Set
        End Property

        Private Function HeaderCell(ByVal row As Integer, ByVal column As Integer) As Cell
            ' The row argument is ignored, so every header row gives the same cell for a column.
            ' Its Value reads and writes that column's Label. In Spread each column-header row has
            ' its own cells.
            If Not HeaderCells.ContainsKey(column) Then HeaderCells(column) = New Cell(_sheet, Nothing, column)
            Return HeaderCells(column)
        End Function
    End Class

    Public Class RowHeader
        Inherits SheetArea

        Private ReadOnly _sheet As SheetView
        Private _visible As Boolean = True
        ''' <summary>
        ''' The row header's Columns has no sheet and starts empty, so setting its Count or calling
        ''' Clear throws NullReferenceException here; in Spread these change how many row-header
        ''' columns are shown.
        ''' </summary>
        Public ReadOnly Property Columns As New Columns(Nothing, New List(Of Column))

        Friend Sub New(ByVal sheet As SheetView)
            _sheet = sheet
        End Sub

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                _sheet.Changed(True)
            End Set
        End Property
    End Class

    Public Class Columns
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _list As List(Of Column)

        ''' <summary>新しい列の既定 (行見出しの列で使う)。</summary>
        Public ReadOnly Property [Default] As Column

        Friend Sub New(ByVal sheet As SheetView, ByVal list As List(Of Column))
            _sheet = sheet
            _list = list
            [Default] = New Column(sheet)
        End Sub

        Default Public ReadOnly Property Item(ByVal column As Integer) As Column
            Get
                Return _list(column)
            End Get
        End Property

        Public Function [Get](ByVal column As Integer) As Column
            Return _list(column)
        End Function

        Public Property Count As Integer
            Get
                Return _list.Count
            End Get
            Set(ByVal value As Integer)
                _sheet.ColumnCount = value
            End Set
        End Property

        Public Sub Clear()
            _sheet.ColumnCount = 0
        End Sub
    End Class

    Public Class Column
        Private ReadOnly _sheet As SheetView
        Private _visible As Boolean = True
        Private _width As Single = 60
        Private _label As String = String.Empty
        Private _cellType As BaseCellType

        Friend Sub New(ByVal sheet As SheetView)
            _sheet = sheet
        End Sub

        Public Property DataField As String
        Public Property Locked As Boolean
        Public Property AllowAutoSort As Boolean
        Public Property Resizable As Boolean = True
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property BackColor As Color

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property

        Public Property Width As Single
            Get
                Return _width
            End Get
            Set(ByVal value As Single)
                _width = value
                Changed()
            End Set
        End Property

        Public Property Label As String
            Get
                Return _label
            End Get
            Set(ByVal value As String)
                _label = If(value, String.Empty)
                Changed()
            End Set
        End Property

        Public Property CellType As BaseCellType
            Get
                Return _cellType
            End Get
            Set(ByVal value As BaseCellType)
                _cellType = value
                Changed()
            End Set
        End Property

        Private Sub Changed()
            If _sheet IsNot Nothing Then _sheet.Changed(True)
        End Sub
    End Class

    Public Class Rows
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _list As List(Of Row)

        Friend Sub New(ByVal sheet As SheetView, ByVal list As List(Of Row))
            _sheet = sheet
            _list = list
        End Sub

        Default Public ReadOnly Property Item(ByVal row As Integer) As Row
            Get
                Return _list(row)
            End Get
        End Property

        Public Function [Get](ByVal row As Integer) As Row
            Return _list(row)
        End Function

        Public Property Count As Integer
            Get
                Return _list.Count
            End Get
            Set(ByVal value As Integer)
                _sheet.RowCount = value
            End Set
        End Property

        Public Sub Clear()
            _sheet.RowCount = 0
        End Sub
    End Class

    Public Class Row
        Private ReadOnly _sheet As SheetView
        Private _height As Single = SheetView.DefaultRowHeight
        Friend Data As DataRow
        Friend ReadOnly CellMap As New Dictionary(Of Integer, Cell)

        Friend Sub New(ByVal sheet As SheetView)
            _sheet = sheet
        End Sub

        Public Property Locked As Boolean

        Public Property Height As Single
            Get
                Return _height
            End Get
            Set(ByVal value As Single)
                _height = value
                _sheet.CustomHeights = True
                _sheet.Changed(True)
            End Set
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return _sheet.RowList.IndexOf(Me)
            End Get
        End Property

        ''' <summary>表示列の文字が折り返しで収まる高さ。</summary>
        Public Function GetPreferredHeight() As Single
            Return _sheet.PreferredHeight(Me)
        End Function
    End Class

    Public Class Cells
        Private ReadOnly _getter As Func(Of Integer, Integer, Cell)

        Friend Sub New(ByVal getter As Func(Of Integer, Integer, Cell))
            _getter = getter
        End Sub

        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer) As Cell
            Get
                Return _getter(row, column)
            End Get
        End Property

        Public Function [Get](ByVal row As Integer, ByVal column As Integer) As Cell
            Return _getter(row, column)
        End Function
    End Class

    ''' <summary>1 つのセル。値はバインド中なら表の項目、そうでなければセル自身が持つ。
    ''' 列見出しのセル (行 Nothing) の値は列の Label。</summary>
    Public Class Cell
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _row As Row
        Private ReadOnly _column As Integer
        Private _value As Object
        Private _cellType As BaseCellType

        Friend Sub New(ByVal sheet As SheetView, ByVal row As Row, ByVal column As Integer)
            _sheet = sheet
            _row = row
            _column = column
        End Sub

        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment
        Public Property BackColor As Color
        Public Property ParseFormatInfo As IFormatProvider
        Public Property ParseFormatString As String

        Public Property CellType As BaseCellType
            Get
                Return _cellType
            End Get
            Set(ByVal value As BaseCellType)
                _cellType = value
                _sheet.Changed(False)
            End Set
        End Property

        Public Property Value As Object
            Get
                If _row Is Nothing Then Return _sheet.ColumnList(_column).Label
                Dim field As String = _sheet.BoundField(_row, _column)
                Return If(field Is Nothing, _value, _row.Data(field))
            End Get
            Set(ByVal value As Object)
                If _row Is Nothing Then
                    _sheet.ColumnList(_column).Label = If(value Is Nothing, Nothing, value.ToString())
                    Return
                End If
                Dim field As String = _sheet.BoundField(_row, _column)
                If field Is Nothing Then
                    _value = value
                Else
                    _row.Data(field) = If(value, DBNull.Value)
                End If
                _sheet.Changed(False)
            End Set
        End Property

        ''' <summary>バインドを外す前に、表の値をセル自身の値として持つ。</summary>
        Friend Sub Keep()
            _value = _row.Data(_sheet.BoundField(_row, _column))
        End Sub
    End Class

    Public Class AlternatingRows
        Private ReadOnly _list As New List(Of AlternatingRow)

        Default Public ReadOnly Property Item(ByVal index As Integer) As AlternatingRow
            Get
                Return [Get](index)
            End Get
        End Property

        ''' <summary>index 番目の色。まだなければその数まで増やす。</summary>
        Public Function [Get](ByVal index As Integer) As AlternatingRow
            If _list.Count <= index Then Count = index + 1
            Return _list(index)
        End Function

        Public Property Count As Integer
            Get
                Return _list.Count
            End Get
            Set(ByVal value As Integer)
                If value < _list.Count Then _list.RemoveRange(value, _list.Count - value)
                While _list.Count < value
                    _list.Add(New AlternatingRow())
                End While
            End Set
        End Property

        ''' <summary>row 行目の背景色 (Count 行ごとの繰り返し)。なければ Color.Empty。</summary>
        Friend Function BackColorOf(ByVal row As Integer) As Color
            Return If(_list.Count = 0, Color.Empty, _list(row Mod _list.Count).BackColor)
        End Function
    End Class

    Public Class AlternatingRow
        Public Property BackColor As Color
    End Class

End Namespace
