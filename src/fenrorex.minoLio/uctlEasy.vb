' Holds the easy-mode screen, where the user picks a question range in a tree and then sets how
' many questions to ask, either as one total or per question type in a spread grid. ShowCtrl
' builds the empty volume data set and the question-type table, gives a copy of the index data to
' the tree, and then calls LoadCondition to restore the stored settings. Loading a condition or
' clicking btnRange runs narrowDownMiniTestdata, then setSelectData, then setListData and
' lstItemSetting, which fill _narrowDT, set the count limits and MaxQNum, and build the grid. Any
' check change in the tree resets this area until btnRange is clicked again. Inputchk validates
' the inputs against MaxQNum, and SaveCondition writes the mode, range and counts back to the
' condition object.
Imports fenrorex.telmeRa
Imports fenrorex.minoLio.TSCommon

Public Class uctlEasy
#Region "ENUM"
    ''' <summary>
    ''' Values are spread column indexes. Code also uses the literal 3 for count, so the order must
    ''' not change.
    ''' </summary>
    Private Enum column As Integer
        ''' <summary>設問形式No</summary>
        typeNo
        ''' <summary>設問形式</summary>
        type
        ''' <summary>出題可能数</summary>
        countAll
        ''' <summary>出題数</summary>
        count
    End Enum
#End Region

