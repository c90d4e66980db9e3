''' <summary>
''' Lets the user tick questions in a grid and writes the ticks into the 個別に設定 BitArray of the
''' shared TSConditionData. ShowForm binds the caller's DataSource to spdList, seeds each row's tick
''' from that BitArray, then shows the dialog modally and returns True only when OK passes inputChk.
''' Ticks live in _selectedQuestion, keyed by question number, so they survive keyword filtering,
''' which rebinds the grid to a filtered copy and reapplies them with loadCondition. A checkbox
''' handler attached only while a cell is in edit mode keeps that map and the selected count
''' current, and saveCondition copies the map back only on OK.
''' </summary>
Public Class frmQuestionSelect
    ''' <summary>入出力データをセットする検索データ格納DataTable。</summary>
    Public Property DataSource() As DataTable
        Get
            Return _dataSource
        End Get
        Set(ByVal value As DataTable)
            _dataSource = value
        End Set
    End Property
    ''' <summary>
    ''' Set by the caller before ShowForm; getData binds it and filterData reads its DefaultView.
    ''' </summary>
    Private _dataSource As DataTable

    ''' <summary>DataTableをフィルタリングしているか否か。</summary>
    Public Property IsFiltering() As Boolean
        Get
            Return _isFilter
        End Get
        Set(ByVal value As Boolean)
            _isFilter = value
        End Set
    End Property
    ''' <summary>
    ''' True between a successful search and a release; btnRelease does nothing while it is False.
    ''' </summary>
    Private _isFilter As Boolean

    ''' <summary>選択されている数。
    '''  この実装は暫定的なもので、呼び出し側がかわると実装も変わります。
    '''  </summary>
    Public Property SelectedCount() As Integer
        Get
            Return _selectedCount
        End Get
        Set(ByVal value As Integer)
            _selectedCount = value
        End Set
    End Property
    ''' <summary>
    ''' Written by setSelectedCount, so it counts ticks across the whole map, including rows hidden
    ''' by the current filter.
    ''' </summary>
    Private _selectedCount As Integer

    ''' <summary>選択できる最大数。</summary>
    Public Property MaximumValue() As Integer
        Get
            Return _maximumValue
        End Get
        Set(ByVal value As Integer)
            _maximumValue = value
        End Set
    End Property
    ''' <summary>
    ''' Upper bound checked by inputChk on OK and shown in lblMaxSel by initForm, so it must be set
    ''' before ShowForm.
    ''' </summary>
    Private _maximumValue As Integer

    ''' <summary>
    ''' Value returned by ShowForm: True after OK, False after Cancel or Escape.
    ''' </summary>
    Private _ret As Boolean
    Private _tsConditionData As TSConditionData
    ''' <summary>
    ''' Maps each question number (Integer, from the hidden no column) to its Boolean tick; the only
    ''' selection state kept while the dialog is open.
    ''' </summary>
    Private _selectedQuestion As Hashtable

#Region " Functions "

    Public Function ShowForm() As Boolean
        _tsConditionData = TSConditionData.GetInstance

        _selectedQuestion = New Hashtable()

        ' initForm must come first because the DataField mappings and AutoGenerateColumns = False
        ' have to be in place when the table is bound; loadInitialCondition then needs the bound
        ' rows, and setSelectedCount needs the filled map.
        initForm()
        getData()
        loadInitialCondition()
        setSelectedCount()

        ' ShowDialog blocks until a button handler calls Close; closing the window any other way
        ' leaves _ret as it stood.
        Me.ShowDialog()

        Return _ret
    End Function

#End Region

#Region " Create Methods "

#End Region

#Region " Update(Save) Methods "

#End Region

#Region " Get Methods "

#End Region

#Region " Delete Methods "

#End Region

#Region " Form Events "

    Private Sub frmQuestionSelect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape goes through the Cancel button so _ret is set to False the same way.
            btnCancel.PerformClick()
        End If
    End Sub
#End Region

