' Lets the user pick how the question range is given (index tree, one of five lists, a page range,
' two word-number ranges or a tree) and edit the details for that choice. Each choice is a radio
' button in FlowLayoutPanel1 paired with a detail control that the constructor creates and stacks,
' docked to fill, in pnlDetail, and visibleCtrl shows only the control whose button is checked.
' Settings move between the detail controls and the shared TSConditionData instance: checking a
' button loads its details, unchecking saves them, and LoadCondition and SaveCondtion do the same
' when called from outside. InitForm must run first to show the buttons and seed the detail
' controls from TSMiniTestFiles. The _isInitializeing flag stops saving while code, rather than
' the user, changes the buttons.
Option Explicit On

Imports fenrorex.telmeRa

Public Class uctlRange

    ''' <summary>
    ''' Kind of detail editor a radio button leads to; the constructor stores it in each button's
    ''' Tag.
    ''' </summary>
    Private Enum DetailType
        FromTo  '   開始～終了
        Tree    '　　ツリー
        List    '　　リスト
    End Enum

    '　made 2012.08.03　------------------ s
    '   classCreate.cが呼び出される前に出題範囲のコントロールをロードしてしまうように
    '   したため，前処理を変更
    Friend WithEvents _uctlRangeFromTo1 As uctlRangeFromTo
    ''' <summary>
    ''' One detail control per radio button, but the numbers do not match the buttons:
    ''' _uctlRangeFromTo3 serves the page range, _uctlRangeFromTo1 and _uctlRangeFromTo2 serve the
    ''' two word-number ranges, _uctlRangeTree1 serves the index and _uctlRangeTree2 the tree.
    ''' </summary>
    Friend WithEvents _uctlRangeFromTo2 As uctlRangeFromTo
    Friend WithEvents _uctlRangeFromTo3 As uctlRangeFromTo
    Friend WithEvents _uctlRangeList1 As uctlRangeList
    Friend WithEvents _uctlRangeList2 As uctlRangeList
    Friend WithEvents _uctlRangeList3 As uctlRangeList
    Friend WithEvents _uctlRangeList4 As uctlRangeList
    Friend WithEvents _uctlRangeList5 As uctlRangeList
    Friend WithEvents _uctlRangeTree1 As uctlRangeTree
    Friend WithEvents _uctlRangeTree2 As uctlRangeTree
    '　made 2012.08.03　------------------ e

    Private _tsSysConf As TSSysCondition
    ''' <summary>
    ''' Stays Nothing until Load or InitForm fetches the singleton; the checked branch of
    ''' rbn_CheckedChanged and every load and save helper use it, so no button may become checked
    ''' before then.
    ''' </summary>
    Private _tsConditionData As TSConditionData

    Public Event RangetypeChanged()

    Private _isInitializeing As Boolean
    ''' <summary>
    ''' While True, a button being unchecked does not save its details; it is raised around every
    ''' change of the buttons made by code.
    ''' </summary>
    Public Property IsInitializeing() As Boolean
        Get
            Return _isInitializeing
        End Get
        Set(ByVal value As Boolean)
            _isInitializeing = value
        End Set
    End Property

    Private _rangeType As TSConstants.conditionWay_range
    ''' <summary>
    ''' Set by a checked button or by loadRangeType, and read by Inputchk, saveDetailCondition and
    ''' loadConditionSelector; InitForm does not reset it, so it keeps its old value after InitForm.
    ''' </summary>
    Public Property RangeType() As TSConstants.conditionWay_range
        Get
            Return _rangeType
        End Get
        Set(ByVal value As TSConstants.conditionWay_range)
            _rangeType = value
        End Set
    End Property

    Private _israngeTypeChanged As Boolean
    ''' <summary>
    ''' Set True by InitForm and by a check whose type equals the stored one; in this class only the
    ''' constructor and the public setter set it False.
    ''' </summary>
    Public Property IsRangeTypeChanged() As Boolean
        Get
            Return _israngeTypeChanged
        End Get
        Set(ByVal value As Boolean)
            _israngeTypeChanged = value
        End Set
    End Property

    Private _validate As Boolean
    ''' <summary>
    ''' Result of the last Inputchk; False until every check for the current RangeType passes.
    ''' </summary>
    Public Property IsValid() As Boolean
        Get
            Return _validate
        End Get
        Set(ByVal value As Boolean)
            _validate = value
        End Set
    End Property

    '----------------------------------------------------------------------
    ' コンストラクタ
    '----------------------------------------------------------------------
    Public Sub New()
        ' The flag goes up before InitializeComponent so that any CheckedChanged raised while the
        ' designer code or initRadioSelect sets up the buttons skips saveDetailCondition, which
        ' would otherwise use _tsConditionData while it is still Nothing.
        System.Console.WriteLine("uctlRange:New")

        '処理フラグセット（処理中にしておく）
        _isInitializeing = True

        'フォーム初期化
        InitializeComponent()

        'チェックフラグ
        _israngeTypeChanged = False

        'タグ付け
        rbnTree.Tag = DetailType.Tree
        ' rbnIndex gets the Tree kind, the same as rbnTree, because both lead to a tree-style
        ' detail control.
        rbnIndex.Tag = DetailType.Tree

        ' The five list buttons share the List kind, and the page and word-number buttons below
        ' share FromTo.
        rbnList1.Tag = DetailType.List
        rbnList2.Tag = DetailType.List
        rbnList3.Tag = DetailType.List
        rbnList4.Tag = DetailType.List
        rbnList5.Tag = DetailType.List

        rbnPage.Tag = DetailType.FromTo
        rbnWordNo.Tag = DetailType.FromTo
        rbnWordNo2.Tag = DetailType.FromTo

        '初期設定
        invisibleRadio()

        '---------------------------------------------------------------------
        '   made 2012.07.04
        '   作成したコントロールを保持する
        'made 2012.08.03　------------------ s
        '       classCreate.cが呼び出される前に出題範囲のコントロールをロードしてしまうように
        '       したため，前処理を変更
        _uctlRangeTree1 = New uctlRangeTree()
        ' Every detail control is built hidden and docked to fill pnlDetail, so all of them
        ' overlap in the same area and only visibility decides which one shows.
        With _uctlRangeTree1
            .Location = New Point(0, 0)
            .Visible = False
            .Dock = DockStyle.Fill
        End With
        _uctlRangeList1 = New uctlRangeList()
        With _uctlRangeList1
            .Location = New Point(0, 0)
            .Visible = False
            .Dock = DockStyle.Fill
        End With
        _uctlRangeList2 = New uctlRangeList()
        With _uctlRangeList2
            .Location = New Point(0, 0)
            .Visible = False
            .Dock = DockStyle.Fill
        End With
        _uctlRangeList3 = New uctlRangeList()
        With _uctlRangeList3
            .Location = New Point(0, 0)
            .Visible = False
            .Dock = DockStyle.Fill
        End With
        _uctlRangeList4 = New uctlRangeList()
        With _uctlRangeList4
            .Location = New Point(0, 0)
            .Visible = False
            .Dock = DockStyle.Fill
        End With
        _uctlRangeList5 = New uctlRangeList()
        With _uctlRangeList5
            .Location = New Point(0, 0)
            .Visible = False
            .Dock = DockStyle.Fill
        End With
        _uctlRangeFromTo3 = New uctlRangeFromTo()
        With _uctlRangeFromTo3
            .Location = New Point(0, 0)
            .Visible = False
            .Dock = DockStyle.Fill
        End With
        _uctlRangeFromTo1 = New uctlRangeFromTo()
        With _uctlRangeFromTo1
            .Location = New Point(0, 0)
            .Visible = False
            .Dock = DockStyle.Fill
        End With
        _uctlRangeFromTo2 = New uctlRangeFromTo()
        With _uctlRangeFromTo2
            .Location = New Point(0, 0)
            .Visible = False
            .Dock = DockStyle.Fill
        End With
        _uctlRangeTree2 = New uctlRangeTree()
        With _uctlRangeTree2
            .Location = New Point(0, 0)
            .Visible = False
            .Dock = DockStyle.Fill
        End With
        'made 2012.08.03　------------------ e

        pnlDetail.Controls.Add(_uctlRangeTree1)
        ' With at most one visible at a time, the order in which they are added does not change
        ' what appears.
        pnlDetail.Controls.Add(_uctlRangeList1)
        pnlDetail.Controls.Add(_uctlRangeList2)
        pnlDetail.Controls.Add(_uctlRangeList3)
        pnlDetail.Controls.Add(_uctlRangeList4)
        pnlDetail.Controls.Add(_uctlRangeList5)
        pnlDetail.Controls.Add(_uctlRangeFromTo3)
        pnlDetail.Controls.Add(_uctlRangeFromTo1)
        pnlDetail.Controls.Add(_uctlRangeFromTo2)
        pnlDetail.Controls.Add(_uctlRangeTree2)

        '初期処理

        initRadioSelect()

        'made 2012.07.28　------------------ s
        '   処理フラグクリア
        '   以下の条件では，出題数選択方法は常に表示（選択のみ有効にする）
        _isInitializeing = False
        'made 2012.07.28　------------------ e
    End Sub

    Private Sub _uctlRange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load gives _tsConditionData its value when InitForm has not run yet; until then a
        ' checked button would fail in rbn_CheckedChanged.
        System.Console.WriteLine("uctlRange:_uctlRange_Load")

        '設定に使用するクラスインスタンス取得
        _isInitializeing = True     'processing flag true
        _tsSysConf = TSSysCondition.GetInstance()
        _tsConditionData = TSConditionData.GetInstance()
        ' Load runs inside the owner's Visible = True; hiding here would keep the page hidden under
        ' Mono, so frmWizard.initUCtrl's Visible = False is what starts it hidden.
        _isInitializeing = False


    End Sub

    '----------------------------------------------------------------------
    ' 目次・範囲選択コントロール変更時　[イベント]
    ' 処理
    '   変更対象のチェック取得⇒　目次、範囲1～5、ページ範囲、単語番号
    '   の　何を選択しているか確認し選択したコントロールの表示
    '----------------------------------------------------------------------
    Private Sub rbn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnList1.CheckedChanged, rbnList2.CheckedChanged, rbnList3.CheckedChanged, rbnList4.CheckedChanged, rbnList5.CheckedChanged, rbnIndex.CheckedChanged, rbnPage.CheckedChanged, rbnWordNo.CheckedChanged, rbnWordNo2.CheckedChanged, rbnTree.CheckedChanged
        ' One handler for all ten buttons. When a button becomes checked it maps the sender to
        ' RangeType, loads the stored details into the matching control, shows only that control
        ' and raises RangetypeChanged. When a button becomes unchecked it saves the details for
        ' RangeType, so it relies on the old button's unchecking being handled before the new
        ' button's checked branch changes RangeType. Example: switching from rbnPage to rbnWordNo
        ' saves through saveConditionRangePage under PageRange, then sets WordNoRange and loads
        ' the word numbers into _uctlRangeFromTo1.
        System.Console.WriteLine("uctlRange:rbn_CheckedChanged")
        ' Paired with the ResumeLayout at the end; no branch returns early, so the pair stays
        ' balanced.
        Me.SuspendLayout()
        ' sender is typed Object, so Checked is resolved late-bound at run time and the handler
        ' works only for senders that have a Checked property.
        If sender.Checked Then
            Select Case True
                Case sender Is rbnIndex
                    RangeType = TSConstants.conditionWay_range.Index
                Case sender Is rbnList1
                    RangeType = TSConstants.conditionWay_range.Range1
                Case sender Is rbnList2
                    RangeType = TSConstants.conditionWay_range.Range2
                Case sender Is rbnList3
                    RangeType = TSConstants.conditionWay_range.Range3
                Case sender Is rbnList4
                    RangeType = TSConstants.conditionWay_range.Range4
                Case sender Is rbnList5
                    RangeType = TSConstants.conditionWay_range.Range5
                Case sender Is rbnPage
                    RangeType = TSConstants.conditionWay_range.PageRange
                Case sender Is rbnWordNo
                    RangeType = TSConstants.conditionWay_range.WordNoRange
                Case sender Is rbnWordNo2
                    RangeType = TSConstants.conditionWay_range.WordNoRange2
                Case sender Is rbnTree
                    RangeType = TSConstants.conditionWay_range.Tree
            End Select

            'ラジオボタンフィルター
            loadConditionSelector()

            ' The details are loaded before the control is shown, so it never appears with stale
            ' values.
            visibleCtrl()
            ' The flag becomes True only when the newly chosen type equals the one already stored
            ' in the condition data; this branch never sets it back to False.
            If _tsConditionData.出題範囲指定方法 = RangeType Then
                _israngeTypeChanged = True
            End If
            ' Raised on every check, including those LoadCondition causes through selectRangetype
            ' while IsInitializeing is True, so handlers that must ignore changes made by code
            ' should test that property.
            RaiseEvent RangetypeChanged()

        Else
            'made 2012.06.23　------ 追加 ------------ S
            If IsInitializeing Then
            Else
                ' saveDetailCondition repeats the flag test, so direct calls to it also respect
                ' the flag.
                saveDetailCondition()
            End If    'made 2012.06.23　------ 追加 ------------ E
        End If
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    '''　出題範囲選択ラジオコントロール非表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub invisibleRadio()
        ' The For Each casts each child of FlowLayoutPanel1 to RadioButton, so the panel must hold
        ' only radio buttons or the loop throws InvalidCastException.
        For Each ctrl As RadioButton In FlowLayoutPanel1.Controls
            ctrl.Visible = False
        Next
    End Sub

    ''' <summary>
    ''' ラジオボタンそれぞれの非選択
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initRadioSelect()
        ' Unchecking raises CheckedChanged for a button that was checked, so callers raise
        ' _isInitializeing first to keep those events from saving anything.
        For Each ctrl As RadioButton In FlowLayoutPanel1.Controls
            ctrl.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' 詳細表示コントロールを非表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub hideDetail()
        ' Hides every child of pnlDetail, which leaves the area empty until a button is checked.
        For Each ctrl As Control In pnlDetail.Controls
            ctrl.Visible = False
        Next
    End Sub

    ''' <summary>
    ''' 各出題範囲指定用コントロール表示処理
    ''' 呼び出し元：rbn_CheckedChanged
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub visibleCtrl()
        ' Visibility comes from the buttons' Checked state rather than from RangeType; because the
        ' buttons share FlowLayoutPanel1 and act as one group, at most one detail control ends up
        ' visible, and none if no button is checked.
        System.Console.WriteLine("uctlRange:visibleCtrl")
        'rangeTypeに従って表示処理
        _uctlRangeTree1.Visible = rbnIndex.Checked
        _uctlRangeList1.Visible = rbnList1.Checked
        _uctlRangeList2.Visible = rbnList2.Checked
        _uctlRangeList3.Visible = rbnList3.Checked
        _uctlRangeList4.Visible = rbnList4.Checked
        _uctlRangeList5.Visible = rbnList5.Checked
        _uctlRangeFromTo3.Visible = rbnPage.Checked
        _uctlRangeFromTo1.Visible = rbnWordNo.Checked
        _uctlRangeFromTo2.Visible = rbnWordNo2.Checked
        _uctlRangeTree2.Visible = rbnTree.Checked
    End Sub
    '----------------------------------------------------------------------
    ' 出題範囲の指定された方法の保存
    '   timing：チェックtrue時
    '----------------------------------------------------------------------
    Private Sub saveRangeType()
        ' Writes only the method selector; the type-specific helpers save the details separately.
        System.Console.WriteLine("uctlRange:saveRangeType")
        _tsConditionData.出題範囲指定方法 = RangeType
    End Sub

    '----------------------------------------------------------------------
    ' 出題範囲　選択※チェック解除時　
    '----------------------------------------------------------------------
    Private Sub saveDetailCondition()

        'made 2012.06.23　------ 追加 ------------ S
        If _isInitializeing Then
            Exit Sub
        End If
        'made 2012.06.23　------ 追加 ------------ E

        System.Console.WriteLine("uctlRange:saveDetailCondition")

        ' Picks the helper by RangeType; none, or any value not listed, leaves the condition data
        ' untouched.
        Select Case RangeType
            Case TSConstants.conditionWay_range.none
                Exit Sub
            Case TSConstants.conditionWay_range.Index
                saveConditionPage()
            Case TSConstants.conditionWay_range.Range1
                saveConditionRange1()
            Case TSConstants.conditionWay_range.Range2
                saveConditionRange2()
            Case TSConstants.conditionWay_range.Range3
                saveConditionRange3()
            Case TSConstants.conditionWay_range.Range4
                saveConditionRange4()
            Case TSConstants.conditionWay_range.Range5
                saveConditionRange5()
            Case TSConstants.conditionWay_range.PageRange
                saveConditionRangePage()
            Case TSConstants.conditionWay_range.WordNoRange
                saveConditionRangeWord1()
            Case TSConstants.conditionWay_range.WordNoRange2
                saveConditionRangeWord2()
            Case TSConstants.conditionWay_range.Tree
                saveConditionRangeTree()
        End Select
    End Sub

    ''' <summary>
    '''  条件クラスに目次の設定を保存
    ''' </summary>
    Private Sub saveConditionPage()
        ' SaveCondition runs first so the tree control's Condition is current. DirectCast needs
        ' Clone to return a Hashtable, and Hashtable.Clone makes a shallow copy, so 目次 gets its
        ' own table object while its entries stay shared with the control's.
        With _uctlRangeTree1
            .SaveCondition()
            _tsConditionData.目次 = DirectCast(.Condition.Clone(), Hashtable)   '  made 2012.07.16 クローン
        End With
    End Sub

    ''' <summary>
    '''  条件クラスに範囲1の設定を保存
    ''' </summary>
    Private Sub saveConditionRange1()
        ' The list controls use the same save-then-read order, but their Condition is stored as it
        ' is, with no clone.
        With _uctlRangeList1
            .SaveCondition()
            _tsConditionData.範囲1 = .Condition
        End With
    End Sub
    ''' <summary>
    '''  条件クラスに範囲2の設定を保存
    ''' </summary>
    Private Sub saveConditionRange2()
        With _uctlRangeList2
            .SaveCondition()
            _tsConditionData.範囲2 = .Condition
        End With
    End Sub
    ''' <summary>
    '''  条件クラスに範囲3の設定を保存
    ''' </summary>
    Private Sub saveConditionRange3()
        With _uctlRangeList3
            .SaveCondition()
            _tsConditionData.範囲3 = .Condition
        End With
    End Sub
    ''' <summary>
    '''  条件クラスに範囲4の設定を保存
    ''' </summary>
    Private Sub saveConditionRange4()
        With _uctlRangeList4
            .SaveCondition()
            _tsConditionData.範囲4 = .Condition
        End With
    End Sub
    ''' <summary>
    '''  条件クラスに範囲5の設定を保存
    ''' </summary>
    Private Sub saveConditionRange5()
        With _uctlRangeList5
            .SaveCondition()
            _tsConditionData.範囲5 = .Condition
        End With
    End Sub

    ''' <summary>
    '''  条件クラスにページ範囲の設定を保存
    ''' </summary>
    Private Sub saveConditionRangePage()
        ' Five start/end pairs, indexed 1 to 5, are copied straight from the from-to control;
        ' unlike the tree and list controls, it has no SaveCondition step.
        With _uctlRangeFromTo3
            '　↓規定値として実装するので保存します
            _tsConditionData.ページ開始1 = .Item(1)
            _tsConditionData.ページ開始2 = .Item(2)
            _tsConditionData.ページ開始3 = .Item(3)
            _tsConditionData.ページ開始4 = .Item(4)
            _tsConditionData.ページ開始5 = .Item(5)
            _tsConditionData.ページ終了1 = .EndNum(1)
            _tsConditionData.ページ終了2 = .EndNum(2)
            _tsConditionData.ページ終了3 = .EndNum(3)
            _tsConditionData.ページ終了4 = .EndNum(4)
            _tsConditionData.ページ終了5 = .EndNum(5)
        End With

    End Sub

    ''' <summary>
    '''  条件クラスに単語番号の設定を保存
    ''' </summary>
    Private Sub saveConditionRangeWord1()
        ' Same five-pair copy as the page range, from _uctlRangeFromTo1 into the 単語番号 fields.
        With _uctlRangeFromTo1
            _tsConditionData.単語番号開始1 = .Item(1)
            _tsConditionData.単語番号開始2 = .Item(2)
            _tsConditionData.単語番号開始3 = .Item(3)
            _tsConditionData.単語番号開始4 = .Item(4)
            _tsConditionData.単語番号開始5 = .Item(5)
            _tsConditionData.単語番号終了1 = .EndNum(1)
            _tsConditionData.単語番号終了2 = .EndNum(2)
            _tsConditionData.単語番号終了3 = .EndNum(3)
            _tsConditionData.単語番号終了4 = .EndNum(4)
            _tsConditionData.単語番号終了5 = .EndNum(5)
        End With
    End Sub

    ''' <summary>
    '''  条件クラスに単語番号2の設定を保存
    ''' </summary>
    Private Sub saveConditionRangeWord2()
        ' Same five-pair copy, from _uctlRangeFromTo2 into the 単語番号２ fields.
        With _uctlRangeFromTo2
            _tsConditionData.単語番号２開始1 = .Item(1)
            _tsConditionData.単語番号２開始2 = .Item(2)
            _tsConditionData.単語番号２開始3 = .Item(3)
            _tsConditionData.単語番号２開始4 = .Item(4)
            _tsConditionData.単語番号２開始5 = .Item(5)
            _tsConditionData.単語番号２終了1 = .EndNum(1)
            _tsConditionData.単語番号２終了2 = .EndNum(2)
            _tsConditionData.単語番号２終了3 = .EndNum(3)
            _tsConditionData.単語番号２終了4 = .EndNum(4)
            _tsConditionData.単語番号２終了5 = .EndNum(5)
        End With
    End Sub

    ''' <summary>
    '''  条件クラスにツリー設定を保存
    ''' </summary>
    Private Sub saveConditionRangeTree()
        ' Same as the index save except that the tree control's Condition is assigned as it is,
        ' with no clone.
        With _uctlRangeTree2
            .SaveCondition()
            _tsConditionData.ツリー = .Condition
        End With
    End Sub


    '----------------------------------------------------------------------
    ' 出題範囲　選択内容の取得
    '----------------------------------------------------------------------
    Private Sub loadRangeType()
        ' Sets only RangeType; the button and the details follow when selectRangetype and
        ' loadConditionSelector run, as in LoadCondition.
        RangeType = _tsConditionData.出題範囲指定方法
    End Sub
    '----------------------------------------------------------------------
    ' 出題範囲　選択処理
    '----------------------------------------------------------------------
    Private Sub selectRangetype()
        ' Checks the button that matches RangeType, which raises CheckedChanged and so unchecks
        ' the old button and loads and shows the new details. A button that is already checked
        ' raises nothing, and none leaves the buttons as they are.
        If RangeType.Equals(TSConstants.conditionWay_range.none) Then
            Exit Sub
        End If

        System.Console.WriteLine("uctlRange:selectRangetype")
        Select Case RangeType
            Case TSConstants.conditionWay_range.Index
                If Not rbnIndex.Checked Then rbnIndex.Checked = True
            Case TSConstants.conditionWay_range.Range1
                If Not rbnList1.Checked Then rbnList1.Checked = True
            Case TSConstants.conditionWay_range.Range2
                If Not rbnList2.Checked Then rbnList2.Checked = True
            Case TSConstants.conditionWay_range.Range3
                If Not rbnList3.Checked Then rbnList3.Checked = True
            Case TSConstants.conditionWay_range.Range4
                If Not rbnList4.Checked Then rbnList4.Checked = True
            Case TSConstants.conditionWay_range.Range5
                If Not rbnList5.Checked Then rbnList5.Checked = True
            Case TSConstants.conditionWay_range.PageRange
                If Not rbnPage.Checked Then rbnPage.Checked = True
            Case TSConstants.conditionWay_range.WordNoRange
                If Not rbnWordNo.Checked Then rbnWordNo.Checked = True
            Case TSConstants.conditionWay_range.WordNoRange2
                If Not rbnWordNo2.Checked Then rbnWordNo2.Checked = True
            Case TSConstants.conditionWay_range.Tree
                If Not rbnTree.Checked Then rbnTree.Checked = True
        End Select
    End Sub

    Private Sub loadConditionSelector()
        ' Counterpart of saveDetailCondition: copies the stored details for RangeType into the
        ' matching control; none, or any value not listed, loads nothing.
        System.Console.WriteLine("uctlRange:loadConditionSelector:S")
        Select Case RangeType
            Case TSConstants.conditionWay_range.Index
                loadConditionPage()
            Case TSConstants.conditionWay_range.Range1
                loadConditionRange1()
            Case TSConstants.conditionWay_range.Range2
                loadConditionRange2()
            Case TSConstants.conditionWay_range.Range3
                loadConditionRange3()
            Case TSConstants.conditionWay_range.Range4
                loadConditionRange4()
            Case TSConstants.conditionWay_range.Range5
                loadConditionRange5()
            Case TSConstants.conditionWay_range.PageRange
                loadConditionRangePage()
            Case TSConstants.conditionWay_range.WordNoRange
                loadConditionRangeWord1()
            Case TSConstants.conditionWay_range.WordNoRange2
                loadConditionRangeWord2()
            Case TSConstants.conditionWay_range.Tree
                loadConditionRangeTree()
        End Select
        System.Console.WriteLine("uctlRange:loadConditionSelector:E")
    End Sub
    ''' <summary>
    '''  条件クラスから目次の設定を読込
    ''' </summary>
    Private Sub loadConditionPage()
        ' Unlike the list controls, the tree controls get an explicit LoadCondition after
        ' Condition is assigned, and IsLoading is True only around that call.
        With _uctlRangeTree1
            .IsLoading = True           '  made 2012.07.24
            .Condition = _tsConditionData.目次
            .LoadCondition()            '  made 2012.07.24
            .IsLoading = False          '  made 2012.07.24
        End With
    End Sub

    ''' <summary>
    '''  条件クラスから範囲1の設定を読込
    ''' </summary>
    Private Sub loadConditionRange1()
        ' List controls only have their Condition assigned here; no LoadCondition call follows.
        With _uctlRangeList1
            .Condition = _tsConditionData.範囲1
        End With
    End Sub
    ''' <summary>
    '''  条件クラスから範囲2の設定を読込
    ''' </summary>
    Private Sub loadConditionRange2()
        With _uctlRangeList2
            .Condition = _tsConditionData.範囲2
        End With
    End Sub
    ''' <summary>
    '''  条件クラスから範囲3の設定を読込
    ''' </summary>
    Private Sub loadConditionRange3()
        With _uctlRangeList3
            .Condition = _tsConditionData.範囲3
        End With
    End Sub
    ''' <summary>
    '''  条件クラスから範囲4の設定を読込
    ''' </summary>
    Private Sub loadConditionRange4()
        With _uctlRangeList4
            .Condition = _tsConditionData.範囲4
        End With
    End Sub
    ''' <summary>
    '''  条件クラスから範囲5の設定を読込
    ''' </summary>
    Private Sub loadConditionRange5()
        With _uctlRangeList5
            .Condition = _tsConditionData.範囲5
        End With
    End Sub

    ''' <summary>
    '''  条件クラスからページ範囲の設定を読込
    ''' </summary>
    Private Sub loadConditionRangePage()
        ' Writes the five start/end pairs back in the same 1 to 5 order that
        ' saveConditionRangePage reads them.
        With _uctlRangeFromTo3
            .Item(1) = _tsConditionData.ページ開始1
            .Item(2) = _tsConditionData.ページ開始2
            .Item(3) = _tsConditionData.ページ開始3
            .Item(4) = _tsConditionData.ページ開始4
            .Item(5) = _tsConditionData.ページ開始5
            .EndNum(1) = _tsConditionData.ページ終了1
            .EndNum(2) = _tsConditionData.ページ終了2
            .EndNum(3) = _tsConditionData.ページ終了3
            .EndNum(4) = _tsConditionData.ページ終了4
            .EndNum(5) = _tsConditionData.ページ終了5
        End With
    End Sub


    ''' <summary>
    '''  条件クラスから単語番号1の設定を読込
    ''' </summary>
    Private Sub loadConditionRangeWord1()
        ' Mirror of saveConditionRangeWord1, using the 単語番号 fields.
        With _uctlRangeFromTo1
            .Item(1) = _tsConditionData.単語番号開始1
            .Item(2) = _tsConditionData.単語番号開始2
            .Item(3) = _tsConditionData.単語番号開始3
            .Item(4) = _tsConditionData.単語番号開始4
            .Item(5) = _tsConditionData.単語番号開始5
            .EndNum(1) = _tsConditionData.単語番号終了1
            .EndNum(2) = _tsConditionData.単語番号終了2
            .EndNum(3) = _tsConditionData.単語番号終了3
            .EndNum(4) = _tsConditionData.単語番号終了4
            .EndNum(5) = _tsConditionData.単語番号終了5
        End With
    End Sub
    ''' <summary>
    '''  条件クラスから単語番号2の設定を読込
    ''' </summary>
    Private Sub loadConditionRangeWord2()
        ' Mirror of saveConditionRangeWord2, using the 単語番号２ fields.
        With _uctlRangeFromTo2
            .Item(1) = _tsConditionData.単語番号２開始1
            .Item(2) = _tsConditionData.単語番号２開始2
            .Item(3) = _tsConditionData.単語番号２開始3
            .Item(4) = _tsConditionData.単語番号２開始4
            .Item(5) = _tsConditionData.単語番号２開始5
            .EndNum(1) = _tsConditionData.単語番号２終了1
            .EndNum(2) = _tsConditionData.単語番号２終了2
            .EndNum(3) = _tsConditionData.単語番号２終了3
            .EndNum(4) = _tsConditionData.単語番号２終了4
            .EndNum(5) = _tsConditionData.単語番号２終了5
        End With
    End Sub

    ''' <summary>
    '''  条件クラスからツリー設定を読込
    ''' </summary>
    Private Sub loadConditionRangeTree()
        ' Same bracketed load as the index tree, fed from ツリー instead of 目次.
        With _uctlRangeTree2
            .IsLoading = True           '  made 2012.07.24
            .Condition = _tsConditionData.ツリー
            .LoadCondition()            '  made 2012.07.24
            .IsLoading = False          '  made 2012.07.24
        End With
    End Sub


    '----------------------------------------------------------------------
    ' MiniTest設定ファイルを読み込んだタイトル文字列生成
    '----------------------------------------------------------------------
    Private Function editRangeTitle(ByVal title As String) As String
        'made 2012.08.08　------------------ s
        '   フォーム見直し
        Return String.Format("{0}で指定", title)
    End Function

    '----------------------------------------------------------------------
    ' 外部からの初期化呼び出し
    '----------------------------------------------------------------------
    Public Sub InitForm()
        ' Rebuilds the panel from the loaded TSMiniTestFiles. With saving suppressed it unchecks
        ' all buttons and hides all details, then shows only the buttons whose source is present,
        ' titles them through editRangeTitle and seeds each detail control with a Copy of the file
        ' data. No button is left checked and RangeType keeps its previous value, so LoadCondition
        ' or a click is needed to pick a type.
        System.Console.WriteLine("uctlRange:WriteLine")
        '   初期化処理中
        _isInitializeing = True

        ' Unchecked while the flag is up, so the unchecked branch of rbn_CheckedChanged saves
        ' nothing.
        initRadioSelect()
        hideDetail()


        'MiniTest設定ファイルが読み込まれているのであれば，
        'それに準じてフォーム表示

        '---------------------------------------------------------------------
        '   2012.07.19　made
        '   変数宣言／インスタンス取得
        Dim tsfiles As TSMiniTestFiles = TSMiniTestFiles.GetInstance()
        ' Fetched again here so that InitForm works even if Load has not run yet.
        _tsConditionData = TSConditionData.GetInstance()
        ' Inside a nested With the leading dot refers to the inner object, which is why tsfiles is
        ' named explicitly there; outside them, as with .RangeData1 or .MinimumPageNo, the dot
        ' refers to tsfiles.
        With tsfiles
            Me.SuspendLayout()
            '   レイアウト変更の要因としている全てのコントロールをオフにする
            invisibleRadio()
            '   ラジオボタンの表示と表示する値をMiniTest設定ファイルから取得
            '---------------------------------------------------------------------
            '   2012.07.12　made
            '   このコントロールフォームのデータを保存している
            '   tsfiles.（オブジェクト）の使用をループ単位で行うことを避ける
            If Not String.IsNullOrEmpty(.Index) Then
                ' A Nothing or empty title means there is no index, so its button stays hidden and
                ' its tree is not initialized.
                With rbnIndex
                    .Visible = True
                    .Text = editRangeTitle(tsfiles.Index)
                End With
                With _uctlRangeTree1
                    .InitForm(tsfiles.IndexData.Data.Copy)  'made 2012.07.16 クローン
                End With
            End If
            If Not String.IsNullOrEmpty(.Range1) Then
                With rbnList1
                    .Visible = True
                    .Text = editRangeTitle(tsfiles.Range1)
                End With
                ' Ranges 1 and 2 get their stored condition before InitForm; ranges 3 to 5 get
                ' theirs only when loadConditionSelector runs for them.
                _uctlRangeList1.Condition = _tsConditionData.範囲1
                _uctlRangeList1.InitForm(.RangeData1.Data.Copy)  'made 2012.07.16 クローン
            End If
            If Not String.IsNullOrEmpty(.Range2) Then
                With rbnList2
                    .Visible = True
                    .Text = editRangeTitle(tsfiles.Range2)
                End With
                _uctlRangeList2.Condition = _tsConditionData.範囲2
                _uctlRangeList2.InitForm(.RangeData2.Data.Copy)  'made 2012.07.16 クローン
            End If
            If Not String.IsNullOrEmpty(.Range3) Then
                With rbnList3
                    .Visible = True
                    .Text = editRangeTitle(tsfiles.Range3)
                End With
                _uctlRangeList3.InitForm(.RangeData3.Data.Copy)  'made 2012.07.16 クローン
            End If
            If Not String.IsNullOrEmpty(.Range4) Then
                With rbnList4
                    .Visible = True
                    .Text = editRangeTitle(tsfiles.Range4)
                End With
                _uctlRangeList4.InitForm(.RangeData4.Data.Copy)  'made 2012.07.16 クローン
            End If
            If Not String.IsNullOrEmpty(.Range5) Then
                With rbnList5
                    .Visible = True
                    .Text = editRangeTitle(tsfiles.Range5)
                End With
                _uctlRangeList5.InitForm(.RangeData5.Data.Copy)  'made 2012.07.16 クローン
            End If
            With rbnPage
                ' Page and word-number buttons are shown according to Boolean flags rather than
                ' titles, and their from-to controls are initialized with limits even when the
                ' button stays hidden. Example title: editRangeTitle("ページ範囲") gives "ページ範囲で指定".
                .Visible = tsfiles.RangePage
                .Text = editRangeTitle("ページ範囲")
            End With
            ' The unit label and the page limits go to _uctlRangeFromTo3, the control that
            ' visibleCtrl pairs with rbnPage.
            _uctlRangeFromTo3.InitForm("ページ", .MinimumPageNo, .MaximumPageNo)
            With rbnWordNo
                .Visible = tsfiles.RangeWord1
                .Text = editRangeTitle(tsfiles.WordNumber)
            End With
            _uctlRangeFromTo1.InitForm("番", .MinimumWordNo, .MaximumWordNo)
            'made 2012.07.24　------------------ s
            '   単語番号2
            With rbnWordNo2
                .Visible = tsfiles.RangeWord2
                .Text = editRangeTitle(tsfiles.WordNumber2)
            End With
            _uctlRangeFromTo2.InitForm("番", .MinimumWordNo2, .MaximumWordNo2)
            'made 2012.07.24　------------------ e

            '   ツリー
            If Not String.IsNullOrEmpty(.Tree) Then
                ' The tree follows the same rule as the index: no title, no button and no
                ' initialization.
                rbnTree.Visible = True
                rbnTree.Text = editRangeTitle(.Tree)
                With _uctlRangeTree2
                    .InitForm(tsfiles.TreeData.Data.Copy)  'made 2012.07.16 クローン
                End With
            End If

            '   made 2011.09.01　------------------------------------------------------ E
            'made 2012.06.23　------ 追加 ------------ S
            _israngeTypeChanged = True
            'made 2012.06.23　------ 追加 ------------ E
            '初期処理終了
            _isInitializeing = False
            Me.ResumeLayout()
        End With
    End Sub

    '----------------------------------------------------------------------
    ' 外部からの入力チェック呼び出し
    '   チェックのコントロールは
    '   前チェックにて　どちらかが選択されている事保証済み
    '----------------------------------------------------------------------
    Public Function Inputchk() As Boolean
        ' IsValid is reset to False first and becomes True only after every check for the current
        ' RangeType passes, so each early Return yields False.
        System.Console.WriteLine("uctlRange:Inputchk")
        'チェック選択されていない場合終了
        IsValid = False

        ' Without a chosen type nothing else can be checked, so the user is warned and False is
        ' returned.
        If RangeType.Equals(TSConstants.conditionWay_range.none) Then
            MsgBoxWrn("出題数選択方法が設定されていません。")
            Return IsValid
        End If

        '出題範囲チェック
        Select Case RangeType
            Case TSConstants.conditionWay_range.Index
                With _uctlRangeTree1
                    ' The index needs at least one entry set, and unless the tree allows multiple
                    ' selection, MultiSelectCheck must also pass.
                    If Not .Inputchk() Then
                        MsgBoxWrn(String.Format("{0}が設定されていません。", rbnIndex.Text))
                        Return IsValid
                    End If
                    If Not .CanMultiSelect Then
                        If Not .MultiSelectCheck Then
                            MsgBoxWrn("一度に複数のファイルを開くことはできません。")
                            Return IsValid
                        End If
                    End If
                End With
            Case TSConstants.conditionWay_range.Range1
                With _uctlRangeList1
                End With
            Case TSConstants.conditionWay_range.Range2
                With _uctlRangeList2
                End With
            Case TSConstants.conditionWay_range.Range3
                With _uctlRangeList3
                End With
            Case TSConstants.conditionWay_range.Range4
                With _uctlRangeList4
                End With
            Case TSConstants.conditionWay_range.Range5
                With _uctlRangeList5
                End With
            Case TSConstants.conditionWay_range.PageRange
                With _uctlRangeFromTo3
                    ' Going by the messages, ErrorCode 1 means no value is set and 2 means the
                    ' start is not below the end; any other code shows no message but still
                    ' returns False.
                    If Not .Inputchk() Then
                        Select Case .ErrorCode
                            Case 1
                                MsgBoxWrn(String.Format("{0}が設定されていません。", rbnPage.Text()))
                            Case 2
                                MsgBoxWrn("開始値は終了値より小さい値を設定してください。")
                        End Select
                        Return IsValid
                    End If
                End With
            Case TSConstants.conditionWay_range.WordNoRange
                With _uctlRangeFromTo1
                    ' Same check and messages for the first word-number range.
                    If Not .Inputchk() Then
                        Select Case .ErrorCode
                            Case 1
                                MsgBoxWrn(String.Format("{0}が設定されていません。", rbnWordNo.Text()))
                            Case 2
                                MsgBoxWrn("開始値は終了値より小さい値を設定してください。")
                        End Select
                        Return IsValid
                    End If
                End With
            Case TSConstants.conditionWay_range.WordNoRange2
                'made 2012.07.24　------------------ s
                '   単語番号2
                With _uctlRangeFromTo2
                    ' Same check and messages for the second word-number range.
                    If Not .Inputchk() Then
                        Select Case .ErrorCode
                            Case 1
                                MsgBoxWrn(String.Format("{0}が設定されていません。", rbnWordNo2.Text()))
                            Case 2
                                MsgBoxWrn("開始値は終了値より小さい値を設定してください。")
                        End Select
                        Return IsValid
                    End If
                End With
                'made 2012.07.24　------------------ e
            Case TSConstants.conditionWay_range.Tree
                With _uctlRangeTree2
                    ' The tree only needs something set; unlike the index, it has no
                    ' multiple-selection test.
                    If Not .Inputchk() Then
                        MsgBoxWrn(String.Format("{0}が設定されていません。", rbnTree.Text))
                        Return IsValid
                    End If
                End With
        End Select
        ' Reached only when no case above returned early.
        IsValid = True

        Return (IsValid)
    End Function

    Public Sub LoadCondition()
        ' Restores the panel from TSConditionData: reads the stored type and checks its button,
        ' then loads and shows the details explicitly, because checking a button that is already
        ' checked raises no CheckedChanged. IsInitializeing stays True throughout, so unchecking
        ' the old button does not overwrite stored details with what its control shows now.
        System.Console.WriteLine("uctlRange:LoadCondition:S")
        IsInitializeing = True
        loadRangeType()
        selectRangetype()
        loadConditionSelector()
        visibleCtrl()
        IsInitializeing = False
        System.Console.WriteLine("uctlRange:LoadCondition:E")
    End Sub

    '----------------------------------------------------------------------
    ' 外部からの値保存呼び出し
    '----------------------------------------------------------------------
    Public Sub SaveCondtion()
        ' Does nothing unless the condition data's purpose equals TSCommon.purposeType. Otherwise
        ' it stores RangeType, then the details of the first checked button in the order listed.
        ' The details follow the checked button, not RangeType, and when no button is checked only
        ' the type is stored.
        System.Console.WriteLine("uctlRange:SaveCondtion")
        If (_tsConditionData.目的 <> TSCommon.purposeType) Then Exit Sub
        saveRangeType()
        Select Case True
            Case rbnIndex.Checked
                saveConditionPage()
            Case rbnList1.Checked
                saveConditionRange1()
            Case rbnList2.Checked
                saveConditionRange2()
            Case rbnList3.Checked
                saveConditionRange3()
            Case rbnList4.Checked
                saveConditionRange4()
            Case rbnList5.Checked
                saveConditionRange5()
            Case rbnPage.Checked
                saveConditionRangePage()
            Case rbnWordNo.Checked
                saveConditionRangeWord1()
            Case rbnWordNo2.Checked
                saveConditionRangeWord2()
            Case rbnTree.Checked
                saveConditionRangeTree()
        End Select

    End Sub

End Class