#Region "member"
    ''' <summary>絞込み後DataTable(出題可能数算出用)</summary>
    Private _narrowDT As DataTable
    ''' <summary>条件情報</summary>
    Private _tsConditionData As TSConditionData
    ''' <summary>模試問題データ</summary>
    Private _miniTestData As TSMiniTestFiles
    ''' <summary>
    ''' 模試問設定DataSet
    ''' </summary>
    Private _dsVolume As TSDSVolumeList
    ''' <summary>指定方法（出題数指定方法）</summary>
    Private _volumetype As TSConstants.conditionWay_volume

    ''' <summary>
    ''' Result of the last Inputchk call. Inputchk resets it to False at its start and sets it to
    ''' True only when every check passes; IsValid exposes it and can also overwrite it.
    ''' </summary>
    Private _validate As Boolean = False

    ''' <summary>
    ''' 総出題数の最大値
    ''' </summary>
    ''' <remarks></remarks>
    Private _maxQNum As Integer

    ''' <summary>
    ''' 画面設定中フラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private _isInitializeing As Boolean
#End Region
#Region "Property"
    ''' <summary>
    ''' 指定方法（出題数指定方法）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property volumetype() As TSConstants.conditionWay_volume
        Get
            Return _volumetype
        End Get
        Set(ByVal value As TSConstants.conditionWay_volume)
            ' Only the field changes here; the radio buttons and the stored condition are updated
            ' separately, through rbtVolumeWay_CheckedChanged, saveVolumeType and volumeWayCtrl.
            _volumetype = value
        End Set
    End Property
    ''' <summary>
    ''' 画面入力チェックフラグ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IsValid() As Boolean
        Get
            Return _validate
        End Get
        Set(ByVal value As Boolean)
            _validate = value
        End Set
    End Property

    ''' <summary>
    ''' 総出題数の最大値
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MaxQNum() As Integer
        Get
            ' setSelectData sets this value. spdList_EditModeOff and Inputchk compare the entered
            ' totals against it.
            Return _maxQNum
        End Get
        Set(ByVal value As Integer)
            _maxQNum = value
        End Set
    End Property

    ''' <summary>
    ''' 画面設定中フラグ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IsInitializeing() As Boolean
        Get
            Return _isInitializeing
        End Get
        Set(ByVal value As Boolean)
            _isInitializeing = value
        End Set
    End Property
#End Region
#Region "constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        Console.WriteLine("uctlEasy:New:start")

        InitializeComponent()

        ' Both objects are kept in fields for reading and writing; SaveCondition fetches the
        ' condition object again through GetInstance before it saves.
        Me._tsConditionData = TSConditionData.GetInstance 'インスタンス生成母体情報を取得する
        Me._miniTestData = TSMiniTestFiles.GetInstance 'インスタンス生成母体情報を取得する

        'パネルの表示制御
        UctlRangeTree1.Visible = True

        'ラジオボタン選択項目にタグ設定（コントロール、選択されたら→出題数指定方法（定数）を設定）
        Me.rbtAll.Tag = TSConstants.conditionWay_volume.SelectAll
        Me.rbtSpread.Tag = TSConstants.conditionWay_volume.SelectSpread

        ' The pattern count is limited to 1..10. setNum falls back to Minimum when a stored value
        ' is outside this range, and chkAllowDuplicate is enabled only for values above 1.
        Me.txtNum.Minimum = 1
        Me.txtNum.Maximum = 10


        'スプレットシートの初期化
        With Me.spdList
            .FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer()
        End With

        With Me.spdList.ActiveSheet
            .SelectionBackColor = TSConstants.ListSelectionBackColor
            .SelectionForeColor = TSConstants.ListSelectionForeColor
            ' The grid starts empty; only setListData adds rows to it.
            .RowCount = 0
            .AlternatingRows.Count = 2
            .AlternatingRows(0).BackColor = TSConstants.ListAlternatingRowsBackColor0
            .AlternatingRows(1).BackColor = TSConstants.ListAlternatingRowsBackColor1
            ' Column typeNo holds the question-type number that saveVolume uses as the hashtable
            ' key. It is hidden because the name column is the one shown to the user.
            .Columns(column.typeNo).Visible = False
        End With

        'イメージリスト設定
        Dim imgList As New ImageList
        With imgList
            ' The images are added in the order on, then over. The IMG_ON and IMG_OVER indexes
            ' used for btnRange pick from this list, so the order of adding has to match them.
            .ImageSize = New Size(96, 64)
            .ColorDepth = ColorDepth.Depth32Bit
            .Images.Add(My.Resources.btn_set_hanni_on)
            .Images.Add(My.Resources.btn_set_hanni_over)
        End With

        With Me.btnRange
            .ImageList = imgList
            .Tag = TSConstants.wizardBtnIndex.btnRange
            .ImageIndex = TSConstants.wizardBtnIndex.IMG_ON
        End With

        Console.WriteLine("uctlEasy:New:end")
    End Sub
#End Region

#Region "イベント"
    ''' <summary>
    ''' チェック反転イベント
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UctlRangeTree1_CheckedChange() Handles UctlRangeTree1.CheckedChange
        ' A change to the tree's checks makes the grid and totals computed for the previous range
        ' stale. The area is therefore disabled and reset until btnRange is clicked again.
        Console.WriteLine("uctlEasy:UctlRangeTree1_CheckedChange:start")

        volumeAreaEnabeleCtrl(False)
        initVolume()


        Console.WriteLine("uctlEasy:UctlRangeTree1_CheckedChange:end")
    End Sub
    ''' <summary>
    ''' 出題設定イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRange.Click
        Console.WriteLine("uctlEasy:btnRange_Click:start")

        ' Layout stays suspended for the whole rebuild. There is no Finally block, so each early
        ' Exit Sub below calls ResumeLayout itself.
        Me.SuspendLayout()
        ' The area is reset first, so a click that is rejected leaves it empty and disabled
        ' instead of showing counts for an old range.
        initVolume()
        volumeAreaEnabeleCtrl(False)

        If Not UctlRangeTree1.Inputchk Then
            MsgBox.MsgBoxWrn("出題範囲を選択してください。")
            Me.ResumeLayout()
            Console.WriteLine("uctlEasy:btnRange_Click:Return end")
            Exit Sub
        End If

        ' Only LongSentence turns multi-select off. CombinationLongSentence stays multi-select
        ' here, although setSelectData and setListData treat it the same as LongSentence.
        If TSCommon.purposeType = TSConstants.TestType.Id.LongSentence Then
            UctlRangeTree1.CanMultiSelect = False
        Else
            UctlRangeTree1.CanMultiSelect = True
        End If

        ' MultiSelectCheck is consulted only when multi-select is off, and a False result stops
        ' the rebuild.
        If Not UctlRangeTree1.CanMultiSelect AndAlso Not UctlRangeTree1.MultiSelectCheck Then

            MsgBox.MsgBoxWrn("一度に複数のファイルを開くことはできません。")
            Me.ResumeLayout()

            Exit Sub
        End If


        ' initVolume has just cleared every radio, so checking rbtAll fires
        ' rbtVolumeWay_CheckedChanged, which stores SelectAll. That handler runs while pnlVolume
        ' is still disabled, so volumeWayCtrl leaves txtTotalNum disabled, and the next line
        ' enables it explicitly.
        If rbtAll.Visible Then
            rbtAll.Checked = True
            txtTotalNum.Enabled = True
        End If

        '出題数をクリアする

        '20110831 簡単モード間違い修正
        Me._tsConditionData.簡単モード出題数指定.Clear()

        '目次を保存
        saveIndex()

        '問題ファイルから該当範囲の問題文のみを抜き出し
        narrowDownMiniTestdata()

        '設問ごと出題可能数テーブル抽出
        setSelectData()

        ' The order of the three calls above matters. narrowDownMiniTestdata fills _narrowDT,
        ' which setSelectData reads for the limits and which setListData reads for the grid rows.
        volumeAreaEnabeleCtrl(True)

        Me.ResumeLayout()
        Console.WriteLine("uctlEasy:btnRange_Click:end")
    End Sub

    ''' <summary>
    ''' This handler serves both keyboard focus and mouse hover, so either one shows the over image;
    ''' the LostFocus/MouseLeave handler below restores the on image.
    ''' </summary>
    Private Sub btnRange_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRange.GotFocus, btnRange.MouseHover
        Dim btn As Button = TryCast(sender, Button)
        btn.ImageIndex = TSConstants.wizardBtnIndex.IMG_OVER
    End Sub

    Private Sub btnRange_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRange.LostFocus, btnRange.MouseLeave
        Dim btn As Button = TryCast(sender, Button)
        btn.ImageIndex = TSConstants.wizardBtnIndex.IMG_ON
    End Sub


    ''' <summary>
    ''' 出題設定（指定方法）ラジオボタンのイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rbtVolumeWay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles rbtAll.CheckedChanged, rbtSpread.CheckedChanged

        ' The event fires for the button being unchecked as well as for the one being checked.
        ' Only the checked one does any work, so each change of selection is processed once.
        Dim rbtn As RadioButton = TryCast(sender, RadioButton)
        If rbtn Is Nothing Then Exit Sub

        Console.WriteLine("uctlEasy:rbtVolumeWay_CheckedChanged:start")

        If rbtn.Checked Then
            Select Case True
                Case rbtn Is rbtAll
                    Me.volumetype = TSConstants.conditionWay_volume.SelectAll
                Case rbtn Is rbtSpread
                    Me.volumetype = TSConstants.conditionWay_volume.SelectSpread
            End Select
            ' The mode is written to the condition right away, not only in SaveCondition, and the
            ' enabled state of the total box and the grid follows it.
            saveVolumeType()
            volumeWayCtrl(volumetype)
        End If

        Console.WriteLine("uctlEasy:rbtVolumeWay_CheckedChanged:end")
    End Sub


    ''' <summary>
    ''' スプレッドシート繰り返し回数終了イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdList_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdList.EditModeOff
        ' Only column 3, which is the index column.count has, takes part in the total; edits to
        ' any other column return at once.
        Dim column As Integer = Me.spdList.ActiveSheet.ActiveColumnIndex
        If Not column.Equals(3) Then Exit Sub

        '20110704 出題可能数超過したら出題可能数にする。
        Dim totalcount As Integer = 0
        With Me.spdList.ActiveSheet

            ' By this point the edit has been committed to the cell, so the total includes the new
            ' value.
            For index As Integer = 0 To .RowCount - 1
                totalcount += .GetValue(index, 3)
            Next
            If Me.MaxQNum < totalcount Then '出題数の最大値より大きい場合、最大値に変更
                Dim QCount As Integer = CInt(.GetValue(.ActiveRowIndex, 3))
                ' Reduces only the cell just edited by the overshoot, down to 0. Example: MaxQNum
                ' 200, other rows 180, this cell 50 gives a total of 230, so the cell becomes
                ' 50 - 30 = 20; with other rows at 210 the cell becomes 0 and the total 210.
                Dim setCount As Integer = Math.Max(0, QCount - (totalcount - Me.MaxQNum))
                .SetText(.ActiveRowIndex, 3, setCount)
                ' The running total is adjusted to match the clamped cell, so the label shows what
                ' the grid now holds.
                totalcount = totalcount - QCount + setCount
            End If
        End With

        setTotalCount(totalcount)

        '編集モードではキーを無効化されているので、キーイベントを外す。
        RemoveHandler Me.spdList.EditingControl.KeyUp, AddressOf spdList_KeyUp

        Dim row As Integer = Me.spdList.ActiveSheet.ActiveRowIndex

        'セルが数値セルタイプの場合は、上下キーでセル移動
        If TypeOf Me.spdList.ActiveSheet.GetCellType(row, column) Is FarPoint.Win.Spread.CellType.NumberCellType Then
            'EnterKeyDownActruibueでエンター有効
            Dim myMap As FarPoint.Win.Spread.InputMap = Me.spdList.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)
            ' These two lines restore Up/Down row navigation, which EditModeOn turned off while
            ' the number editor was active.
            myMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Up, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToPreviousRow)
            myMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Down, Keys.None), FarPoint.Win.Spread.SpreadActions.MoveToNextRow)
        End If

    End Sub
    ''' <summary>
    ''' スプレットシート有効化無効化イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdList_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdList.EnabledChanged
        Dim sheet As FarPoint.Win.Spread.SheetView = spdList.ActiveSheet

        ' volumeWayCtrl switches spdList on and off with the mode, and the gray rows make the
        ' disabled state visible.
        If spdList.Enabled Then
            sheet.AlternatingRows(0).BackColor = TSConstants.ListAlternatingRowsBackColor0
            sheet.AlternatingRows(1).BackColor = TSConstants.ListAlternatingRowsBackColor1
        Else
            sheet.AlternatingRows(0).BackColor = Color.LightGray
            sheet.AlternatingRows(1).BackColor = Color.DarkGray
        End If
    End Sub
    ''' <summary>
    ''' スプレッドシートアクティブセルEnter押下イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub spdList_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdList.EditModeOn

        ' The column filter here is the same as in EditModeOff, so the KeyUp handler added here is
        ' removed there. Editing any other column never adds it.
        Dim column As Integer = Me.spdList.ActiveSheet.ActiveColumnIndex
        If Not column.Equals(3) Then Exit Sub


        '編集モードではキーを無効化されているので、キーイベントを追加する。
        AddHandler Me.spdList.EditingControl.KeyUp, AddressOf spdList_KeyUp

        Dim row As Integer = Me.spdList.ActiveSheet.ActiveRowIndex

        'デフォルトの上下キーイベントをなし
        If TypeOf Me.spdList.ActiveSheet.GetCellType(row, column) Is FarPoint.Win.Spread.CellType.NumberCellType Then
            'EnterKeyDownActruibueでエンター有効
            Dim myMap As FarPoint.Win.Spread.InputMap = Me.spdList.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)
            ' While editing, Up and Down are mapped to no action, so the number editor receives
            ' the keys and the sheet does not leave the cell. EditModeOff maps the keys back.
            myMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Up, Keys.None), FarPoint.Win.Spread.SpreadActions.None)
            myMap.Put(New FarPoint.Win.Spread.Keystroke(Keys.Down, Keys.None), FarPoint.Win.Spread.SpreadActions.None)
        End If
    End Sub
    ''' <summary>
    ''' 出題数セル編集中のキー入力（EditModeOnで追加）。編集中の値を含めた合計出題数を表示し直す。
    ''' </summary>
    Private Sub spdList_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' For the active row, the editor's current text is used, because the cell value is only
        ' updated when edit mode ends; other rows use their stored values. Example: rows 5 and 3
        ' with 12 typed into the second row give 17. The MaxQNum clamp runs only in EditModeOff,
        ' so this preview can go above MaxQNum.
        Dim totalcount As Integer = 0
        With Me.spdList.ActiveSheet
            For index As Integer = 0 To .RowCount - 1
                If index = .ActiveRowIndex Then
                    totalcount += NullToZero(CType(sender, Control).Text)
                Else
                    totalcount += NullToZero(.GetValue(index, column.count))
                End If
            Next
        End With
        setTotalCount(totalcount)
    End Sub
    ''' <summary>
    ''' テスト作成数入力チェック用のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtNum_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNum.ValueChanged
        ' The duplicate option is re-evaluated on every change of the pattern count.
        chkAllowDuplicateEnableCtrl()


    End Sub
