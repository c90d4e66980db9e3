' Stand-in for FarPoint Spread for WinForms (FarPoint.Win.Spread.FpSpread), written from the editor's
' callers only. The control shows its active SheetView through a DataGridView in virtual mode: the
' sheet stays the one place that holds values, selection and the active cell, and the grid only
' draws them. Clicks select (by cell or by row, singly or several as the operation mode says),
' press button and option cells (ButtonClicked), tick check boxes through an FpCheckBox editor and
' open a text editor on text and number cells, raising EditModeOn / EditModeOff around each edit.
' Keys go through the input map (WhenAncestorOfFocused) before the focused control sees them.
Imports System.ComponentModel
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread

    Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _grid As New DataGridView()
        Private ReadOnly _maps As New Dictionary(Of InputMapMode, InputMap)
        Private ReadOnly _cursors As New Dictionary(Of CursorType, Cursor)
        Private _initializing As Integer
        Private _syncPending As Boolean
        Private _skin As SpreadSkin
        Private _hPolicy, _vPolicy As ScrollBarPolicy
        Private _editRow, _editColumn As Integer
        Private _endingEdit As Boolean
        Private _anchorRow As Integer = -1

        Public Event SelectionChanged As EventHandler(Of SelectionChangedEventArgs)
        Public Event CellClick As EventHandler(Of CellClickEventArgs)
        Public Event CellDoubleClick As EventHandler(Of CellClickEventArgs)
        Public Event ButtonClicked As EventHandler(Of EditorNotifyEventArgs)
        Public Event EditModeOn As EventHandler
        Public Event EditModeOff As EventHandler

        Public ReadOnly Property Sheets As SheetViewCollection
        Public ReadOnly Property NamedStyles As New NamedStyleCollection()
        Public ReadOnly Property HorizontalScrollBar As New ScrollBarSettings()
        Public ReadOnly Property VerticalScrollBar As New ScrollBarSettings()
        Public ReadOnly Property TabStrip As New TabStrip()
        ''' <summary>編集中のエディタ (テキストボックスか FpCheckBox)。編集していなければ Nothing。</summary>
        Public ReadOnly Property EditingControl As Control
        ''' <summary>True ならセルがアクティブになるとすぐ編集を始める。</summary>
        Public Property EditModePermanent As Boolean
        ''' <summary>
        ''' In this stub, FocusRenderer, InterfaceRenderer, both split box policies,
        ''' RetainSelectionBlock, AllowUserZoom, AutoClipboard, CellNoteIndicatorVisible and
        ''' VerticalScrollBarWidth are stored and never read, so setting them changes nothing. In
        ''' Spread each of them acts; AutoClipboard, for example, lets Ctrl+C and Ctrl+V copy and
        ''' paste cells.
        ''' </summary>
        Public Property FocusRenderer As Object
        Public Property InterfaceRenderer As Object
        Public Property ColumnSplitBoxPolicy As SplitBoxPolicy
        Public Property RowSplitBoxPolicy As SplitBoxPolicy
        Public Property RetainSelectionBlock As Boolean
        Public Property AllowUserZoom As Boolean
        Public Property AutoClipboard As Boolean
        Public Property CellNoteIndicatorVisible As Boolean
        Public Property VerticalScrollBarWidth As Integer

        Public Sub New()
            Sheets = New SheetViewCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            With _grid
                .Dock = DockStyle.Fill
                .VirtualMode = True
                .ReadOnly = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.CellSelect
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                .RowHeadersWidth = 36
                .EnableHeadersVisualStyles = False
                .ShowCellToolTips = False
            End With
            AddHandler _grid.CellPainting, AddressOf Grid_CellPainting
            AddHandler _grid.CellMouseDown, AddressOf Grid_CellMouseDown
            AddHandler _grid.CellMouseDoubleClick, AddressOf Grid_CellMouseDoubleClick
            AddHandler _grid.KeyPress, AddressOf Grid_KeyPress
            AddHandler _grid.Scroll, Sub() EndEdit(True)
            Controls.Add(_grid)
            ' The default map binds only Up and Down. Every other key falls through to the fixed
            ' Select Case in ProcessCmdKey, whereas Spread's default input maps bind many more
            ' keystrokes.
            Dim map As New InputMap()
            map.Put(New Keystroke(Keys.Up, Keys.None), SpreadActions.MoveToPreviousRow)
            map.Put(New Keystroke(Keys.Down, Keys.None), SpreadActions.MoveToNextRow)
            _maps(InputMapMode.WhenAncestorOfFocused) = map
        End Sub

#Region "プロパティ"

        ''' <summary>表示しているシート (最初に加えたシート)。</summary>
        Public ReadOnly Property ActiveSheet As SheetView
            Get
                ' This always gives Sheets(0) and has no setter, so sheets added after the first
                ' are never shown. In Spread, ActiveSheet can be set and follows ActiveSheetIndex.
                Return If(Sheets.Count = 0, Nothing, Sheets(0))
            End Get
        End Property

        ''' <summary>表示中のシートのデータソース。</summary>
        Public Property DataSource As Object
            Get
                Return ActiveSheet.DataSource
            End Get
            Set(ByVal value As Object)
                ActiveSheet.DataSource = value
            End Set
        End Property

        Public Property BorderStyle As BorderStyle
            Get
                Return _grid.BorderStyle
            End Get
            Set(ByVal value As BorderStyle)
                _grid.BorderStyle = value
            End Set
        End Property

        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
            Get
                Return _hPolicy
            End Get
            Set(ByVal value As ScrollBarPolicy)
                _hPolicy = value
                ApplyScrollBars()
            End Set
        End Property

        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
            Get
                Return _vPolicy
            End Get
            Set(ByVal value As ScrollBarPolicy)
                _vPolicy = value
                ApplyScrollBars()
            End Set
        End Property

        ''' <summary>スキン。見出しの色は表に反映する。</summary>
        Public Property Skin As SpreadSkin
            Get
                Return _skin
            End Get
            Set(ByVal value As SpreadSkin)
                _skin = value
                If value Is Nothing Then Return
                ApplyStyle(_grid.ColumnHeadersDefaultCellStyle, value.ColumnHeaderDefaultStyle)
                ApplyStyle(_grid.RowHeadersDefaultCellStyle, value.RowHeaderDefaultStyle)
                _grid.Invalidate()
            End Set
        End Property

        Public Function GetInputMap(ByVal mode As InputMapMode) As InputMap
            ' Only the WhenAncestorOfFocused map exists, so any other mode throws
            ' KeyNotFoundException from the dictionary. In Spread, each InputMapMode has its own
            ' map.
            Return _maps(mode)
        End Function

        ''' <summary>場所ごとのマウスカーソル。Normal は表全体に使う。</summary>
        Public Sub SetCursor(ByVal type As CursorType, ByVal cursor As Cursor)
            _cursors(type) = cursor
            ' Only CursorType.Normal reaches the grid. Cursors for every other type are stored and
            ' never read, whereas Spread uses each one over its own area of the control.
            If type = CursorType.Normal Then _grid.Cursor = cursor
        End Sub

        Private Sub ApplyScrollBars()
            Dim h As Boolean = _hPolicy <> ScrollBarPolicy.Never, v As Boolean = _vPolicy <> ScrollBarPolicy.Never
            ' Always and AsNeeded both set the grid's ScrollBars the same way, and the
            ' DataGridView shows a bar only when its content overflows. So, unlike Spread, Always
            ' does not keep a bar visible when nothing needs scrolling.
            _grid.ScrollBars = If(h, If(v, ScrollBars.Both, ScrollBars.Horizontal), If(v, ScrollBars.Vertical, ScrollBars.None))
        End Sub

        Private Shared Sub ApplyStyle(ByVal target As DataGridViewCellStyle, ByVal style As NamedStyle)
            If style Is Nothing Then Return
            If style.BackColor.A = 255 Then target.BackColor = style.BackColor
            If Not style.ForeColor.IsEmpty Then target.ForeColor = style.ForeColor
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing -= 1
            SyncLayout()
        End Sub

#End Region

#Region "表示"

        ''' <summary>シートからの知らせ。形が変わったときはまとめて後で表に反映する。</summary>
        Friend Sub SheetChanged(ByVal sheet As SheetView, ByVal layout As Boolean)
            If sheet IsNot ActiveSheet OrElse IsDisposed Then Return
            If Not layout Then
                _grid.Invalidate()
            ElseIf IsHandleCreated Then
                If Not _syncPending Then
                    _syncPending = True
                    BeginInvoke(New MethodInvoker(AddressOf SyncLayout))
                End If
            Else
                SyncLayout()
            End If
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            SyncLayout()
        End Sub

        ''' <summary>シートの行数・列・見出し・色を表に合わせる。</summary>
        Private Sub SyncLayout()
            _syncPending = False
            Dim s As SheetView = ActiveSheet
            If s Is Nothing OrElse _initializing > 0 OrElse IsDisposed Then Return
            Dim columnCount As Integer = s.ColumnList.Count
            If _grid.ColumnCount <> columnCount Then
                _grid.RowCount = 0
                _grid.ColumnCount = columnCount
            End If
            For c As Integer = 0 To columnCount - 1
                Dim column As Column = s.ColumnList(c), target As DataGridViewColumn = _grid.Columns(c)
                target.SortMode = DataGridViewColumnSortMode.NotSortable
                target.MinimumWidth = 2
                target.Width = Math.Max(2, CInt(column.Width))
                target.Visible = column.Visible
                target.HeaderText = column.Label
                target.Resizable = If(column.Resizable, DataGridViewTriState.True, DataGridViewTriState.False)
                Dim header As Cell = Nothing
                If s.ColumnHeader.HeaderCells.TryGetValue(c, header) AndAlso header.HorizontalAlignment <> CellHorizontalAlignment.General Then
                    target.HeaderCell.Style.Alignment = Alignment(header.HorizontalAlignment, False)
                Else
                    target.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                End If
            Next
            _grid.ColumnHeadersVisible = s.ColumnHeader.Visible
            _grid.ColumnHeadersHeight = Math.Max(4, CInt(s.ColumnHeader.Rows(0).Height))
            _grid.RowHeadersVisible = s.RowHeader.Visible
            _grid.RowTemplate.Height = CInt(SheetView.DefaultRowHeight)
            Dim rowCount As Integer = If(columnCount = 0, 0, s.RowList.Count)
            If _grid.RowCount <> rowCount Then _grid.RowCount = rowCount
            If s.CustomHeights Then
                For r As Integer = 0 To rowCount - 1
                    Dim h As Integer = Math.Max(2, CInt(s.RowList(r).Height))
                    If _grid.Rows(r).Height <> h Then _grid.Rows(r).Height = h
                Next
            End If
            Dim hLine As Boolean = s.HorizontalGridLine Is Nothing, vLine As Boolean = s.VerticalGridLine Is Nothing
            _grid.CellBorderStyle = If(hLine, If(vLine, DataGridViewCellBorderStyle.Single, DataGridViewCellBorderStyle.SingleHorizontal),
                                       If(vLine, DataGridViewCellBorderStyle.SingleVertical, DataGridViewCellBorderStyle.None))
            _grid.BackgroundColor = Opaque(s.GrayAreaBackColor, If(Parent IsNot Nothing, Parent.BackColor, SystemColors.Control))
            _grid.Invalidate()
        End Sub

        Private Shared Function Opaque(ByVal color As Color, ByVal fallback As Color) As Color
            Return If(color.A = 255, color, If(fallback.A = 255, fallback, SystemColors.Window))
        End Function

        ''' <summary>文字を書く枠。上下に少し広げる (行の高さぎりぎりの CJK フォントでも行が落ちないように)。</summary>
        Friend Shared Function TextBounds(ByVal cell As Rectangle) As Rectangle
            Return Rectangle.FromLTRB(cell.Left + 2, cell.Top - 4, cell.Right - 3, cell.Bottom + 4)
        End Function

        Private Shared Function Alignment(ByVal h As CellHorizontalAlignment, ByVal number As Boolean) As DataGridViewContentAlignment
            Select Case h
                Case CellHorizontalAlignment.Center : Return DataGridViewContentAlignment.MiddleCenter
                Case CellHorizontalAlignment.Right : Return DataGridViewContentAlignment.MiddleRight
                Case Else : Return If(number, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleLeft)
            End Select
        End Function

        Private Function InSheet(ByVal row As Integer, ByVal column As Integer) As Boolean
            Dim s As SheetView = ActiveSheet
            Return s IsNot Nothing AndAlso row >= 0 AndAlso column >= 0 AndAlso row < s.RowList.Count AndAlso column < s.ColumnList.Count
        End Function

        ' セルの色: 選択 > セル > 列 > 交互行 > シート既定 > スキン既定。
        Private Sub CellColors(ByVal row As Integer, ByVal column As Integer, ByRef back As Color, ByRef fore As Color)
            Dim s As SheetView = ActiveSheet
            If s.IsSelected(row, column) Then
                back = s.SelectionBackColor
                fore = s.SelectionForeColor
                Return
            End If
            Dim cell As Cell = s.CellAt(row, column)
            back = cell.BackColor
            If back.IsEmpty Then back = s.ColumnList(column).BackColor
            If back.IsEmpty Then back = s.AlternatingRows.BackColorOf(row)
            If back.IsEmpty Then back = s.DefaultStyle.BackColor
            If back.IsEmpty AndAlso _skin IsNot Nothing AndAlso _skin.DefaultStyle IsNot Nothing Then back = _skin.DefaultStyle.BackColor
            back = Opaque(back, SystemColors.Window)
            fore = s.DefaultStyle.ForeColor
            If fore.IsEmpty AndAlso _skin IsNot Nothing AndAlso _skin.DefaultStyle IsNot Nothing Then fore = _skin.DefaultStyle.ForeColor
            If fore.IsEmpty Then fore = SystemColors.WindowText
        End Sub

        ' セルは全部ここで描く (色・配置・折り返しはシートから。表の既定の描画は使わない)。
        Private Sub Grid_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
            If e.ColumnIndex < 0 AndAlso e.RowIndex >= 0 Then
                ' 行見出しは行番号。
                e.Paint(e.ClipBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
                TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), Font, e.CellBounds, _grid.RowHeadersDefaultCellStyle.ForeColor)
                e.Handled = True
                Return
            End If
            If Not InSheet(e.RowIndex, e.ColumnIndex) Then Return
            Dim s As SheetView = ActiveSheet, r As Integer = e.RowIndex, c As Integer = e.ColumnIndex
            Dim back, fore As Color
            CellColors(r, c, back, fore)
            Using brush As New SolidBrush(back)
                e.Graphics.FillRectangle(brush, e.CellBounds)
            End Using
            e.Paint(e.ClipBounds, DataGridViewPaintParts.Border)
            Dim type As BaseCellType = s.GetCellType(r, c)
            If type.Drawn Then
                type.Paint(e.Graphics, e.CellBounds, s.GetValue(r, c), Font, fore)
            Else
                Dim h As CellHorizontalAlignment = s.CellAt(r, c).HorizontalAlignment
                If h = CellHorizontalAlignment.General Then h = s.ColumnList(c).HorizontalAlignment
                Dim wrap As Boolean = TypeOf type Is TextCellType AndAlso DirectCast(type, TextCellType).WordWrap
                Dim flags As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.EndEllipsis Or
                    If(wrap, TextFormatFlags.WordBreak Or TextFormatFlags.Top, TextFormatFlags.SingleLine Or TextFormatFlags.VerticalCenter)
                Select Case Alignment(h, TypeOf type Is NumberCellType OrElse IsNumeric(s.GetValue(r, c)))
                    Case DataGridViewContentAlignment.MiddleCenter : flags = flags Or TextFormatFlags.HorizontalCenter
                    Case DataGridViewContentAlignment.MiddleRight : flags = flags Or TextFormatFlags.Right
                End Select
                If e.CellBounds.Width > 6 Then TextRenderer.DrawText(e.Graphics, s.GetText(r, c), Font, TextBounds(e.CellBounds), fore, flags)
            End If
            e.Handled = True
        End Sub

        ' アクティブセルを表示範囲に入れる。
        Private Sub ShowActiveCell()
            Dim s As SheetView = ActiveSheet, r As Integer = s.ActiveRowIndex
            If r < 0 OrElse r >= _grid.RowCount Then Return
            Dim c As Integer = s.ActiveColumnIndex
            If c < 0 OrElse c >= _grid.ColumnCount OrElse Not _grid.Columns(c).Visible Then
                Dim first As DataGridViewColumn = _grid.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
                If first Is Nothing Then Return
                c = first.Index
            End If
            Try
                _grid.CurrentCell = _grid(c, r)
            Catch ex As InvalidOperationException
            End Try
        End Sub

