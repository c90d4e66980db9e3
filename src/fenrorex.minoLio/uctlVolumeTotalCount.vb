''' <summary>
''' A user control that shows how many questions a test can hold and lets the user enter a question
''' count within that limit. Assigning DataSource raises a private event whose handler recomputes
''' the limit, caps the numeric box, shows the available count in a label, and refreshes the filter
''' button's enabled state and caption. Assigning Mode likewise raises a private event whose handler
''' shows the filter button only for step3. Each constructor calls InitializeComponent before
''' setting Mode, so the button exists when its visibility is set. Clicking the button opens a
''' detail form and raises JyokenChanged when that form returns True.
''' </summary>
Public Class uctlVolumeTotalCount

    ''' <summary>
    ''' Upper bound pushed into txtNum.Maximum; the sized constructors set it from their argument,
    ''' and every DataSource assignment overwrites it.
    ''' </summary>
    Private _maxnum As Decimal

    Private _mode As fenrorex.telmeRa.TSConstants.wizardStep

    ''' <summary>
    ''' Both private events are handled inside this class, so setting Mode or DataSource runs its
    ''' handler before the setter returns.
    ''' </summary>
    Private Event mode_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Event setDataSourceEvent(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised only after the detail form reports True, so the host can react to a change of filter
    ''' conditions.
    ''' </summary>
    Public Event JyokenChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Private _dataSource As DataTable

    ''' <summary>
    ''' After each DataSource assignment this holds the same limit as _maxnum, or 0 when there is no
    ''' data.
    ''' </summary>
    Private _maxQNum As Integer

    Public Property DataSource() As DataTable
        Get
            Return Me._dataSource
        End Get
        Set(ByVal value As DataTable)
            Me._dataSource = value
            ' The handler runs on every assignment, including Nothing or the same table, so limits
            ' and captions are always recomputed.
            RaiseEvent setDataSourceEvent(Me, New EventArgs)
        End Set
    End Property
    Public Property TotalNum() As String
        Get
            ' A blank box returns an empty string rather than Value, which lets callers tell "not
            ' entered" apart from zero.
            If String.IsNullOrEmpty(Me.txtNum.Text.Trim) Then
                Return String.Empty
            Else
                Return Me.txtNum.Value.ToString
            End If

        End Get
        Set(ByVal value As String)
            ' Blank or whitespace-only input leaves the current value unchanged.
            If String.IsNullOrEmpty(value.Trim) Then
                Exit Property
            End If

            Try
                ' If the control rejects the parsed number as out of range, the box falls back to
                ' Minimum; for example, "25" with Maximum 20 gives Minimum. Non-numeric text fails
                ' in Parse and goes to the general catch instead.
                Me.txtNum.Value = Decimal.Parse(value)
            Catch ex As ArgumentOutOfRangeException

                Me.txtNum.Value = Me.txtNum.Minimum
            Catch ex As Exception
                Throw ex
            End Try
        End Set
    End Property
    Public Property Mode() As fenrorex.telmeRa.TSConstants.wizardStep
        Get
            Return Me._mode
        End Get
        Set(ByVal value As fenrorex.telmeRa.TSConstants.wizardStep)
            Me._mode = value
            ' mode_Change runs here and updates the filter button's visibility.
            RaiseEvent mode_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property MaxQNum() As Integer
        Get
            Return _maxQNum
        End Get
        Set(ByVal value As Integer)
            Me._maxQNum = value
        End Set
    End Property
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        InitializeComponent()

        ' Only Mode is set here, so txtNum.Maximum keeps its designer value until DataSource is
        ' assigned.
        Me.Mode = fenrorex.telmeRa.TSConstants.wizardStep.step3

    End Sub


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="maxmum">最大数</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal maxmum As Decimal)
        InitializeComponent()
        Me._maxnum = maxmum
        ' Temporary cap; the next DataSource assignment replaces it with the computed limit.
        Me.txtNum.Maximum = Me._maxnum
        Me.Mode = fenrorex.telmeRa.TSConstants.wizardStep.step3
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="maxmum">最大数</param>
    ''' <param name="mode">オペレーションモード</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal maxmum As Decimal, ByVal mode As fenrorex.telmeRa.TSConstants.wizardStep)
        InitializeComponent()
        Me._maxnum = maxmum
        Me.txtNum.Maximum = Me._maxnum
        Me.Mode = mode
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 条件を絞り込むボタン押下時のイベントハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub btnDetail_Click(sender As Object, e As EventArgs) Handles btnDetail.Click
        ' 条件を絞り込むボタン押下時詳細設定（絞込み条件）を選択しているか？
        Dim f As New frmVolumeDetail(fenrorex.telmeRa.TSConstants.conditionVolumeMode.TestVolume)
        ' No event is raised when the form returns anything other than True.
        If f.ShowForm = True Then

            RaiseEvent JyokenChanged(Me, New EventArgs)
        End If

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub InitForm()
        ' Through the setter this resets the limit to MaxTestQNum, the label to 0 and MaxQNum to
        ' 0.
        DataSource = Nothing

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' DataSourceプロパティ変更イベントハンドラ
    ''' </summary>
    ''' <remarks>
    ''' 長文穴埋めの場合は最大数のみ収まりきらない場合の分岐がある
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub setDataSource() Handles Me.setDataSourceEvent
        ' The button's enabled state is refreshed first, from the TSMiniTestFiles singleton.
        btnDetail_Change()

        Dim IntTotalNum As Integer
        If DataSource Is Nothing Then
            ' With no data, the box is bounded by the general test maximum while the label shows
            ' 0.
            _maxnum = fenrorex.telmeRa.TSConstants.MaxTestQNum
            IntTotalNum = 0
            MaxQNum = 0
        Else
            Dim MaximumNum As Integer = 0

            Dim len As Integer = 0

            ' For the two long-sentence types, the count comes from the preview singleton instead
            ' of the table rows, and the cap comes from application settings.
            If TSCommon.purposeType = fenrorex.telmeRa.TSConstants.TestType.Id.Longsentence OrElse TSCommon.purposeType = fenrorex.telmeRa.TSConstants.TestType.Id.LongSentenceFilling Then
                len = LongSentenceFillingPreviwe.GetInstance.getQuestionCount()
                MaximumNum = My.Settings.long_sentence_max_question
            Else '１文１問出題のタイプのテストの場合
                '問題数　１文に１問出題 
                len = DataSource.Rows.Count
                MaximumNum = fenrorex.telmeRa.TSConstants.MaxTestQNum
            End If

            ' 最大数と問題（行）数の少ない方を選択する
            If (MaximumNum < len) Then
                ' The limit is the smaller of the cap and the count. For example, a cap of 50 with
                ' 120 questions gives 50, and a cap of 50 with 30 questions gives 30. The label
                ' still shows the full count, 120 in the first case, so it can exceed the box
                ' maximum.
                _maxnum = MaximumNum
                MaxQNum = MaximumNum
            Else
                _maxnum = len
                MaxQNum = len
            End If
            ' 行数を取得
            IntTotalNum = len
        End If
        ' 全選択したとしても
        ' テストデータの行数より大きな値の問題数とはならない
        Me.txtNum.Maximum = _maxnum

        ' 画面(問題数)に行数を設定

        setTotalCount(IntTotalNum.ToString)

        '条件を絞り込む[選択済み]初期設定
        setConditionSummary()

    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 行数をセット
    ''' </summary>
    ''' <param name="num">行数</param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub setTotalCount(ByVal num As String)
        ' Only the label changes; the numeric box value is not touched.
        Me.lblTotalCount.Text = num
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Moneプロパティ変更イベントハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub mode_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.mode_Changed
        ' Only step3 shows the button; step1, step2, step4, step5 and any other value hide it.
        Select Case Me.Mode
            Case fenrorex.telmeRa.TSConstants.wizardStep.step1

                ' 条件を絞り込むボタンを非表示にする
                btnDetail.Visible = False
                Exit Select
            Case fenrorex.telmeRa.TSConstants.wizardStep.step3

                ' 条件を絞り込むボタンを表示する
                btnDetail.Visible = True
                Exit Select
            Case fenrorex.telmeRa.TSConstants.wizardStep.step2, _
                 fenrorex.telmeRa.TSConstants.wizardStep.step4, _
                 fenrorex.telmeRa.TSConstants.wizardStep.step5

                btnDetail.Visible = False
                Exit Select
            Case Else
                btnDetail.Visible = False
                Exit Select
        End Select
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 絞り込み条件サマリを設定する
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Private Sub setConditionSummary()
        ' Writes a timestamped trace line to the console on each refresh.
        Console.WriteLine("uctlVolumeTotalCount:setConditionSummary:" & Now.ToString)
        With Me.btnDetail
            Dim conditionData As TSConditionData = TSConditionData.GetInstance
            Dim numbers As New Text.StringBuilder
            numbers.Clear()
            ' Each non-empty condition string appends its digit. Only whether the builder stays
            ' empty is used, so the digits never reach the screen.
            If Not conditionData.絞込み条件１文字列(False).Length.Equals(0) Then
                numbers.Append("1")
            End If
            If Not conditionData.絞込み条件２文字列(False).Length.Equals(0) Then
                numbers.Append("2")
            End If
            If Not conditionData.絞込み条件３文字列(False).Length.Equals(0) Then
                numbers.Append("3")
            End If
            If Not conditionData.絞込み条件４文字列(False).Length.Equals(0) Then
                numbers.Append("4")
            End If
            If Not conditionData.絞込み条件５文字列(False).Length.Equals(0) Then
                numbers.Append("5")
            End If
            If Not conditionData.絞込み条件６文字列(False).Length.Equals(0) Then
                numbers.Append("6")
            End If
            If Not conditionData.絞込み条件７文字列(False).Length.Equals(0) Then
                numbers.Append("7")
            End If
            If Not conditionData.絞込み条件８文字列(False).Length.Equals(0) Then
                numbers.Append("8")
            End If

            ' Usage history counts as a condition too, appended as 9.
            If Not conditionData.条件使用履歴文字列(False).Length.Equals(0) Then
                numbers.Append("9")
            End If


            ' For example, with only condition 3 and history set, the builder holds "39" and the
            ' caption switches to the selected form.
            If numbers.ToString.Length.Equals(0) Then

                .Text = "条件を絞り込む"

                ' Exiting here has the same effect as falling through, since nothing follows the
                ' If.
                Exit Sub
            Else

                .Text = "条件を絞り込む[選択中]"
            End If

        End With

    End Sub

    ''' <summary>
    ''' Enables the button when the usage history or any of conditions 1 to 8 is non-Nothing. The
    ''' operator is And rather than AndAlso, so all nine properties are read. The enabled state
    ''' comes from TSMiniTestFiles while the caption comes from TSConditionData, so the two are
    ''' decided from different singletons.
    ''' </summary>
    Private Sub btnDetail_Change()
        Dim ts As TSMiniTestFiles = TSMiniTestFiles.GetInstance

        If ts.UseHistory = Nothing And _
        ts.Condition1 = Nothing And _
        ts.Condition2 = Nothing And _
        ts.Condition3 = Nothing And _
        ts.Condition4 = Nothing And _
        ts.Condition5 = Nothing And _
        ts.Condition6 = Nothing And _
        ts.Condition7 = Nothing And _
        ts.Condition8 = Nothing Then
            btnDetail.Enabled = False

        Else
            btnDetail.Enabled = True
        End If

    End Sub

End Class