#End Region

#Region "public method"
    ''' <summary>
    ''' ユーザーコントロール初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitForm()
        ' Leaves the control with no mode selected, a total of 10, an empty grid, zero in both
        ' count labels and the volume panel disabled.
        Console.WriteLine("uctlEasy:InitForm:start")

        volumeAreaEnabeleCtrl(False)
        initVolume()

        Console.WriteLine("uctlEasy:InitForm:end")
    End Sub

    ''' <summary>
    ''' 表示時の処理を行う
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowCtrl()
        Console.WriteLine("uctlEasy:ShowCtrl:start")

        Try
            ' The Finally block resumes layout on every path, including the early exit when no
            ' index data is loaded.
            Me.SuspendLayout()
            Me.spdList.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
            volumeAreaEnabeleCtrl(False)

            '模試問設定DataSetを作成する
            makeMondaiData()

            '出題範囲指定方法を保存
            saveRangeType()

            ' makeMondaiData has already run at this point, so _dsVolume exists even on this exit,
            ' but the tree and the stored condition are left unloaded.
            If _miniTestData Is Nothing OrElse _miniTestData.IndexData Is Nothing OrElse _miniTestData.IndexData.Data Is Nothing Then
                Exit Sub
            End If

            '目次を設定する
            With Me._UctlRangeTree1
                ' The tree receives a copy, so changes made through it do not touch the index data
                ' held by _miniTestData.
                .InitForm(Me._miniTestData.IndexData.Data.Copy())
            End With

            'XMLから条件を読み込む
            LoadCondition()

        Finally
            Me.ResumeLayout()
        End Try
        Console.WriteLine("uctlEasy:ShowCtrl:end")
    End Sub
    ''' <summary>
    ''' 入力チェック処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Inputchk() As Boolean
        'チェック
        Me._validate = False

        ' The checks run in this order: range, mode, the count for that mode, then the pattern
        ' count. The first failure shows a warning and returns False, with _validate still False.
        If Not UctlRangeTree1.Inputchk Then
            MsgBox.MsgBoxWrn("出題範囲を選択してください。")
            Return Me._validate
        End If

        '出題数指定方法未選択チェック
        If Me.volumetype.Equals(TSConstants.conditionWay_volume.None) Then
            MsgBox.MsgBoxWrn("出題数指定方法を選択してください。")
            Return Me._validate
        End If

        'テスト作成数未入力チェック
        Select Case Me.volumetype
            ' Empty text is checked before it is parsed, because Decimal.Parse throws on empty or
            ' non-numeric text.
            Case TSConstants.conditionWay_volume.SelectAll
                Dim str As String = Me.txtTotalNum.Text
                If str.Length.Equals(0) Then
                    MsgBox.MsgBoxWrn("総出題数を入力してください。")
                    Return Me._validate
                ElseIf Decimal.Parse(str) <= 0 Then
                    MsgBox.MsgBoxWrn("総出題数を入力してください。")
                    Return Me._validate
                End If

                ' The total is compared with MaxQNum as set by setSelectData, not with
                ' txtTotalNum.Maximum.
                If Me.MaxQNum < Decimal.Parse(str) Then
                    MsgBox.MsgBoxWrn("総出題数が多すぎます。")
                    Return Me._validate
                End If


            Case TSConstants.conditionWay_volume.SelectSpread

                ' In per-type mode, the validated value is the total in lblTotalCount, which
                ' setTotalCount last wrote from the grid.
                Dim str As String = Me.lblTotalCount.Text
                If str.Length.Equals(0) Then
                    MsgBox.MsgBoxWrn("出題数を入力してください。")
                    Return Me._validate
                ElseIf Decimal.Parse(str) <= 0 Then
                    MsgBox.MsgBoxWrn("出題数を入力してください。")
                    Return Me._validate
                End If

                If Me.MaxQNum < Decimal.Parse(str) Then
                    MsgBox.MsgBoxWrn("出題数が多すぎます。")
                    Return Me._validate
                End If

        End Select

        ' Only emptiness is checked here.
        Dim num As String = txtNum.Text
        If num.Length.Equals(0) Then
            MsgBox.MsgBoxWrn("パターン作成数を入力してください。")
            Return Me._validate
        End If

        Me._validate = True

        Return Me._validate
    End Function
    ''' <summary>
    ''' 条件を読み込み
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadCondition()
        Console.WriteLine("uctlEasy:LoadCondition:start")

        Dim tsCon As TSConditionData = Me._tsConditionData

        'クラス数、問題種別、作成数を設定する
        With tsCon
            ' Stored values that lie outside the controls' ranges are replaced by setTotalNum and
            ' setNum instead of raising an error.
            Me.setTotalNum(.簡単モード総出題数)
            Me.setNum(.クラス数)
            chkAllowDuplicate.Checked = .テスト間の重複
            chkPutIn.Checked = .テストを１ページに収める
        End With

        '作った目次から出題範囲を設定する。
        With Me.UctlRangeTree1
            ' The tree gets a clone of 目次, so its edits do not change the stored condition until
            ' saveIndex copies them back.
            .IsLoading = True
            .Condition = CType(Me._tsConditionData.目次.Clone, Hashtable)
            .LoadCondition()
            .IsLoading = False
        End With

        '範囲を選択していないときはここで抜ける
        If Not UctlRangeTree1.Inputchk Then
            Console.WriteLine("uctlEasy:LoadCondition:Return end1")
            Exit Sub
        End If

        '問題ファイルから該当範囲の問題文のみを抜き出し
        narrowDownMiniTestdata()

        '設問ごと出題可能数テーブル抽出
        setSelectData()

        ' The panel is enabled before the radio is checked, so volumeWayCtrl, run by the radio
        ' handler, can enable the matching input.
        volumeAreaEnabeleCtrl(True)

        '出題数指定方法でラジオボタンのチェックを設定する
        With Me._tsConditionData
            ' A stored SelectDetail is shown with rbtSpread. The radio handler then stores
            ' SelectSpread back into the condition, so a loaded SelectDetail becomes SelectSpread.
            Me.volumetype = .出題数指定方法
            Select Case Me.volumetype
                Case TSConstants.conditionWay_volume.SelectAll
                    rbtAll.Checked = True
                    'テスト作成数は動的項目なので保存しない
                Case TSConstants.conditionWay_volume.SelectSpread, TSConstants.conditionWay_volume.SelectDetail
                    rbtSpread.Checked = True
                ' Any other stored mode, None included, leaves the panel disabled even though a
                ' range was loaded.
                Case Else
                    volumeAreaEnabeleCtrl(False)
                    Console.WriteLine("uctlEasy:LoadCondition:Return end2")
                    Exit Sub
            End Select
        End With

        Console.WriteLine("uctlEasy:LoadCondition:end")
    End Sub
    ''' <summary>
    ''' 条件を保存
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SaveCondition()
        Console.WriteLine("uctlEasy:SaveCondition:start")

        '設定内容をセット
        Me._tsConditionData = TSConditionData.GetInstance
        ' Saving runs in the order mode, then range from the tree, then counts and options from
        ' the input controls.
        saveVolumeType()
        saveIndex()
        saveVolume()

        Console.WriteLine("uctlEasy:SaveCondition:end")
    End Sub
