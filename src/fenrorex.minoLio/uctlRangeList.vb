' Shows a bound list of items in a grid and tracks which item numbers are chosen, as a Hashtable
' from item number to 1 (chosen) or 0 (not chosen). InitForm binds the table and marks every
' distinct item number as 1 in the base condition. SaveCondition turns the grid selection into
' that table and publishes it as Condition. Assigning Condition from outside raises a private
' event whose handler selects the grid rows marked nonzero. The control starts hidden, so the
' caller has to show it.
Imports fenrorex.telmeRa

Public Class uctlRangeList

#Region " エニュメレーション "
    Private Enum column
        key = 0
        txt = 1
        defaultval = 2
    End Enum
#End Region

#Region " 変数定義 "
    ''' <summary>
    ''' Holds the table last passed to InitForm; the grid itself stays bound to the same table.
    ''' </summary>
    Private _dtSource As DataTable
    Private _condition As Hashtable
    ''' <summary>
    ''' Keys are item numbers read from the hidden key column; values are 1 or 0 as written by
    ''' InitForm and getSelectItem.
    ''' </summary>
    Private _baseCondition As Hashtable
    Private _conditionCount As Integer
    Private _itemCount As Integer
#End Region

#Region " プロパティ "
    Public Property DataSource() As DataTable
        Get
            Return _dtSource
        End Get
        Set(ByVal value As DataTable)
            _dtSource = value
        End Set
    End Property

    Public Property Condition() As Hashtable
        Get
            Return _condition
        End Get
        Set(ByVal value As Hashtable)
            ' Only this setter raises the event; SaveCondition writes the field directly, so
            ' saving never re-applies the selection.
            _condition = value
            RaiseEvent setConditionEvent(Me, New System.EventArgs)
        End Set
    End Property

    Public Property BaseCondition() As Hashtable
        Get
            Return _baseCondition
        End Get
        Set(ByVal value As Hashtable)
            _baseCondition = value
        End Set
    End Property

    Public Property ConditonMaxCount() As Integer
        Get
            Return _conditionCount
        End Get
        Set(ByVal value As Integer)
            _conditionCount = value
        End Set
    End Property

    ''' <summary>
    ''' The FirstRoop branch is never entered, so pre stays True and the result is True exactly when
    ''' no entry equals Integer 0. An empty or missing table also gives True. For {10:1, 20:0},
    ''' entry 20 gives True Xor False, so the result is False whatever order the Hashtable is walked
    ''' in.
    ''' </summary>
    Public ReadOnly Property IsAllSelected() As Boolean
        Get
            If Condition Is Nothing Then Return True

            Dim NoBreak As Boolean = False
            Dim Current As DictionaryEntry
            Dim cnt As Boolean
            Dim pre As Boolean = True
            Dim FirstRoop As Boolean = False

            With Condition
                For Each Current In Condition
                    If Current.Value.Equals(0) Then
                        cnt = False
                    Else
                        cnt = True
                    End If

                    If FirstRoop Then
                        pre = cnt
                        FirstRoop = False
                    Else
                        If pre Xor cnt Then
                            NoBreak = True
                            Exit For
                        End If
                    End If
                Next
            End With

            Return Not (NoBreak)
        End Get
    End Property

    Public Property ItemCount() As Integer
        Get
            Return _itemCount
        End Get
        Set(ByVal value As Integer)
            _itemCount = value
        End Set
    End Property

    '選択されている行
    Public ReadOnly Property SelectedRows() As FarPoint.Win.Spread.Model.CellRange()
        Get
            ' A range from the Select All button starts at row -1 and covers the whole sheet
            ' rather than listing rows.
            Return Me.spdList.ActiveSheet.GetSelections()
        End Get
    End Property

    'カレント行
    Public ReadOnly Property CurrentRow() As FarPoint.Win.Spread.Row
        Get
            Return Me.spdList.ActiveSheet.ActiveRow
        End Get
    End Property

#End Region

    Private Sub uctlRangeList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ChangeSize()
    End Sub

    Private Sub uctlRangeDetail_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Call ChangeSize()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click, btnSelectCancel.Click
        With Me.spdList.ActiveSheet
            If sender Is btnSelectAll Then
                Call .ClearSelection()
                ' Row -1 and column -1 make this a whole-sheet selection, which getSelectItem
                ' recognises to mark every item as chosen.
                .AddSelection(-1, -1, .RowCount, .ColumnCount - 1)
            Else
                Call .ClearSelection()
            End If
        End With
    End Sub

    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _baseCondition = New Hashtable

        Call initSpread()
        Me.Visible = False

    End Sub

#Region " Method "
    Public Sub InitForm(ByVal dt As DataTable)

        With Me
            _dtSource = dt
            ' Counts table rows, so rows that repeat an item number are each counted, unlike the
            ' keys in the base condition.
            _itemCount = dt.Rows.Count

            .SuspendLayout()

            Me.spdList.DataSource = dt
            Me.spdList.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)

            ' Keys are read back from the bound sheet rather than from dt. If several rows share
            ' an item number, the first one is kept. Every item starts as chosen (1).
            Call _baseCondition.Clear()
            Dim id As Integer
            With Me.spdList.ActiveSheet
                For rowidx As Integer = 0 To .RowCount - 1
                    id = TSCommon.NullToZero(.GetText(rowidx, column.key))
                    If Not (_baseCondition.ContainsKey(id)) Then
                        _baseCondition.Add(id, 1)
                    End If
                Next
            End With

            .spdList.SetCursor(FarPoint.Win.Spread.CursorType.Normal, System.Windows.Forms.Cursors.Default)
            .spdList.SetCursor(FarPoint.Win.Spread.CursorType.DragDropArea, System.Windows.Forms.Cursors.Default)

            .ResumeLayout()

        End With

    End Sub
    Public Sub SaveCondition()
        Call getSelectItem()
        ' Condition and the base condition become the same Hashtable object, so later in-place
        ' edits to one also show in the other.
        _condition = _baseCondition
    End Sub

    ''' <summary>
    ''' フォームのサイズ変更イベント
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChangeSize()
        With Me.spdList
            ' For a control 200 wide, the grid becomes 195 and the visible text column 190. This
            ' leaves room inside the grid's edges.
            .Width = Me.Width - 5
            Try
                .ActiveSheet.Columns(column.txt).Width = .Width - 5
            Catch ex As Exception
                Throw (ex)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' スプレッド初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initSpread()
        With Me.spdList
            .VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
            .HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
            .FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        End With

        With Me.spdList.ActiveSheet
            Dim labelStyle As New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer
            labelStyle.WordWrap = False
            .ColumnHeader.DefaultStyle.Renderer = labelStyle

            .SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
            .SelectionBackColor = TSConstants.ListSelectionBackColor
            .SelectionForeColor = TSConstants.ListSelectionForeColor
            ' Builds exactly three columns matching the enum. The key and default-value columns
            ' are hidden, and automatic column generation is turned off, so binding fills only
            ' these data fields.
            .Columns.Clear()
            .RowCount = 0
            .Columns.Count = 3
            .ColumnHeaderVisible = False
            .RowHeaderVisible = False
            .Columns(column.key).Visible = False
            .Columns(column.defaultval).Visible = False
            .Columns(column.txt).Width = Me.spdList.Size.Width

            .DataAutoHeadings = False
            .AutoGenerateColumns = False
            .DataAutoSizeColumns = False
            .DataAutoCellTypes = False

            .Columns(column.key).DataField = "番号"
            .Columns(column.txt).DataField = "階層1"
            .Columns(column.defaultval).DataField = "既定値"
        End With

    End Sub
#End Region

#Region " ファンクション "
    ''' <summary>
    ''' リストより選択された行を逆転させ基本条件を再設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getSelectItem()
        Dim rowCnt As Integer = Me.spdList.ActiveSheet.RowCount
        Dim selectAll As Boolean = False
        Dim selCells As FarPoint.Win.Spread.Model.CellRange() = Me.spdList.ActiveSheet.GetSelections()

        Dim reverseCondtion As Hashtable
        Dim Current As DictionaryEntry
        ' Collects distinct row indices across all selection ranges. Ranges starting at row 2 with
        ' 3 rows and at row 3 with 2 rows give {2, 3, 4}.
        Dim slctlst As ArrayList = New ArrayList()
        Dim tabno As Integer
        slctlst.Clear()

        For slctIdx As Integer = 0 To selCells.Length - 1
            Console.WriteLine("---------------------")
            Console.WriteLine("CellRangeクラスを利用")
            Console.WriteLine("---------------------")
            Console.WriteLine("選択された先頭行インデックス：" & selCells(slctIdx).Row.ToString)
            Console.WriteLine("選択された行数：" & selCells(slctIdx).RowCount.ToString)
            Console.WriteLine("選択された先頭列インデックス：" & selCells(slctIdx).Column.ToString)
            Console.WriteLine("選択された列数：" & selCells(slctIdx).ColumnCount.ToString)
            Console.WriteLine("")

            ' A whole-sheet selection ends the need for row lists. Row indices gathered from other
            ' ranges are then ignored.
            If selCells(slctIdx).Row = -1 Then
                selectAll = True
            Else
                For selRow As Integer = selCells(slctIdx).Row To selCells(slctIdx).Row + selCells(slctIdx).RowCount - 1
                    If Not (slctlst.Contains(selRow)) Then
                        Call slctlst.Add(selRow)
                    End If
                Next
            End If

        Next

        If selectAll Then

            ' Every known item number is set to 1 in a new table, so the old table, possibly
            ' shared with Condition, is left unchanged.
            reverseCondtion = New Hashtable()
            For Each Current In _baseCondition
                Call reverseCondtion.Add(CInt(Current.Key), 1)
            Next

            _baseCondition = reverseCondtion.Clone()
        Else

            ' Here the existing table is edited in place. Keys found in the sheet are first reset
            ' to 0, then set to 1 for selected rows. Keys not present in the sheet keep their old
            ' values. With keys 10, 20, 30 in rows 0 to 2 and rows {0, 2} selected, the result is
            ' {10:1, 20:0, 30:1}.
            With Me.spdList.ActiveSheet

                For tabidx As Integer = 0 To .RowCount - 1
                    _baseCondition(TSCommon.NullToZero(.GetText(tabidx, column.key))) = 0
                Next

                For tabidx As Integer = 0 To .RowCount - 1

                    tabno = TSCommon.NullToZero(.GetText(tabidx, column.key))
                    ' Items are keyed by their item number, not the row index; items with no
                    ' selected row are stored as 0.
                    If slctlst.Contains(tabidx) Then _baseCondition(tabno) = 1

                Next

            End With
        End If

    End Sub

    ''' <summary>
    ''' 条件に則りリストのフォーカスを当てる
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setSelectItem() Handles Me.setConditionEvent
        ' Selections already on the sheet are kept; this handler only adds rows to them.
        If Me.Condition Is Nothing Then Return
        Dim strVal As String
        Dim selected As Boolean
        Dim fromCondition As Boolean
        Dim id As Integer

        With Me.Condition
            Me.SuspendLayout()
            With Me.spdList.ActiveSheet
                For tabidx As Integer = 0 To .RowCount - 1
                    strVal = .GetText(tabidx, column.defaultval)
                    ' A default-value text of "0" means not chosen by default. The row is still
                    ' selected only when its condition entry is nonzero.
                    selected = IIf(strVal.Equals("0"), False, True)
                    id = TSCommon.NullToZero(.GetText(tabidx, column.key))
                    fromCondition = False
                    If (Me.Condition.ContainsKey(id)) Then
                        ' Item numbers missing from Condition count as not chosen.
                        fromCondition = IIf(Me.Condition.Item(id).Equals(0), False, True)
                    End If

                    If (selected OrElse fromCondition) Then
                        If fromCondition Then
                            ' Selects the single row across all columns.
                            Call .AddSelection(tabidx, -1, 1, -1)
                        End If
                    End If
                Next
            End With
            Me.ResumeLayout()
        End With

    End Sub
    ''' <summary>
    ''' Raised only by the Condition setter, and handled by setSelectItem.
    ''' </summary>
    Private Event setConditionEvent(ByVal sender As Object, ByVal e As EventArgs)

#End Region

End Class
