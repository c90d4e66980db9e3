' Lets the user choose how the number of questions is specified: one total count (rbtAll) or a
' per-question count in two display modes (rbtSpread, rbtSpread2). It shows the matching child
' control inside pnlDetail and keeps the choice in the condition object returned by
' TSConditionData.GetInstance. Both radio clicks and selectVolumetype go through rbtWay_ClickSub,
' which stores volumetype at once and sets which child is visible. Change events from either child
' reach conditionChange, which re-filters DataSource only when the filter tables differ from the
' last snapshot. The host calls InitForm, SetData, LoadCondition, Inputchk and SaveCondition, and
' LoadCondition reads the way back from condition data before applying it.
Imports fenrorex.telmeRa
Public Class uctlVolume
    ''' <summary>
    ''' Every load and save in this control reads or writes this object, so the chosen way and
    ''' counts are visible to other code that uses the same instance.
    ''' </summary>
    Private _tsConditionData As TSConditionData
    ''' <summary>
    ''' Holds cloned snapshots of the nine condition tables, and its IsChanged and copyToHistory
    ''' decide whether conditionChange re-filters.
    ''' </summary>
    Private _volConditonHist As New VolumeSubCondition

    Private WithEvents _uctlVolumeTotalCount As uctlVolumeTotalCount
    Private WithEvents _uctlVolumeQuestionCount As uctlVolumeQuestionCount
    ''' <summary>
    ''' Stays True until the constructor ends, and rbtWay_ClickSub skips the confirm-and-clear step
    ''' while it is True. The public setter can turn it back on.
    ''' </summary>
    Private _isInitializeing As Boolean = True
    ''' <summary>
    ''' NONE means no way is chosen: Inputchk warns on it and selectVolumetype leaves the screen as
    ''' it is.
    ''' </summary>
    Private _volumetype As TSConstants.conditionWay_volume

    ''' <summary>
    ''' Result of the last Inputchk, which sets it False on entry and True only when the check for
    ''' the chosen way passes.
    ''' </summary>
    Private _validate As Boolean
    ''' <summary>
    ''' Unfiltered source table, which selectVolumeData only reads through a Copy, so it stays the
    ''' base for every later filtering.
    ''' </summary>
    Private _dataSource As DataTable

    Public Property IsInitializeing() As Boolean
        Get
            Return _isInitializeing
        End Get
        Set(ByVal value As Boolean)
            _isInitializeing = value
        End Set
    End Property

    Public Property volumetype() As TSConstants.conditionWay_volume
        Get
            Return _volumetype
        End Get
        Set(ByVal value As TSConstants.conditionWay_volume)
            _volumetype = value
        End Set
    End Property

    Public Property IsValid() As Boolean
        Get
            Return _validate
        End Get
        Set(ByVal value As Boolean)
            _validate = value
        End Set
    End Property

    Public Property DataSource() As DataTable
        Get
            Return _dataSource
        End Get
        Set(ByVal value As DataTable)
            _dataSource = value
        End Set
    End Property

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _tsConditionData = TSConditionData.GetInstance()

        ' The total-count child sits at y=15 and stays hidden until rbtAll is selected.
        _uctlVolumeTotalCount = New uctlVolumeTotalCount
        With _uctlVolumeTotalCount
            .Location = New Point(0, 15)
            .Visible = False
        End With

        ' One question-count child fills the panel and serves both per-question ways, which are
        ' switched through DispMode.
        _uctlVolumeQuestionCount = New uctlVolumeQuestionCount
        With _uctlVolumeQuestionCount
            .Location = New Point(0, 0)
            .Dock = DockStyle.Fill
            .Visible = False
            .EnableIndex() = False
        End With
        ' Both children sit in pnlDetail so that hideDetail can hide them together.
        pnlDetail.Controls.Add(_uctlVolumeTotalCount)
        pnlDetail.Controls.Add(_uctlVolumeQuestionCount)

        ' The flag is cleared only after both children exist, so later clicks get the confirmation
        ' prompt.
        _isInitializeing = False
    End Sub

    ' 出題数指定方法　選択ボタン　クリックイベント
    Private Sub rbtWay_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles rbtAll.Click, rbtSpread.Click, rbtSpread2.Click
        Console.WriteLine("uctlVolume:rbtWay_Click:" & Now.ToString)

        ' Kept as a separate method so selectVolumetype can replay a choice by passing a radio
        ' button directly.
        rbtWay_ClickSub(sender)
    End Sub

    Private Sub rbtWay_ClickSub(ByVal sender As Object)
        If _isInitializeing = False Then
            'データチェック&確認
            If sender IsNot rbtAll AndAlso _
               _tsConditionData.個別に問題が設定されているか() = True Then
                ' Choosing a per-question way while questions are set individually asks first.
                ' Cancel exits before hideDetail, so volumetype, the children and the radios stay
                ' unchanged. OK clears those questions before the switch goes on.
                If MsgBox.MsgBoxOKCancel("個別に指定された問題がクリアされますがよろしいですか？") = DialogResult.Cancel Then
                    Exit Sub
                End If
                _tsConditionData.個別設定問題クリア()
            End If
        End If

        ' Hides both children first, and visibleCtrl at the end shows only the one that matches.
        hideDetail()

        ' Matches the sender by reference. Each case writes volumetype to condition data straight
        ' away, and the per-question cases also pass the mode to the child.
        Select Case True
            Case sender Is rbtAll
                loadTotalCount()
                Me.volumetype = TSConstants.conditionWay_volume.WAY_VOLUME_TOTALCOUNT
                saveVolumeType()
            Case sender Is rbtSpread
                loadQuestionCount()
                Me.volumetype = TSConstants.conditionWay_volume.WAY_VOLUME_QUESTIONCOUNT
                saveVolumeType()
                _uctlVolumeQuestionCount.DispMode = Me.volumetype
            Case sender Is rbtSpread2
                loadQuestionCount()
                Me.volumetype = TSConstants.conditionWay_volume.WAY_VOLUME_INDEXQUESTIONCOUNT
                saveVolumeType()
                _uctlVolumeQuestionCount.DispMode = Me.volumetype
        End Select

        ' Clears every radio in FlowLayoutPanel1 and then checks sender, so a call from code
        ' leaves the same radio state as a real click.
        initRadioSelect()
        sender.Checked = True

        ' Must run after sender is checked, because visibility is read from the radio states.
        visibleCtrl()
    End Sub

    Private Sub initRadioSelect()
        ' Loops over Object and filters by type, so controls in the panel that are not radio
        ' buttons are left alone.
        For Each ctrl As Object In FlowLayoutPanel1.Controls
            If TypeOf (ctrl) Is RadioButton Then
                Dim rbt As RadioButton = CType(ctrl, RadioButton)
                rbt.Checked = False
            End If
        Next
    End Sub

    Private Sub hideDetail()
        For Each ctrl As Control In pnlDetail.Controls
            ctrl.Visible = False
        Next
    End Sub

    ''' <summary>
    ''' For example, with volumetype INDEXQUESTIONCOUNT and rbtSpread2 checked, the question child
    ''' is shown. The total child is visible only while rbtAll is checked.
    ''' </summary>
    Private Sub visibleCtrl()
        _uctlVolumeTotalCount.Visible = rbtAll.Checked
        If Me.volumetype = TSConstants.conditionWay_volume.WAY_VOLUME_QUESTIONCOUNT Then
            _uctlVolumeQuestionCount.Visible = rbtSpread.Checked
        Else
            _uctlVolumeQuestionCount.Visible = rbtSpread2.Checked
        End If
    End Sub

    ''' <summary>
    ''' Both child change events end in conditionChange.
    ''' </summary>
    Private Sub _uctlVolumeTotalCount_change() Handles _uctlVolumeTotalCount.JyokenChanged
        Console.WriteLine("uctlVolume:_uctlVolumeTotalCount_change:" & Now.ToString)
        conditionChange()
    End Sub

    Private Sub _uctlVolumeQuestionCount_change() Handles _uctlVolumeQuestionCount.JyokenDtlChangedEvent
        Console.WriteLine("uctlVolume:_uctlVolumeQuestionCount_change:" & Now.ToString)
        conditionChange()
    End Sub

    ''' <summary>
    ''' Takes shallow Hashtable clones of 絞込み条件１ to ８ and 条件使用履歴, so later edits to the live tables
    ''' do not change the snapshot itself.
    ''' </summary>
    Private Sub conditionChange()
        Console.WriteLine("uctlVolume:conditionChange:" & Now.ToString)
        ' ＴＳコンディションデータに設定
        _volConditonHist.条件1 = DirectCast(_tsConditionData.絞込み条件１.Clone, Hashtable)
        _volConditonHist.条件2 = DirectCast(_tsConditionData.絞込み条件２.Clone, Hashtable)
        _volConditonHist.条件3 = DirectCast(_tsConditionData.絞込み条件３.Clone, Hashtable)
        _volConditonHist.条件4 = DirectCast(_tsConditionData.絞込み条件４.Clone, Hashtable)
        _volConditonHist.条件5 = DirectCast(_tsConditionData.絞込み条件５.Clone, Hashtable)
        _volConditonHist.条件6 = DirectCast(_tsConditionData.絞込み条件６.Clone, Hashtable)
        _volConditonHist.条件7 = DirectCast(_tsConditionData.絞込み条件７.Clone, Hashtable)
        _volConditonHist.条件8 = DirectCast(_tsConditionData.絞込み条件８.Clone, Hashtable)
        _volConditonHist.条件9 = DirectCast(_tsConditionData.条件使用履歴.Clone, Hashtable)
        ' Re-filters only on a real change. copyToHistory runs after dataSelect, so a repeated
        ' event with the same conditions does nothing.
        If _volConditonHist.IsChanged Then
            dataSelect()
            _volConditonHist.copyToHistory()
        End If
    End Sub

    ''' <summary>
    ''' データ絞込み処理
    ''' </summary>
    Private Sub dataSelect()
        Console.WriteLine("uctlVolume:dataSelect:" & Now.ToString)
        ' Each child gets its own Copy, so edits in one do not reach the other or ds. When there
        ' is no source, both children are set to Nothing.
        Dim ds As DataTable = selectVolumeData()
        If ds Is Nothing Then
            _uctlVolumeTotalCount.DataSource = Nothing
            _uctlVolumeQuestionCount.DataSource(True) = Nothing
        Else
            _uctlVolumeTotalCount.DataSource = ds.Copy
            _uctlVolumeQuestionCount.DataSource(True) = ds.Copy
        End If
    End Sub

    ''' <summary>
    ''' データの絞込み処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function selectVolumeData() As DataTable
        Console.WriteLine("uctlVolume:selectVolumeData:" & Now.ToString)
        ' Returns Nothing when no source is set, which callers treat as a signal to clear both
        ' children.
        If Me.DataSource Is Nothing Then
            Return Nothing
        End If
        ' Filters a copy, so DataSource keeps the unfiltered rows for the next call.
        Dim tsCtrl As New TSMiniTestDataControler
        Return tsCtrl.NarrowDownToConditionsData(Me.DataSource.Copy)
    End Function

    ''' <summary>
    ''' 出題タイプを保存
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub saveVolumeType()
        Console.WriteLine("uctlVolume:saveVolumeType:" & Now.ToString)
        _tsConditionData.出題数指定方法 = volumetype
    End Sub

    ''' <summary>
    ''' 総問題数を保存
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub saveTotalCount()
        Console.WriteLine("uctlVolume:saveTotalCount:" & Now.ToString)
        Dim tnum As String = _uctlVolumeTotalCount.TotalNum
        ' Empty input is saved as 1. Other text is parsed as Decimal and then CInt rounds it to
        ' even, so "2.5" becomes 2 and "3.5" becomes 4.
        If String.IsNullOrEmpty(tnum) = True Then
            _tsConditionData.総出題数 = 1
        Else
            _tsConditionData.総出題数 = CInt(Decimal.Parse(tnum))
        End If

    End Sub

    ''' <summary>
    ''' 出題数を保存
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub saveQuestionCount()
        Console.WriteLine("uctlVolume:saveQuestionCount:" & Now.ToString)
        ' Per-question counts are saved by the child itself.
        _uctlVolumeQuestionCount.SaveCondition()
    End Sub

    ''' <summary>
    ''' 出題タイプ読込Load（条件選択画面表示時）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub loadVolumeType()
        Console.WriteLine("uctlVolume:loadVolumeType:" & Now.ToString)
        ' Only reads the stored way; selectVolumetype then applies it to the screen.
        volumetype = _tsConditionData.出題数指定方法
    End Sub

    ''' <summary>
    ''' 出題タイプセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub selectVolumetype()
        Console.WriteLine("uctlVolume:selectVolumetype:" & Now.ToString)
        ' 分野別の場合のみ総問題数
        If TSCommon.purposeType = TSConstants.TestType.Id.BRANCH_TEST Or _
           TSCommon.purposeType = TSConstants.TestType.Id.ORIGINAL_TEST Then
            ' For BRANCH_TEST or ORIGINAL_TEST the total count is forced whatever way was stored,
            ' and rbtWay_ClickSub writes that way back to condition data.
            rbtWay_ClickSub(rbtAll)
            Exit Sub
        End If

        ' 出題方法の設定（初期表示時設定）（出題タイプをもとに設定する。）
        If Me.volumetype.Equals(TSConstants.conditionWay_volume.NONE) = True Then
            ' With NONE the radios and children stay as InitForm left them.
            Exit Sub
        End If

        ' Replays the stored way as if its radio were clicked. Unless IsInitializeing has been set
        ' back to True, a per-question way can show the clear prompt here.
        Select Case volumetype
            Case TSConstants.conditionWay_volume.WAY_VOLUME_TOTALCOUNT
                rbtWay_ClickSub(rbtAll)
            Case TSConstants.conditionWay_volume.WAY_VOLUME_QUESTIONCOUNT
                rbtWay_ClickSub(rbtSpread)
            Case TSConstants.conditionWay_volume.WAY_VOLUME_INDEXQUESTIONCOUNT
                rbtWay_ClickSub(rbtSpread2)
        End Select
    End Sub

    ''' <summary>
    ''' 総問題数度込Lead（条件選択画面表示時）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub loadTotalCount()
        ' saveTotalCount does the reverse, parsing this text back into 総出題数.
        _uctlVolumeTotalCount.TotalNum = _tsConditionData.総出題数.ToString
    End Sub

    ''' <summary>
    ''' 出題数読込Load（条件選択画面表示時）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub loadQuestionCount()
        'データバインドされているため、処理不要
    End Sub

    ''' <summary>
    ''' 入力チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function inputChkTotal() As Boolean
        Console.WriteLine("uctlVolume:inputChkTotal:" & Now.ToString)
        ' Checks run in order: empty, then zero or less, then above MaxQNum, and each failure
        ' warns and returns False. With MaxQNum 30, "31" fails as too many and "0" fails as
        ' missing.
        Dim tnum As String = _uctlVolumeTotalCount.TotalNum
        If String.IsNullOrEmpty(tnum) = True Then
            MsgBox.MsgBoxWrn("総出題数を入力してください。")
            Return False
        End If
        If Decimal.Parse(tnum) <= 0 Then
            MsgBox.MsgBoxWrn("総出題数を入力してください。")
            Return False
        End If
        If _uctlVolumeTotalCount.MaxQNum < Decimal.Parse(tnum) Then
            MsgBox.MsgBoxWrn("総出題数が多すぎます。")
            Return False
        End If
        Return True
    End Function

    Private Function inputChkIndex() As Boolean
        Console.WriteLine("uctlVolume:inputChkIndex:" & Now.ToString)
        ' TotalNum is an Integer here, so no empty check is needed, only the range against
        ' MaxQNum.
        Dim qnum As Integer = _uctlVolumeQuestionCount.TotalNum
        If qnum <= 0 Then
            MsgBox.MsgBoxWrn("出題数を入力してください。")
            Return False
        End If
        If _uctlVolumeQuestionCount.MaxQNum < qnum Then
            MsgBox.MsgBoxWrn("出題数が多すぎます。")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Clears the radios and hides both children, but leaves volumetype and _validate unchanged.
    ''' </summary>
    Public Sub InitForm()
        Console.WriteLine("uctlVolume:InitForm:" & Now.ToString)
        ' 出題方法選択初期化
        initRadioSelect()
        hideDetail()

        ' 総出題数入力クリア
        _uctlVolumeTotalCount.InitForm()

        ' 出題数入力クリア
        _uctlVolumeQuestionCount.InitForm()
    End Sub

    ''' <summary>
    ''' Works like dataSelect, except that the question child's DataSource indexer gets False when
    ''' data exists.
    ''' </summary>
    Public Sub SetData()
        Console.WriteLine("uctlVolume:SetData:" & Now.ToString)
        Dim ds As DataTable = selectVolumeData()
        If ds Is Nothing Then
            _uctlVolumeTotalCount.DataSource = Nothing
            _uctlVolumeQuestionCount.DataSource(True) = Nothing
        Else
            _uctlVolumeTotalCount.DataSource = ds.Copy
            _uctlVolumeQuestionCount.DataSource(False) = ds.Copy
        End If
    End Sub

    ''' <summary>
    ''' Each way runs its own check, and NONE only warns. Any value not listed falls through to
    ''' True.
    ''' </summary>
    Public Function Inputchk() As Boolean
        Console.WriteLine("uctlVolume:Inputchk:" & Now.ToString)
        _validate = False
        Select Case Me.volumetype
            Case TSConstants.conditionWay_volume.WAY_VOLUME_TOTALCOUNT
                If inputChkTotal() = False Then
                    Return _validate
                End If
            Case TSConstants.conditionWay_volume.WAY_VOLUME_QUESTIONCOUNT, _
                 TSConstants.conditionWay_volume.WAY_VOLUME_INDEXQUESTIONCOUNT
                If inputChkIndex() = False Then
                    Return _validate
                End If

            Case TSConstants.conditionWay_volume.NONE
                MsgBox.MsgBoxWrn("出題方法が選択されていません")
                Return _validate
        End Select
        _validate = True
        Return _validate
    End Function

    ''' <summary>
    ''' The way must be loaded before selectVolumetype, which needs volumetype to pick the radio.
    ''' </summary>
    Public Sub LoadCondition()
        Console.WriteLine("uctlVolume:LoadCondition:" & Now.ToString)
        ' 出題方法取得
        loadVolumeType()
        selectVolumetype()

        ' 出題方法に応じた出題情報ロード
        Select Case volumetype
            ' For total count this repeats loadTotalCount, which rbtWay_ClickSub already ran
            ' through selectVolumetype.
            Case TSConstants.conditionWay_volume.WAY_VOLUME_TOTALCOUNT
                loadTotalCount()
            Case TSConstants.conditionWay_volume.WAY_VOLUME_QUESTIONCOUNT, _
                 TSConstants.conditionWay_volume.WAY_VOLUME_INDEXQUESTIONCOUNT
                loadQuestionCount()
        End Select
    End Sub

    ''' <summary>
    ''' The way is always saved first. With NONE no count is saved.
    ''' </summary>
    Public Sub SaveCondition()
        Console.WriteLine("uctlVolume:SaveCondition:" & Now.ToString)
        ' 出題タイプ保存
        saveVolumeType()

        ' 出題方法に応じた出題情報保存
        Select Case volumetype
            Case TSConstants.conditionWay_volume.WAY_VOLUME_TOTALCOUNT
                saveTotalCount()
            Case TSConstants.conditionWay_volume.WAY_VOLUME_QUESTIONCOUNT, _
                 TSConstants.conditionWay_volume.WAY_VOLUME_INDEXQUESTIONCOUNT
                saveQuestionCount()
        End Select
    End Sub

    ''' <summary>
    ''' 総出題数部分の表示制御
    ''' </summary>
    ''' <param name="flgVisible"></param>
    ''' <remarks></remarks>
    Public Sub SetVisibleTotalPossibleQuestions(ByVal flgVisible As Boolean)
        ' Toggles only FlowLayoutPanel1 inside the total child, while the child itself keeps the
        ' visibility set by visibleCtrl.
        _uctlVolumeTotalCount.FlowLayoutPanel1.Visible = flgVisible
    End Sub


End Class