#End Region

#Region "private method"
    ''' <summary>
    ''' ラジオボタンの選択を初期化する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initRadioSelect()
        Console.WriteLine("uctlEasy:initRadioSelect:start")
        'ラジオボタンの選択を外す
        Dim obj As Object
        ' The loop visits only the direct children of pnlVolume. Unchecking fires
        ' rbtVolumeWay_CheckedChanged, but that handler ignores unchecked buttons.
        For Each obj In Me.pnlVolume.Controls
            '当コントロール内にラジオボタン出なければ次へ
            If Not TypeOf obj Is RadioButton Then Continue For

            '型変換
            Dim rbt As RadioButton = CType(obj, RadioButton)
            'ラジオボタン選択外し
            rbt.Checked = False
        Next

        Console.WriteLine("uctlEasy:initRadioSelect:end")
    End Sub
    ''' <summary>
    ''' 出題数設定エリアの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initVolume()
        Console.WriteLine("uctlEasy:initVolume:start")

        '出題数設定エリアのラジオボタンの初期化
        initRadioSelect()

        '出題数設定エリアのコントロールの制御
        volumetype = TSConstants.conditionWay_volume.None
        ' With mode None, volumeWayCtrl leaves both the total box and the grid disabled.
        volumeWayCtrl(volumetype)

        '総出題数：10
        setTotalNum(10)
        ' The available count shows 0 until setSelectData runs for a chosen range.
        setMaxCount(0)

        '項目一覧スプレットシー最速ト初期化
        Me.spdList.ActiveSheet.RowCount = 0

        'アクティブを外す
        Me.spdList.SetCursor(FarPoint.Win.Spread.CursorType.Normal, Windows.Forms.Cursors.Default)
        Me.spdList.SetCursor(FarPoint.Win.Spread.CursorType.ColumnResize, Windows.Forms.Cursors.Default)

        '合計出題数初期化
        setTotalCount(0)

        Console.WriteLine("uctlEasy:initVolume:end")
    End Sub
    ''' <summary>
    ''' 出題数指定（指定方法）ラジオボタンの有効無効制御
    ''' </summary>
    ''' <param name="selectedItem"></param>
    ''' <remarks></remarks>
    Private Sub volumeWayCtrl(ByVal selectedItem As TSConstants.conditionWay_volume)
        ' Both inputs are disabled first, so they stay disabled when the panel is disabled or the
        ' mode is None. Otherwise exactly one input is enabled.
        Console.WriteLine("uctlEasy:volumeWayCtrl:start")

        'スプレッドと総出題定エリアをdisabledに
        txtTotalNum.Enabled = False
        spdList.Enabled = False

        '出題数設定エリアが有効状態なら
        If Me.pnlVolume.Enabled Then
            Dim b As Boolean
            'ラジオボタンの選択項目によって
            Select Case selectedItem
                Case TSConstants.conditionWay_volume.SelectAll
                    '総出題数エリア有効、スプレッド無効
                    b = True
                Case TSConstants.conditionWay_volume.SelectSpread, TSConstants.conditionWay_volume.SelectDetail
                    '総出題数エリア無効、スプレッド有効
                    b = False
                Case Else
                    Console.WriteLine("uctlEasy:volumeWayCtrl:Return end")
                    Exit Sub
            End Select

            ' b is True for SelectAll, which enables txtTotalNum and disables the grid;
            ' SelectSpread and SelectDetail give the reverse.
            txtTotalNum.Enabled = b
            spdList.Enabled = Not b
        End If

        Console.WriteLine("uctlEasy:volumeWayCtrl:end")
    End Sub
    ''' <summary>
    ''' 出題数設定有効無効コントロール
    ''' </summary>
    ''' <param name="DoEnabled"></param>
    ''' <remarks></remarks>
    Private Sub volumeAreaEnabeleCtrl(ByVal DoEnabled As Boolean)
        ' volumeWayCtrl reads this panel state to decide whether to enable either input, so
        ' callers set the panel before the radio handler runs.
        pnlVolume.Enabled = DoEnabled
    End Sub
    ''' <summary>
    ''' 重複許可チェックボックス有効コントロール
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub chkAllowDuplicateEnableCtrl()

        ' Duplicates between tests only matter when more than one test is made. A value of 1
        ' disables the checkbox, and 2 or more enables it; its checked state is kept either way.
        If Decimal.One < txtNum.Value Then
            chkAllowDuplicate.Enabled = True
        Else
            chkAllowDuplicate.Enabled = False
        End If


    End Sub
    ''' <summary>
    ''' 設問ごと出題可能数テーブルセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setListData()
        Console.WriteLine("uctlEasy:setListData:start")

        'スプレットシート最初期化

        Me.spdList.ActiveSheet.RowCount = 0
        Me.lblTotalCount.Text = 0

        '出題数生成情報を取得（繰り返し回数、設問形式）
        Dim tsCon As TSConditionData = Me._tsConditionData

        ' The stored mode is temporarily forced to SelectSpread during the rebuild and put back at
        ' the end, so callers see their own value unchanged afterwards.
        Dim tmpVolumetype As TSConstants.conditionWay_volume = tsCon.出題数指定方法

        tsCon.出題数指定方法 = TSConstants.conditionWay_volume.SelectSpread

        '出題数データをデータセットに入れる
        Dim tmpDS As New TSMiniTestDataControler

        '設問部テーブルへの出題数（データテーブル）設定
        Dim detailDt As DataTable = _dsVolume.Tables("DTMONDAI")
        ' DTMONDAI is cleared on every call, so rows never pile up across range changes. The table
        ' comes from _dsVolume, which makeMondaiData must have created beforehand.
        detailDt.Clear()

        ' The count table built from _narrowDT is sorted by 問題形式, so the grid lists the question
        ' types in that order.
        Dim narrowCountData As DataView = tmpDS.GetShutsudaiCount(_narrowDT).DefaultView
        narrowCountData.RowFilter = ""
        narrowCountData.Sort = "問題形式"

        '------------------------------------------------------------------
        'テスト作成数で繰り返し、行を追加して問題形式毎の行を追加
        Dim cntTest As Integer
        For cntTest = 0 To narrowCountData.Count - 1
            Dim newRow As DataRow = detailDt.NewRow
            ' Columns are copied by position, so the DTMONDAI column order must match these
            ' indexes. Positions 18 and 19 are read back below by the names count and 出題数.
            newRow(0) = narrowCountData(cntTest)("章番号")
            newRow(1) = narrowCountData(cntTest)("節番号")
            newRow(2) = narrowCountData(cntTest)("項番号")
            newRow(3) = narrowCountData(cntTest)("問題形式")
            ' Positions 4 to 8 and 17 are left empty, because the grid takes its type name from
            ' the child row instead.
            newRow(4) = String.Empty '章名（表示用）
            newRow(5) = String.Empty '節名（表示用）
            newRow(6) = String.Empty '項名（表示用）
            newRow(7) = String.Empty '設問順（表示用）
            newRow(8) = String.Empty '設問形式（表示用）
            newRow(9) = narrowCountData(cntTest)("絞込条件1") '絞込条件1
            newRow(10) = narrowCountData(cntTest)("絞込条件2") '絞込条件2
            newRow(11) = narrowCountData(cntTest)("絞込条件3") '絞込条件3
            newRow(12) = narrowCountData(cntTest)("絞込条件4") '絞込条件4
            newRow(13) = narrowCountData(cntTest)("絞込条件5") '絞込条件5
            newRow(14) = narrowCountData(cntTest)("絞込条件6") '絞込条件6
            newRow(15) = narrowCountData(cntTest)("絞込条件7") '絞込条件7
            newRow(16) = narrowCountData(cntTest)("絞込条件8") '絞込条件8
            newRow(17) = String.Empty
            newRow(18) = narrowCountData(cntTest)("Count")
            newRow(19) = narrowCountData(cntTest)("出題数")
            detailDt.Rows.Add(newRow)
        Next

        'テーブルの情報をスプレッドに表示
        '親子関係を持っていて面倒なので一行ずつ取得。
        Dim sheet As FarPoint.Win.Spread.SheetView = spdList.ActiveSheet


        Dim index As Integer = 0
        Dim miniCount As Integer = 0
        ' For long-sentence types, the grid is left empty and the total comes from the preview's
        ' question count.
        If TSCommon.purposeType = TSConstants.TestType.Id.LongSentence OrElse _
           TSCommon.purposeType = TSConstants.TestType.Id.CombinationLongSentence Then

            '長文問題の出題数
            miniCount = LongSentenceFillingPreviwe.GetInstance.getQuestionCount
        Else
            'テスト数
            For Each vRow As DataRow In _dsVolume.Tables("DTMONDAI").Rows
                ' Rows are added one at a time, because each type name comes from a child row
                ' reached through the DTMONDAI_DTKEISIKI relation. Only the first child row is
                ' used.
                sheet.AddRows(index, 1)
                '設問形式No
                sheet.SetValue(index, column.typeNo, vRow.Item("問題形式"))
                '出題可能数
                sheet.SetValue(index, column.countAll, vRow.Item("count"))
                '出題数
                sheet.SetValue(index, column.count, vRow.Item("出題数"))
                '図番作成終了
                '----------------------------------------------
                For Each cRow As DataRow In vRow.GetChildRows("DTMONDAI_DTKEISIKI")
                    '設問形式名
                    sheet.SetValue(index, column.type, cRow.Item("名前"))
                    Exit For
                Next
                index += 1

                '設問ごと合計出題数計算
                miniCount += NullToZero(vRow.Item("出題数"))
            Next
        End If
        Me.setTotalCount(miniCount)

        '----------------------------------------------

        lstItemSetting()

        '変更されないように元に戻す
        tsCon.出題数指定方法 = tmpVolumetype

        Console.WriteLine("uctlEasy:setListData:end")
    End Sub
    ''' <summary>
    ''' スプレットシート項目設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lstItemSetting()
        Console.WriteLine("uctlEasy:lstItemSetting:start")

        With spdList.ActiveSheet

            Dim cntTotal As Integer = .RowCount

            For i As Integer = 0 To cntTotal - 1

                ' Each row gets its own clone of the number cell type, so the upper limit can
                ' differ per row. For example, a type with 出題可能数 8 accepts 0..8 in its 出題数 cell.
                Dim val As Integer = CInt(.GetValue(i, column.countAll))
                Dim tmpCellType As FarPoint.Win.Spread.CellType.NumberCellType = DirectCast(.GetCellType(i, column.count), FarPoint.Win.Spread.CellType.NumberCellType)
                Dim cellType As FarPoint.Win.Spread.CellType.NumberCellType = DirectCast(tmpCellType.Clone, FarPoint.Win.Spread.CellType.NumberCellType)
                cellType.MaximumValue = val
                cellType.MinimumValue = 0

                .Cells(i, column.count).CellType = cellType
            Next

        End With

        Console.WriteLine("uctlEasy:lstItemSetting:end")

    End Sub
    ''' <summary>
    ''' 合計総出題数設定
    ''' </summary>
    ''' <param name="cnt">総出題数</param>
    ''' <remarks></remarks>
    Private Sub setTotalCount(ByVal cnt As Integer)
        Me.lblTotalCount.Text = cnt.ToString
    End Sub
    ''' <summary>
    ''' 設問形式ごと出題可能数設定
    ''' </summary>
    ''' <param name="cnt">最大出題数</param>
    ''' <remarks></remarks>
    Private Sub setMaxCount(ByVal cnt As Integer)
        Me.lblMaxCount.Text = cnt.ToString
    End Sub
    ''' <summary>
    ''' 総出題数コントロール設定
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Private Sub setTotalNum(ByVal value As Integer)
        Try
            ' A value outside the control's range raises ArgumentOutOfRangeException and is
            ' replaced by Maximum, so a stored 500 with Maximum 120 gives 120. A value below
            ' Minimum also becomes Maximum, and any other exception is rethrown.
            txtTotalNum.Value = value
        Catch ex As ArgumentOutOfRangeException
            txtTotalNum.Value = txtTotalNum.Maximum
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' パターン作成数コントロール設定
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Private Sub setNum(ByVal value As Integer)
        Try
            ' Any value out of range becomes Minimum; for example, 15 with the 1..10 range set in
            ' New gives 1.
            txtNum.Value = value
        Catch ex As ArgumentOutOfRangeException

            txtNum.Value = txtNum.Minimum
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' 設問ごと出題数テーブルセット＆処理コントロール有効化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setSelectData()

        ' Without narrowed data, every limit drops to 0 and the grid is not rebuilt.
        If _narrowDT Is Nothing Then

            setMaxCount(0)
            txtTotalNum.Minimum = 0 'Value < Minimumでも実行時エラーにならないため最後に代入
            txtTotalNum.Maximum = 0 'Value > Maximumでも実行時エラーにならないため最後に代入
            txtTotalNum.Value = 0
            Me.MaxQNum = 0
            Exit Sub
        End If

        With Me.txtTotalNum

            '最小値を設定
            .Minimum = 1

            Dim count As Integer = 0
            Dim maxCount As Integer = 0

            '長文問題の場合、上限は設定値とする
            If TSCommon.purposeType = TSConstants.TestType.Id.LongSentence OrElse _
                TSCommon.purposeType = TSConstants.TestType.Id.CombinationLongSentence Then
                ' For long-sentence types, count is the preview's question count and the cap comes
                ' from the settings. For other types, count is the number of narrowed rows and the
                ' cap is a constant.
                count = LongSentenceFillingPreviwe.GetInstance.getQuestionCount
                maxCount = My.Settings.long_sentence_max_question
            Else
                '絞込み後出題可能数カウント
                count = _narrowDT.Rows.Count
                maxCount = TSConstants.MaxTestQNum
            End If


            'データ数の少ないほうをセット
            If maxCount < count Then
                ' Example: 250 rows with a cap of 200 give both Maximum and MaxQNum 200. For 30
                ' rows with a cap of 200, the Else branch gives Maximum 30 while MaxQNum stays
                ' 200, so EditModeOff and Inputchk test against the cap.
                .Maximum = maxCount
                Me.MaxQNum = maxCount
            Else
                .Maximum = count
                Me.MaxQNum = maxCount
            End If

            '出題可能数設定
            setMaxCount(count)

        End With

        '設問ごと出題可能数テーブルセット
        setListData()

    End Sub
    ''' <summary>
    ''' 問題ファイルから該当範囲の問題文のみを抜き出し
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub narrowDownMiniTestdata()
        Console.WriteLine("uctlEasy:narrowDownMiniTestdata:start:" & Now.ToString)

        Me._narrowDT = New DataTable

        '出題データをデータセットに入れる
        Dim tmpDS As New TSMiniTestDataControler


        '問題文のソートを解除する(ソートされていると絞込みに失敗する)。
        Me._miniTestData.MondaiData.Data.DefaultView.RowFilter = String.Empty
        ' The result is copied into _narrowDT, so later use of _narrowDT works on its own table
        ' rather than the one NarrowDownToRangesData returned.
        Me._narrowDT = tmpDS.NarrowDownToRangesData(Me._miniTestData.MondaiData.Data).Copy()

        Console.WriteLine("uctlEasy:narrowDownMiniTestdata:end:" & Now.ToString)
    End Sub
    ''' <summary>
    ''' 模試問題作成用目次と設問アイコンを紐づけるためのデータを作成する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub makeMondaiData()
        '空の出題数生成用データセットを構築する
        Me._dsVolume = New TSDSVolumeList
        ' _dsVolume is replaced by an empty set on every call, even when the method exits early,
        ' and setListData later fills its DTMONDAI table.
        Dim keisikiTable As DataTable = _dsVolume.Tables("DTKEISIKI")

        '設問形式のデータを作成
        If Me._miniTestData.QuestionTypeData Is Nothing OrElse _
            Me._miniTestData.QuestionTypeData.Data Is Nothing Then
            ' Without question-type data, DTKEISIKI stays empty, so setListData finds no child
            ' rows and the type name column stays blank.
            Exit Sub
        End If
        Dim keisikiView As DataView = Me._miniTestData.QuestionTypeData.Data.DefaultView
        keisikiView.RowFilter = String.Empty
        ' Rows are imported in 番号 order. ImportRow copies them into the data set, where the
        ' DTMONDAI_DTKEISIKI relation links grid rows to type names.
        keisikiView.Sort = "番号"
        Dim i As Integer
        For i = 0 To keisikiView.Count - 1
            keisikiTable.ImportRow(keisikiView(i).Row)
        Next
    End Sub
    Private Sub saveRangeType()
        ' Easy mode records SelectRange as the range method every time ShowCtrl shows the control.
        Me._tsConditionData.出題範囲指定方法 = TSConstants.conditionWay_range.SelectRange
    End Sub
    ''' <summary>
    ''' 目次の保存
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub saveIndex()
        '出題範囲
        Me.UctlRangeTree1.SaveCondition()
        With Me._tsConditionData
            ' The tree first writes its selection into its own Condition. A clone is then stored,
            ' so later edits in the tree do not change the saved 目次.
            .目次 = CType(UctlRangeTree1.Condition.Clone, Hashtable)
        End With
    End Sub
    ''' <summary>
    ''' 指定方法（出題数指定方法）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub saveVolumeType()
        ' Both the radio handler and SaveCondition call this, so the condition follows the mode as
        ' soon as it changes.
        Me._tsConditionData.出題数指定方法 = Me.volumetype
    End Sub
    Private Sub saveVolume()
        Console.WriteLine("uctlEasy:saveVolume:start")

        With Me._tsConditionData

            '総出題数（簡単モード）
            Dim value As String = Me.txtTotalNum.Text
            ' An empty total is stored as 1; otherwise the text is parsed as Decimal and converted
            ' with CInt.
            If value.Length.Equals(0) Then
                .簡単モード総出題数 = 1
            Else
                .簡単モード総出題数 = CInt(Decimal.Parse(value))
            End If

            '設問ごと出題数
            Dim questionHs As New Hashtable
            Dim miniCount As Integer = 0
            With spdList.ActiveSheet
                Dim key, questionNo As String
                Dim idex As Integer
                Dim count As Integer
                For idex = 0 To .RowCount - 1
                    questionNo = .GetValue(idex, column.typeNo).ToString
                    count = CInt(.GetValue(idex, column.count))
                    '問題形式番号_章_節_項
                    key = String.Format("{0},{1},{2},{3},{4},{5}", questionNo, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty)
                    questionHs.Add(key, count)

                Next
            End With
            ' For long-sentence types the grid has no rows, so the stored table is empty.
            .簡単モード出題数指定 = CType(questionHs.Clone, Hashtable)

            'クラス数
            value = txtNum.Text
            ' An empty pattern count is stored as 1; otherwise the control's Value is used instead
            ' of its text.
            If value.Length.Equals(0) Then
                .クラス数 = 1
            Else
                .クラス数 = CInt(txtNum.Value)
            End If

            'テスト間の重複
            .テスト間の重複 = chkAllowDuplicate.Checked

            'テストを１ページ収める
            .テストを１ページに収める = chkPutIn.Checked
        End With

        Console.WriteLine("uctlEasy:saveVolume:end")
    End Sub
#End Region

End Class