#End Region

#Region "操作"

        Private Function IsEditable(ByVal row As Integer, ByVal column As Integer) As Boolean
            Dim s As SheetView = ActiveSheet
            If s.OperationMode = OperationMode.SingleSelect OrElse s.OperationMode = OperationMode.MultiSelect Then Return False
            Return Not s.IsLocked(row, column)
        End Function

        ''' <summary>セルをアクティブにして、操作モードどおりに選択を変える。</summary>
        Private Sub Activate(ByVal row As Integer, ByVal column As Integer, ByVal modifiers As Keys)
            Dim s As SheetView = ActiveSheet
            Dim before As String = String.Join(";", s.SelectionList)
            s.SetActiveCell(row, column)
            If s.OperationMode <> OperationMode.RowMode Then
                Dim byRow As Boolean = s.SelectionUnit = SelectionUnit.Row OrElse s.OperationMode <> 0
                Dim range As New CellRange(row, If(byRow, -1, column), 1, If(byRow, -1, 1))
                Dim multi As Boolean = s.OperationMode = OperationMode.MultiSelect
                If multi AndAlso (modifiers And Keys.Control) = Keys.Control Then
                    If s.IsSelected(row, column) Then s.DeselectRow(row) Else s.SelectionList.Add(range)
                    _anchorRow = row
                ElseIf multi AndAlso (modifiers And Keys.Shift) = Keys.Shift AndAlso _anchorRow >= 0 AndAlso _anchorRow < s.RowList.Count Then
                    s.SelectionList.Clear()
                    s.SelectionList.Add(New CellRange(Math.Min(row, _anchorRow), -1, Math.Abs(row - _anchorRow) + 1, -1))
                Else
                    s.SelectionList.Clear()
                    s.SelectionList.Add(range)
                    _anchorRow = row
                End If
            End If
            ShowActiveCell()
            _grid.Invalidate()
            If before <> String.Join(";", s.SelectionList) Then RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs())
        End Sub

        Private Sub Grid_CellMouseDown(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
            Dim s As SheetView = ActiveSheet
            If e.Button <> MouseButtons.Left OrElse s Is Nothing Then Return
            EndEdit(True)
            If e.RowIndex < 0 Then
                If e.ColumnIndex >= 0 AndAlso e.ColumnIndex < s.ColumnList.Count AndAlso s.ColumnList(e.ColumnIndex).AllowAutoSort Then s.SortBy(e.ColumnIndex)
                Return
            End If
            If Not InSheet(e.RowIndex, Math.Max(0, e.ColumnIndex)) Then Return
            Dim r As Integer = e.RowIndex, c As Integer = Math.Max(0, e.ColumnIndex)
            Activate(r, c, ModifierKeys)
            RaiseEvent CellClick(Me, New CellClickEventArgs(r))
            If e.ColumnIndex < 0 OrElse Not IsEditable(r, c) Then Return
            Press(r, c, e.X, _grid.Columns(c).Width)
        End Sub

        ' ボタン・オプションは押す、チェックボックスは切り替える、文字のセルは (常時編集なら) 編集を始める。
        Private Sub Press(ByVal r As Integer, ByVal c As Integer, ByVal x As Integer, ByVal width As Integer)
            Dim s As SheetView = ActiveSheet, type As BaseCellType = s.GetCellType(r, c)
            If TypeOf type Is MultiOptionCellType Then s.SetValue(r, c, DirectCast(type, MultiOptionCellType).ItemAt(x, width))
            If TypeOf type Is ButtonCellType OrElse TypeOf type Is MultiOptionCellType Then
                RaiseEvent ButtonClicked(Me, New EditorNotifyEventArgs(r, c))
            ElseIf TypeOf type Is CheckBoxCellType Then
                ToggleCheck(r, c)
            ElseIf EditModePermanent Then
                BeginInvoke(New MethodInvoker(AddressOf BeginEdit))
            End If
        End Sub

        Private Sub Grid_CellMouseDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
            If Not InSheet(e.RowIndex, e.ColumnIndex) Then Return
            RaiseEvent CellDoubleClick(Me, New CellClickEventArgs(e.RowIndex))
            BeginEdit()
        End Sub

        ' 文字を打つとその文字から編集を始める。
        Private Sub Grid_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            If EditingControl IsNot Nothing OrElse Char.IsControl(e.KeyChar) Then Return
            BeginEdit()
            If EditingControl Is Nothing Then Return
            Editor_KeyPress(EditingControl, e)
            If Not e.Handled Then
                EditingControl.Text = e.KeyChar
                DirectCast(EditingControl, TextBox).SelectionStart = 1
            End If
            e.Handled = True
        End Sub

        ''' <summary>入力マップと、編集・移動のキー。</summary>
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            Dim s As SheetView = ActiveSheet
            If s Is Nothing OrElse s.RowList.Count = 0 Then Return MyBase.ProcessCmdKey(msg, keyData)
            Dim action As SpreadActions
            If GetInputMap(InputMapMode.WhenAncestorOfFocused).TryGet(keyData, action) Then
                ' None: 編集中ならエディタに渡す (数値のスピンなど)、そうでなければ何もしない。
                If action = SpreadActions.None Then Return EditingControl Is Nothing OrElse MyBase.ProcessCmdKey(msg, keyData)
                MoveRow(If(action = SpreadActions.MoveToNextRow, 1, -1))
                Return True
            End If
            Select Case keyData
                Case Keys.Enter, Keys.Escape
                    If EditingControl Is Nothing Then Exit Select
                    EndEdit(keyData = Keys.Enter)
                    Return True
                Case Keys.Left, Keys.Right
                    If EditingControl IsNot Nothing Then Exit Select
                    MoveColumn(If(keyData = Keys.Right, 1, -1))
                    Return True
                Case Keys.PageUp, Keys.PageDown
                    MoveRow(If(keyData = Keys.PageDown, 1, -1) * Math.Max(1, _grid.DisplayedRowCount(False)))
                    Return True
                Case Keys.F2
                    BeginEdit()
                    Return True
                Case Keys.Space
                    If EditingControl IsNot Nothing OrElse s.ActiveRowIndex < 0 OrElse s.ActiveColumnIndex < 0 Then Exit Select
                    If Not s.GetCellType(s.ActiveRowIndex, s.ActiveColumnIndex).Drawn OrElse Not IsEditable(s.ActiveRowIndex, s.ActiveColumnIndex) Then Exit Select
                    Press(s.ActiveRowIndex, s.ActiveColumnIndex, 0, 1)
                    Return True
            End Select
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Private Sub MoveRow(ByVal delta As Integer)
            Dim s As SheetView = ActiveSheet
            EndEdit(True)
            Dim r As Integer = Math.Max(0, Math.Min(s.RowList.Count - 1, s.ActiveRowIndex + delta))
            Activate(r, Math.Max(0, s.ActiveColumnIndex), Keys.None)
            If EditModePermanent Then BeginEdit()
        End Sub

        Private Sub MoveColumn(ByVal delta As Integer)
            Dim s As SheetView = ActiveSheet
            Dim c As Integer = s.ActiveColumnIndex + delta
            While c >= 0 AndAlso c < s.ColumnList.Count AndAlso Not s.ColumnList(c).Visible
                c += delta
            End While
            If c < 0 OrElse c >= s.ColumnList.Count Then Return
            Activate(Math.Max(0, s.ActiveRowIndex), c, Keys.None)
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            _grid.Focus()
        End Sub

