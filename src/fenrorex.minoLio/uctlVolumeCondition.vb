' Shows a pop-up checkbox list of conditions, bound to a DataTable and backed by a Hashtable that
' maps each row's key to 1 (checked) or 0 (unchecked). The property setters raise private events
' so that setting DataSource builds the rows and resizes the control, and setting Condition ticks
' the matching rows. DataSource should be set before Condition, because loading ticks only rows
' already on the sheet. Ticks are recorded at once in a working copy and are copied into Condition
' only when the close button is confirmed. The original snapshot is kept for IsChanged.
Imports fenrorex.telmeRa
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Public Class uctlVolumeCondition

    ''' <summary>
    ''' Enum values are used directly as sheet column indexes, so their order must match the grid:
    ''' only check is shown, while key, txt and defaultval are hidden in the constructor.
    ''' </summary>
    Private Enum column
        check
        key
        txt
        defaultval
    End Enum

    Public Delegate Sub CloseButtonEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Event CloseButtonClickedEvent As CloseButtonEventHandler

    ''' <summary>
    ''' Three copies of the condition table: _condition is the committed result, _wkCondition
    ''' receives each tick as it happens, and _bkCondition keeps the table as it was last assigned
    ''' through Condition.
    ''' </summary>
    Private _bkCondition As Hashtable
    Private _wkCondition As Hashtable

    ''' <summary>
    ''' Raised only by the property setters so the list build and condition load run in the handlers
    ''' below.
    ''' </summary>
    Private Event setDataSourceEvent(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Event setConditionEvent(ByVal sender As Object, ByVal e As System.EventArgs)
    Private _dtSource As DataTable
    Private _condition As Hashtable
    Private _conditionCount As Integer
    Private _itemCount As Integer
    Private _conditionNo As Integer
    Private _isCloseing As Boolean

    Public Property DataSource() As System.Data.DataTable
        Set(ByVal value As System.Data.DataTable)
            _dtSource = value

            'データソースの変更に伴う処理（画面作成処理）を実行
            RaiseEvent setDataSourceEvent(Me, New EventArgs)

        End Set
        Get
            Return _dtSource
        End Get
    End Property

    ''' <summary>
    ''' 設定条件
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Condition() As Hashtable
        Set(ByVal value As Hashtable)
            ' Assigning Nothing clears all three tables, and IsAllSelected and IsAllUnSelected
            ' then both return True.
            If value Is Nothing Then
                _condition = Nothing
                _wkCondition = Nothing
                _bkCondition = Nothing
            Else
                ' Each table gets its own clone, so ticking rows changes neither the caller's
                ' Hashtable nor the committed or snapshot copies.
                _condition = CType(value.Clone, Hashtable)
                _wkCondition = CType(value.Clone, Hashtable)
                _bkCondition = CType(value.Clone, Hashtable)
            End If

            '条件の変更に伴う処理（条件読込処理）を実行
            RaiseEvent setConditionEvent(Me, New EventArgs)

        End Set
        Get
            Return _condition
        End Get
    End Property

    ''' <summary>
    ''' 条件の最大数
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ConditonMaxCount() As Integer
        Set(ByVal value As Integer)
            _conditionCount = value
        End Set
        Get
            Return _conditionCount
        End Get
    End Property

    ''' <summary>
    ''' すべてが選択されているか
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsAllSelected() As Boolean
        Get
            If Me.Condition Is Nothing Then
                Return True
            End If
            Return isAllSelect(Me.Condition)
        End Get
    End Property

    Public ReadOnly Property IsAllUnSelected() As Boolean
        Get
            If Me.Condition Is Nothing Then
                Return True
            End If
            Return isAllUnSelect(Me.Condition)
        End Get
    End Property

    Public Property ItemCount() As Integer
        Set(ByVal value As Integer)
            _itemCount = value
        End Set
        Get
            Return _itemCount
        End Get
    End Property

    Public Property ConditionNo() As Integer
        Set(ByVal value As Integer)
            _conditionNo = value
        End Set
        Get
            Return _conditionNo
        End Get
    End Property

    Public Property IsCloseing() As Boolean
        Set(ByVal value As Boolean)
            _isCloseing = value
        End Set
        Get
            Return _isCloseing
        End Get
    End Property

    Public Sub New()
        InitializeComponent()

        With spdList
            .FocusRenderer = New DefaultFocusIndicatorRenderer
        End With

        ' The sheet starts empty; rows arrive only when DataSource is bound.
        Dim sheet As SheetView = spdList.ActiveSheet()
        sheet.RowCount = 0
        sheet.Columns(column.key).Visible = False
        sheet.Columns(column.txt).Visible = False
        sheet.Columns(column.defaultval).Visible = False

        Dim renderer As New EnhancedColumnHeaderRenderer

        renderer.WordWrap = False
        sheet.ColumnHeader.DefaultStyle.Renderer = renderer

        sheet = Nothing

    End Sub

    Private Sub uctlVolumeCondition_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' When shown, the control moves above its siblings and the grid takes focus so keyboard
        ' toggling works at once.
        If Me.Visible Then
            Me.BringToFront()
            Me.spdList.Focus()
        End If
    End Sub

    ''' <summary>
    ''' 閉じるボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' IsCloseing stays True while the close is processed, including while
        ' CloseButtonClickedEvent handlers run. It is reset on both the cancel path and the normal
        ' path.
        IsCloseing = True
        Dim ts As TSConditionData = TSConditionData.GetInstance

        Dim hasChanged As Boolean = False
        ' Looks for any key whose working value differs from the snapshot; the loop stops at the
        ' first difference. The handler expects Condition to have been set, because both tables
        ' are read here.
        For Each ht As DictionaryEntry In _wkCondition
            If ht.Value <> _bkCondition.Item(ht.Key) Then
                hasChanged = True
                Exit For
            End If
        Next

        ' A confirmation is shown only when the ticks changed and individual questions are set;
        ' Cancel returns with nothing committed and the working ticks kept.
        If hasChanged AndAlso _
           ts.個別に問題が設定されているか Then
            If MsgBoxOKCancel("個別に指定された問題がクリアされますがよろしいですか？") = Windows.Forms.DialogResult.Cancel Then
                IsCloseing = False
                Exit Sub
            End If
            ts.個別設定問題クリア()
        End If

        ' Commits the working ticks as a clone, so later toggles do not reach Condition until the
        ' next close.
        _condition = CType(_wkCondition.Clone, Hashtable)

        ts.出題数指定.Clear()

        'クローズボタンクリックイベントを上に送る
        RaiseEvent CloseButtonClickedEvent(sender, e)

        IsCloseing = False

    End Sub

    ''' <summary>
    ''' すべて選択されているかをチェック
    ''' </summary>
    ''' <param name="ht"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isAllSelect(ByVal ht As Hashtable) As Boolean

        Dim hasChanged As Boolean = False
        Dim isFirst As Boolean = False
        Dim bkval As Boolean = True
        ' isFirst starts False, so bkval stays True and each value is compared against True. The
        ' result is True only when no value equals 0, and also for an empty table. For example,
        ' {1, 1} gives True and {1, 0} gives False.
        For Each de As DictionaryEntry In ht

            Dim curval As Boolean = IIf(de.Value.Equals(0), False, True)

            If isFirst Then
                bkval = curval
                isFirst = False
            Else

                If bkval Xor curval Then
                    hasChanged = True
                    Exit For
                End If

            End If

        Next

        Return Not hasChanged

    End Function

    Private Function isAllUnSelect(ByVal ht As Hashtable) As Boolean

        Dim allUnselected As Boolean = True

        Dim curval As Boolean
        Dim hasChanged As Boolean = False
        Dim isFirst As Boolean = True
        ' Stops at the first value that is not 0 and returns False; an empty table returns True.
        ' Only a value equal to the Integer 0 counts as unticked.
        For Each de As DictionaryEntry In ht

            curval = IIf(de.Value.Equals(0), False, True)

            If hasChanged Or curval Then
                allUnselected = False
                Exit For
            End If

        Next

        Return allUnselected

    End Function

    ''' <summary>
    ''' チェックボックスオン時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdList_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdList.EditModeOn
        Dim rowNo As Integer = Me.spdList.ActiveSheet.ActiveRowIndex
        Dim colNo As Integer = Me.spdList.ActiveSheet.ActiveColumnIndex

        ' While a checkbox cell is in edit mode, its editing control is hooked so each toggle is
        ' recorded immediately rather than when editing ends.
        If TypeOf Me.spdList.ActiveSheet.GetCellType(rowNo, colNo) Is CheckBoxCellType Then
            Dim chk As FarPoint.Win.FpCheckBox
            chk = CType(Me.spdList.EditingControl, FarPoint.Win.FpCheckBox)
            AddHandler chk.CheckChanged, AddressOf chkcell_CheckChanged
        End If

    End Sub

    Private Sub spdList_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdList.EditModeOff
        Dim rowNo As Integer = Me.spdList.ActiveSheet.ActiveRowIndex
        Dim colNo As Integer = Me.spdList.ActiveSheet.ActiveColumnIndex

        ' Unhooks the same editing control, so each edit session leaves no extra handler on the
        ' reused checkbox.
        If TypeOf Me.spdList.ActiveSheet.GetCellType(rowNo, colNo) Is CheckBoxCellType Then
            Dim chk As FarPoint.Win.FpCheckBox
            chk = CType(Me.spdList.EditingControl, FarPoint.Win.FpCheckBox)
            RemoveHandler chk.CheckChanged, AddressOf chkcell_CheckChanged
        End If

    End Sub

    Private Sub chkcell_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim chk As FarPoint.Win.FpCheckBox
        chk = CType(sender, FarPoint.Win.FpCheckBox)

        Dim key As Integer
        With spdList.ActiveSheet
            ' The condition key comes from the hidden key column of the active row, which is the
            ' row being edited.
            key = CType(.GetValue(.ActiveRowIndex, column.key), Integer)
        End With

        If _wkCondition.Contains(key) Then
            ' Writes 1 or 0; a key missing from the table is added, so rows absent from the
            ' assigned Condition are still tracked once toggled.
            _wkCondition(key) = IIf(chk.Checked, 1, 0)
        Else
            _wkCondition.Add(key, IIf(chk.Checked, 1, 0))
        End If

    End Sub

    ''' <summary>
    ''' フォームサイズ変更処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub changeFormSize()

        Dim gridwidth As Integer
        Dim gridheight As Integer

        ' The visible height is capped at 14 rows plus 5 pixels, using the first row's height.
        ' With 20-pixel rows, 30 rows give 285 and 3 rows give 65; the scroll bar set below covers
        ' the rest.
        With spdList.ActiveSheet
            If .RowCount >= 14 Then
                gridheight = CType(.Rows(0).Height * 14 + 5, Integer)
            Else
                gridheight = CType(.Rows(0).Height * .RowCount + 5, Integer)
            End If

            .Columns(column.check).Width = spdList.ActiveSheet.GetPreferredColumnWidth(column.check)
            gridwidth = CType(.Columns(column.check).Width + 5, Integer)
        End With

        ' The control's height is the grid height plus the grid's margins and the close button
        ' with its margins.
        Me.Height = Me.spdList.Margin.Top + gridheight + Me.spdList.Margin.Bottom + Me.btnClose.Margin.Top + Me.btnClose.Height + Me.btnClose.Margin.Bottom
        Me.Width = gridwidth + Me.spdList.Left * 2

        ' Keeps the control at least as wide as the close button, adding 10 pixels when the list
        ' is narrower.
        If Me.Width < Me.btnClose.Width Then
            Me.Width = Me.btnClose.Width + 10
        End If


        Me.spdList.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spdList.VerticalScrollBarWidth = 20
        ' The button is centred horizontally and placed directly under the grid area.
        btnClose.Left = CType(Me.Width / 2 - Me.btnClose.Width / 2, Integer)
        btnClose.Top = CType(Me.spdList.Margin.Top + gridheight + Me.spdList.Margin.Bottom, Integer)


    End Sub

    Private Sub setList(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.setDataSourceEvent

        Me.SuspendLayout()

        ' A null source only empties the sheet and leaves the size unchanged; InitForm relies on
        ' this to clear the list.
        If DataSource Is Nothing Then
            With spdList.ActiveSheet
                .RowCount = 0
            End With
        Else
            spdList.DataSource = Me.DataSource
            Me.ItemCount = Me.DataSource.Rows.Count

            With spdList.ActiveSheet
                ' Binds columns to the table fields chk, key, text and default, so the source must
                ' supply those names.
                .Columns(column.check).DataField = "chk"
                .Columns(column.key).DataField = "key"
                .Columns(column.txt).DataField = "text"
                .Columns(column.defaultval).DataField = "default"

                ' The maximum is one more than the number of bound rows.
                Me.ConditonMaxCount = .RowCount + 1
                Dim i As Integer
                For i = 0 To .RowCount - 1

                    Dim cell As FarPoint.Win.Spread.CellType.CheckBoxCellType = _
                        CType(.GetCellType(i, column.check), FarPoint.Win.Spread.CellType.CheckBoxCellType)

                    ' Each row gets its own clone of the checkbox cell type, so that row can show
                    ' its own text column as the caption.
                    Dim newcell As FarPoint.Win.Spread.CellType.CheckBoxCellType = _
                        CType(cell.Clone, FarPoint.Win.Spread.CellType.CheckBoxCellType)

                    newcell.Caption = .GetText(i, column.txt)

                    .Cells(i, column.check).CellType = newcell

                Next

            End With

            ' The size is recalculated only after the rows and captions exist, because it depends
            ' on the row count and the check column's preferred width.
            changeFormSize()

        End If

        Me.ResumeLayout()

    End Sub

    Private Sub loadCondition() Handles Me.setConditionEvent

        ' Nothing is ticked when Condition is Nothing; the sheet keeps the values bound from the
        ' chk field.
        If Me.Condition Is Nothing Then
            Exit Sub
        End If

        With spdList.ActiveSheet
            Dim key As Integer
            Dim i As Integer
            Dim val As Integer
            For i = 0 To .RowCount - 1
                key = CType(.GetValue(i, column.key), Integer)
                val = CType(.GetValue(i, column.defaultval), Integer)

                ' Only rows whose key is in the working table are changed; a nonzero value ticks
                ' the box and 0 clears it.
                If _wkCondition.Contains(key) Then
                    .SetValue(i, column.check, IIf(_wkCondition(key).Equals(0), False, True))
                End If

            Next
        End With

    End Sub

    Public Sub InitForm()

        ' Setting DataSource to Nothing runs setList, which empties the sheet; the grid cursors
        ' are then reset to the default arrow.
        Me.DataSource = Nothing
        Me.spdList.SetCursor(CursorType.Normal, Cursors.Default)
        Me.spdList.SetCursor(CursorType.LockedCell, Cursors.Default)

    End Sub

    ''' <summary>
    ''' 問題条件が変更されているかチェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsChanged() As Boolean
        Dim hasChanged As Boolean = False

        Dim bkIsSelected As Boolean = Not isAllUnSelect(_bkCondition)
        Dim wkIsSelected As Boolean = Not isAllUnSelect(_condition)

        ' Compares the committed table with the snapshot from the last Condition assignment, so it
        ' reports True only after a close has committed different ticks. Keys that exist only in
        ' the snapshot are not visited.
        For Each ht As DictionaryEntry In _condition
            If ht.Value <> _bkCondition.Item(ht.Key) Then
                hasChanged = True
                Exit For
            End If
        Next

        Return hasChanged

    End Function

End Class