#Region " Control Events "

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' An over-limit selection keeps the dialog open without saving anything.
        If inputChk() = False Then
            Exit Sub
        End If

        saveCondition()

        _ret = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        _ret = False

        Me.Close()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        ' Blank or whitespace-only text is ignored; filterData itself uses the untrimmed text.
        If txtSearch.Text.Trim.Length.Equals(0) = True Then
            Exit Sub
        End If

        filterData()

        ' Rebinding empties the unbound check column, so ticks are restored from
        ' _selectedQuestion.
        loadCondition()

        IsFiltering = True
    End Sub

    Private Sub btnRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelease.Click

        If IsFiltering = False Then
            Exit Sub
        End If

        ' With empty text filterData clears RowFilter and rebinds all rows.
        txtSearch.Text = String.Empty

        filterData()

        loadCondition()

        IsFiltering = False
    End Sub

    Private Sub spdList_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdList.EditModeOn

        ' Paired with ResumeLayout in spdList_EditModeOff.
        Me.SuspendLayout()

        Dim row As Integer = spdList.ActiveSheet.ActiveRowIndex
        Dim col As Integer = spdList.ActiveSheet.ActiveColumnIndex
        ' Only checkbox cells get the handler, so ticks are recorded as they toggle rather than
        ' when editing ends.
        If TypeOf spdList.ActiveSheet.GetCellType(row, col) Is FarPoint.Win.Spread.CellType.CheckBoxCellType Then
            Dim cell As FarPoint.Win.FpCheckBox = CType(spdList.EditingControl, FarPoint.Win.FpCheckBox)
            AddHandler cell.CheckChanged, AddressOf chkcell_CheckChanged
        End If
    End Sub

    Private Sub spdList_EditModeOff(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spdList.EditModeOff

        Dim row As Integer = spdList.ActiveSheet.ActiveRowIndex
        Dim col As Integer = spdList.ActiveSheet.ActiveColumnIndex
        If TypeOf spdList.ActiveSheet.GetCellType(row, col) Is FarPoint.Win.Spread.CellType.CheckBoxCellType Then
            Dim cell As FarPoint.Win.FpCheckBox = CType(spdList.EditingControl, FarPoint.Win.FpCheckBox)
            ' Detaching here keeps the handler from staying on the editing control after editing
            ' ends.
            RemoveHandler cell.CheckChanged, AddressOf chkcell_CheckChanged
        End If
        lblNowSel.Text = Me.SelectedCount.ToString()

        Me.ResumeLayout()
    End Sub

    Private Sub chkcell_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cell As FarPoint.Win.FpCheckBox = CType(sender, FarPoint.Win.FpCheckBox)

        Dim row As Integer = spdList.ActiveSheet.ActiveRowIndex
        ' col holds the question number from the hidden no column of the active row, the key used
        ' by _selectedQuestion.
        Dim col As Integer = CType(spdList.ActiveSheet.GetValue(row, column.no), Integer)
        ' Assigning through Item adds the key if it is missing, so a question not yet in the map
        ' still gets recorded.
        _selectedQuestion.Item(col) = cell.Checked
        setSelectedCount()
    End Sub

#End Region

#Region " Grid Control Events "

#End Region

#Region " Others "

    ''' <summary>フォームの初期化</summary>
    Private Sub initForm()
        IsFiltering = False
        txtSearch.Text = String.Empty

        With spdList
            .FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        End With

        With spdList.ActiveSheet
            ' Hidden columns; no still carries the question number read by the selection code.
            .Columns(column.img).Visible = False
            .Columns(column.no).Visible = False
            .Columns(column.dmy).Visible = False

            '出題形式が「読み上げ文」の場合
            '問題文⇒読み上げ文でコラムを表示・非表示する
            If TSCommon.purposeType = telmeRa.TSConstants.TestType.Id.ObjectListening OrElse TSCommon.purposeType = telmeRa.TSConstants.TestType.Id.ReadAloud Then
                .Columns(column.txt).Visible = False
                .Columns(column.read).Visible = True
            Else
                .Columns(column.txt).Visible = True
                .Columns(column.read).Visible = False
            End If

            .DataAutoHeadings = False
            ' With auto generation off, only columns given a DataField below are bound; check, img
            ' and dmy stay unbound.
            .AutoGenerateColumns = False
            .DataAutoSizeColumns = False
            .DataAutoCellTypes = False

            ' ソートされた状態が見やすいように。
            Dim spdColHdrRend As FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.EnhancedColumnHeaderRenderer()
            spdColHdrRend.WordWrap = False
            .ColumnHeader.DefaultStyle.Renderer = spdColHdrRend

            ' These strings must match the column names of the table supplied through DataSource.
            .Columns(column.midashi).DataField = "単語"
            .Columns(column.midashi).Label = "単語"
            .Columns(column.bango).DataField = "番号"
            .Columns(column.useHist).DataField = "useHistory"
            .Columns(column.txt).DataField = "問題"
            .Columns(column.no).DataField = "問題番号"
            .Columns(column.read).DataField = "読み上げ文"

            .Columns(column.midashi).AllowAutoSort = True
            .Columns(column.bango).AllowAutoSort = True
            .Columns(column.useHist).AllowAutoSort = True
            .Columns(column.txt).AllowAutoSort = True
            .Columns(column.no).AllowAutoSort = True
            .Columns(column.read).AllowAutoSort = True

        End With

        ''以下のプロパティを指定するのはスプレッドの制御外パラメータである値を制御するため
        spdList.SetCursor(FarPoint.Win.Spread.CursorType.ActiveCell, Windows.Forms.Cursors.Default)
        spdList.SetCursor(FarPoint.Win.Spread.CursorType.SelectedCells, Windows.Forms.Cursors.Default)

        lblNowSel.Text = "0"
        lblMaxSel.Text = Me.MaximumValue.ToString()

    End Sub

    ''' <summary>データの取得
    '''  封入するデータ自体は呼び出し元で用意し、DataSourceプロパティ経由で受け取る。
    '''  </summary>
    Private Sub getData()
        ' Binds the caller's full table; filterData later binds filtered copies instead.
        setData(Me.DataSource)
    End Sub

    ''' <summary>キーワードによるデータの絞込み</summary>
    Private Sub filterData()
        Dim dt As DataTable = Nothing
        With Me.DataSource
            With .DefaultView
                ' Escaped before going into the LIKE pattern; e.g. "a*b" becomes "a[*]b", giving
                ' 問題 Like '*a[*]b*' for the question text.
                Dim filterText As String = EscapeSpecialChar(txtSearch.Text)

                If filterText.Length = 0 Then
                    .RowFilter = String.Empty
                ElseIf TSCommon.purposeType = telmeRa.TSConstants.TestType.Id.ObjectListening OrElse
                    TSCommon.purposeType = telmeRa.TSConstants.TestType.Id.ReadAloud Then
                    .RowFilter = "読み上げ文 Like '*" + filterText + "*'"
                Else
                    .RowFilter = "問題 Like '*" + filterText + "*' or 単語 Like'*" + filterText + "*'"
                End If

                ' ToTable copies the rows passing RowFilter into a new table; DataSource keeps all
                ' its rows, and the filter stays set on its DefaultView.
                dt = .ToTable()

                setData(dt)
            End With
        End With
    End Sub

    ''' <summary>スプレッド用データソースの作成</summary>
    Private Sub setData(ByVal dt As DataTable)
        With spdList.ActiveSheet
            ' Clearing rows first drops leftover rows and heights before the new table is bound.
            .RowCount = 0
            spdList.DataSource = dt

            '行の高さがが合うように行設定
            Dim i As Integer
            Dim hei As Single
            ' Each row takes its preferred height so wrapped text shows fully.
            For i = 0 To .RowCount - 1
                hei = .Rows(i).GetPreferredHeight()
                .SetRowHeight(i, CType(hei, Integer))
            Next

            '問題文の表示有無設定
            Dim d As Boolean = False

            '出題形式が「読み上げ文」の場合、表示
            If TSCommon.purposeType = telmeRa.TSConstants.TestType.Id.ObjectListening OrElse TSCommon.purposeType = telmeRa.TSConstants.TestType.Id.ReadAloud Then
                d = True
            Else
                'データに問題文がある場かは表示
                For i = 0 To .RowCount - 1
                    If Trim(TSCommon.NullToString(.Cells(i, column.txt).Value)).Equals(String.Empty) Then
                        Continue For
                    Else
                        d = True
                        Exit For
                    End If
                Next
            End If

            .Columns(column.midashi).Visible = d
        End With
    End Sub

    ''' <summary>条件の初期読込み</summary>
    Private Sub loadInitialCondition()
        ' Each question number is used directly as a bit index; a number outside the BitArray's
        ' length makes Get throw.
        Dim bitArray As BitArray = _tsConditionData.個別に設定
        _selectedQuestion.Clear()

        Dim id As Integer
        Dim isTarget As Boolean
        With spdList.ActiveSheet
            For index As Integer = 0 To .RowCount - 1
                id = CType(.GetValue(index, column.no), Integer)
                isTarget = bitArray.Get(id)

                .SetValue(index, column.check, isTarget)

                ' When two rows share a number, the first one's value is kept; both rows show the
                ' same bit anyway.
                If _selectedQuestion.Contains(id) = False Then
                    _selectedQuestion.Add(id, isTarget)
                End If
            Next
        End With
    End Sub

    ''' <summary>事前設定の読込み</summary>
    Private Sub loadCondition()
        Dim id As Integer
        Dim isTarget As Boolean
        With spdList.ActiveSheet
            For index As Integer = 0 To .RowCount - 1
                id = CType(.GetValue(index, column.no), Integer)
                ' Questions missing from the map default to unticked.
                isTarget = False
                If _selectedQuestion.Contains(id) = True Then
                    isTarget = CType(_selectedQuestion.Item(id), Boolean)
                End If

                .SetValue(index, column.check, isTarget)

            Next
        End With
    End Sub

    ''' <summary>選択設定の保存</summary>
    Private Sub saveCondition()

        Dim bitArray As BitArray = _tsConditionData.個別に設定

        Dim id As Integer
        Dim isTarget As Boolean
        ' Every entry is written back, unchanged ones included; questions never put in the map
        ' keep their existing bits.
        For Each de As DictionaryEntry In _selectedQuestion
            id = (CType(de.Key, Integer))
            isTarget = (CType(de.Value, Boolean))
            bitArray.Set(id, isTarget)
        Next

    End Sub


    ''' <summary>
    ''' Recounts the whole map on each call instead of tracking changes, so filtered-out ticks still
    ''' count; e.g. three True entries and one False give 3.
    ''' </summary>
    Private Sub setSelectedCount()
        Dim sel As Integer = 0
        For Each de As DictionaryEntry In _selectedQuestion
            If CType(de.Value, Boolean) = True Then
                sel = sel + 1
            End If
        Next
        lblNowSel.Text = sel.ToString
        Me.SelectedCount = sel
    End Sub

    ''' <summary>
    ''' Column indexes of spdList's sheet; check holds the tick and no the question number.
    ''' </summary>
    Private Enum column
        check = 0
        img = 1
        midashi = 2
        bango = 3
        useHist = 4
        txt = 5
        no = 6
        dmy = 7
        read = 8
    End Enum

    Private Function inputChk() As Boolean

        ' Reaching the maximum exactly is accepted; e.g. with MaximumValue 5, five ticks pass and
        ' six show the error.
        If Me.MaximumValue < Me.SelectedCount Then
            telmeRa.MsgBox.MsgBoxErr("選択した問題の数が多すぎます。")
            Return False
        End If

        Return True
    End Function
#End Region

#Region " Escapeしてデータフィルタリングを行う処理 "

    ''' <summary>
    ''' Each listed character is wrapped in brackets so LIKE treats it as a literal; the single
    ''' quote gets "['" as its prefix, which doubles it inside the quoted literal and yields "['']".
    ''' </summary>
    Private EscapePairs() As EscapePair = {
        New EscapePair("~"c, "["c, "]"c),
        New EscapePair("("c, "["c, "]"c),
        New EscapePair(")"c, "["c, "]"c),
        New EscapePair("#"c, "["c, "]"c),
        New EscapePair("\"c, "["c, "]"c),
        New EscapePair("/"c, "["c, "]"c),
        New EscapePair("="c, "["c, "]"c),
        New EscapePair(">"c, "["c, "]"c),
        New EscapePair("<"c, "["c, "]"c),
        New EscapePair("+"c, "["c, "]"c),
        New EscapePair("-"c, "["c, "]"c),
        New EscapePair("*"c, "["c, "]"c),
        New EscapePair("%"c, "["c, "]"c),
        New EscapePair("&"c, "["c, "]"c),
        New EscapePair("|"c, "["c, "]"c),
        New EscapePair("^"c, "["c, "]"c),
        New EscapePair("'"c, "['", "]"c),
        New EscapePair(""""c, "["c, "]"c),
        New EscapePair("["c, "["c, "]"c),
        New EscapePair("]"c, "["c, "]"c)}

    ''' <summary>
    ''' Prefix and Surfix are written around one matched character.
    ''' </summary>
    Private Class EscapePair
        Public Sub New(ByVal specialChar__1 As Char, ByVal prefix__2 As String, ByVal surfix__3 As String)
            Me.SpecialChar = specialChar__1
            Me.Prefix = prefix__2
            Me.Surfix = surfix__3
        End Sub

        Public SpecialChar As Char
        Public Prefix As String
        Public Surfix As String
    End Class

    ''' <summary>SQL用にメタ文字をエスケープする</summary>
    ''' <param name="text">エスケープする文字列</param>
    ''' <returns>メタ文字がエスケープされた文字列</returns>
    Private Function EscapeSpecialChar(ByVal text As String) As String
        Dim sourceText As Text.StringBuilder = New Text.StringBuilder(text)
        Dim result As Text.StringBuilder = New Text.StringBuilder(text.Length * 2)

        For x As Integer = 0 To sourceText.Length - 1
            Dim found As Boolean = False

            ' The first matching pair wins and other characters are copied unchanged; e.g. "it's
            ' (1)" becomes "it['']s [(]1[)]".
            For Each searchItem As EscapePair In EscapePairs
                If sourceText(x) = searchItem.SpecialChar Then
                    result.Append(searchItem.Prefix)
                    result.Append(sourceText(x))
                    result.Append(searchItem.Surfix)
                    found = True
                    Exit For
                End If
            Next

            If Not found Then
                result.Append(sourceText(x))
            End If
        Next
        Return result.ToString()
    End Function

#End Region
End Class