#End Region

#Region "編集"

        ''' <summary>アクティブセルの編集を始める (文字・数値のセル)。</summary>
        Private Sub BeginEdit()
            Dim s As SheetView = ActiveSheet
            If s Is Nothing OrElse EditingControl IsNot Nothing OrElse _syncPending Then Return
            Dim r As Integer = s.ActiveRowIndex, c As Integer = s.ActiveColumnIndex
            If Not InSheet(r, c) OrElse Not IsEditable(r, c) OrElse s.GetCellType(r, c).Drawn Then Return
            Dim cellBounds As Rectangle = _grid.GetCellDisplayRectangle(c, r, False)
            If cellBounds.Width <= 0 OrElse cellBounds.Height <= 0 Then Return
            Dim type As BaseCellType = s.GetCellType(r, c)
            Dim box As New TextBox With {.BorderStyle = System.Windows.Forms.BorderStyle.None, .Text = s.GetText(r, c)}
            If TypeOf type Is TextCellType AndAlso DirectCast(type, TextCellType).MaxLength > 0 Then box.MaxLength = DirectCast(type, TextCellType).MaxLength
            If TypeOf type Is NumberCellType Then box.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            box.AutoSize = False
            box.Bounds = New Rectangle(PointToClient(_grid.PointToScreen(cellBounds.Location)), cellBounds.Size - New Size(1, 1))
            AddHandler box.KeyDown, AddressOf Editor_KeyDown
            AddHandler box.KeyPress, AddressOf Editor_KeyPress
            AddHandler box.Leave, Sub() EndEdit(True)
            _editRow = r
            _editColumn = c
            _EditingControl = box
            Controls.Add(box)
            box.BringToFront()
            box.Focus()
            box.SelectAll()
            RaiseEvent EditModeOn(Me, EventArgs.Empty)
        End Sub

        ''' <summary>チェックボックスを FpCheckBox で切り替える (EditModeOn → CheckChanged → EditModeOff)。</summary>
        Private Sub ToggleCheck(ByVal r As Integer, ByVal c As Integer)
            Dim s As SheetView = ActiveSheet
            Dim box As New FarPoint.Win.FpCheckBox With {.Checked = CheckBoxCellType.IsChecked(s.GetValue(r, c))}
            AddHandler box.CheckChanged, Sub() s.SetValue(r, c, box.Checked)
            _editRow = r
            _editColumn = c
            _EditingControl = box
            RaiseEvent EditModeOn(Me, EventArgs.Empty)
            box.Checked = Not box.Checked
            EndEdit(False)
        End Sub

        ''' <summary>編集を終える。commit なら入力をセル型で値にして入れてから EditModeOff。</summary>
        Private Sub EndEdit(ByVal commit As Boolean)
            Dim editor As Control = EditingControl
            If editor Is Nothing OrElse _endingEdit Then Return
            _endingEdit = True
            Try
                If commit AndAlso TypeOf editor Is TextBox AndAlso InSheet(_editRow, _editColumn) Then ActiveSheet.SetText(_editRow, _editColumn, editor.Text)
                RaiseEvent EditModeOff(Me, EventArgs.Empty)
            Finally
                _EditingControl = Nothing
                Dim hadFocus As Boolean = editor.ContainsFocus
                If editor.Parent IsNot Nothing Then Controls.Remove(editor)
                editor.Dispose()
                If hadFocus Then _grid.Focus()
                _grid.Invalidate()
                _endingEdit = False
            End Try
        End Sub

        ' 数値セル: 上下キー (入力マップが None のとき届く) でスピン。
        Private Sub Editor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            Dim number As NumberCellType = TryCast(ActiveSheet.GetCellType(_editRow, _editColumn), NumberCellType)
            ' No spin buttons are drawn in the editor; only the Up and Down keys spin the value.
            ' In Spread, setting SpinButton shows spin buttons in the number cell's editor.
            If number Is Nothing OrElse Not number.SpinButton OrElse (e.KeyCode <> Keys.Up AndAlso e.KeyCode <> Keys.Down) Then Return
            Dim box As TextBox = DirectCast(sender, TextBox)
            box.Text = number.Spin(box.Text, If(e.KeyCode = Keys.Up, 1, -1))
            box.SelectionStart = box.TextLength
            e.Handled = True
        End Sub

        ' 数値セル: 数字・符号・小数点だけ受け付ける。
        Private Sub Editor_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            If Not TypeOf ActiveSheet.GetCellType(_editRow, _editColumn) Is NumberCellType OrElse Char.IsControl(e.KeyChar) Then Return
            Dim allowed As String = "-" & Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
            If Not Char.IsDigit(e.KeyChar) AndAlso Not allowed.Contains(e.KeyChar) Then e.Handled = True
        End Sub

#End Region

    End Class

    ''' <summary>FpSpread のシート。最初のシートを表示する。</summary>
    Public Class SheetViewCollection
        Inherits System.Collections.ObjectModel.Collection(Of SheetView)

        Private ReadOnly _owner As FpSpread

        Friend Sub New(ByVal owner As FpSpread)
            _owner = owner
        End Sub

        Public Sub AddRange(ByVal sheets As SheetView())
            For Each sheet As SheetView In sheets
                Add(sheet)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As SheetView)
            MyBase.InsertItem(index, item)
            item.Owner = _owner
            item.Changed(True)
        End Sub
    End Class

End Namespace
