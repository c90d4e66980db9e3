' A page of the option settings, bound to the shared TSConditionData singleton. InitForm resets
' the controls to defaults. LoadConditions copies the stored values into the controls and rebuilds
' the range and question-count summary labels from that object and the TSMiniTestFiles singleton.
' SaveConditions writes the control values back. InputCheck accepts only a non-empty, positive
' count and records the result in IsValid. The duplicate-allowance checkbox is enabled only while
' the count exceeds one, kept in step on load and on every count change.
Imports fenrorex.telmeRa
Public Class uctlOption

#Region "フィールド"
  '条件オブジェクト
  Private _tsConditionData As TSConditionData
#End Region

#Region "プロパティ"
  ''' <summary>
  ''' 初期処理中かどうか
  ''' </summary>
  Public Property IsInitializeing As Boolean

  ''' <summary>
  ''' 入力値は正しいかどうか
  ''' </summary>
  Public Property IsValid As Boolean
    Get
      Return _validate
    End Get
    Set(value As Boolean)
      _validate = value
    End Set
  End Property
  ''' <summary>
  ''' Backing field shared by IsValid and InputCheck, so a value set through IsValid is replaced by
  ''' the next InputCheck, and a failed check leaves it False.
  ''' </summary>
  Private _validate As Boolean

#End Region

#Region "コンストラクタ"
    '-------------------------------------------------------------------------------
    '　機能：コンストラクタ
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
  Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
    InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    _tsConditionData = TSConditionData.GetInstance
  End Sub
#End Region

#Region "フォームイベント"
  Private Sub uctlOption_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    ' Load runs inside the owner's Visible = True; hiding here would keep the page hidden under
    ' Mono, so frmWizard.initUCtrl's Visible = False is what starts it hidden.
  End Sub

  Private Sub txtNum_ValueChanged(sender As Object, e As EventArgs) Handles txtNum.ValueChanged
    ' This also runs when setNum assigns the count from code, as long as the value actually
    ' changes.
    chkAllowDuplicateEnableCtrl()
  End Sub
#End Region

#Region "入力チェック"
  ''' <summary>
  ''' 入力チェック処理
  ''' </summary>
  Public Function InputCheck() As Boolean
    Console.WriteLine("uctlOption:InputCheck")

        '不正フラグを設定
    _validate = False

    ' Text is checked apart from Value because the box can be cleared while Value still holds a
    ' number; both failures show the same warning and return False.
    If txtNum.Text.Length.Equals(0) Then
            MsgBox.MsgBoxWrn("パターン作成数が設定されていません。")
            Return _validate
    End If

    ' Zero or below can only get here if the control's Minimum allows it.
    If txtNum.Value <= 0 Then
            MsgBox.MsgBoxWrn("パターン作成数が設定されていません。")
      Return _validate
    End If

        '正常フラグを設定
    _validate = True

    Return _validate
  End Function
#End Region

#Region "初期化処理"
  Public Sub InitForm()
    Console.WriteLine("uctlOption:InitForm")

    lblRange.Text = String.Empty
    lblNum.Text = String.Empty
    ' Goes through setNum, so a Minimum above 1 is used instead of throwing; if the value changes,
    ' the ValueChanged handler disables the duplicate checkbox, since 1 is not above 1.
    setNum(1)
    chkAllowDuplicate.Checked = False
    chkPutIn.Checked = False
    chkDispNo.Checked = False
    chkSort.Checked = False
    chkDispRange.Checked = False
    chkAnsUn.Checked = False

    'ラベル設定
    settingDispNo()
    End Sub
#End Region

#Region "コントロールデータ操作"
  ''' <summary>
  ''' 条件設定をコントロールに読み込む
    ''' </summary>
  Public Sub LoadConditions()
    Console.WriteLine("uctlOption:LoadConditions")

        ' Layout is suspended while values, label texts and visibility all change, then resumed
        ' once at the end.
        Me.SuspendLayout()
    With _tsConditionData

      ' setNum replaces a stored count outside the control's range with Minimum rather than
      ' failing the load.
      setNum(.クラス数)
      chkAllowDuplicate.Checked = .テスト間の重複
      chkPutIn.Checked = .テストを１ページに収める
      chkDispNo.Checked = .見出し番号表示
      chkSort.Checked = .問題を掲載順に並べる
      chkDispRange.Checked = .出題範囲を表示する
      chkAnsUn.Checked = .解答欄不要

    End With

    ' These run after the values are set because they read the control state and the condition
    ' object. The enablement call is explicit because ValueChanged does not fire when the count is
    ' unchanged.
    editRangeString()
    editNumberString()
    chkAllowDuplicateEnableCtrl()
    settingDispRange()
        Me.ResumeLayout()
    End Sub

  ''' <summary>
  ''' 条件設定をコントロールから書き込む
    ''' </summary>
  Public Sub SaveConditions()
    Console.WriteLine("uctlOption:SaveConditions")

    With _tsConditionData
      'クラス数
      .クラス数 = Convert.ToInt32(txtNum.Value)
      .テスト間の重複 = chkAllowDuplicate.Checked

      .テストを１ページに収める = chkPutIn.Checked
      .見出し番号表示 = chkDispNo.Checked
      .問題を掲載順に並べる = chkSort.Checked

      .出題範囲を表示する = chkDispRange.Checked
      .解答欄不要 = chkAnsUn.Checked
    End With
    End Sub
#End Region

#Region "コントロール作成処理"
  ''' <summary>
  ''' 出題範囲文字列を作成
  ''' </summary>
  Private Sub editRangeString()
      Dim selectCount As Integer
      Dim tsFiles As TSMiniTestFiles
      tsFiles = TSMiniTestFiles.GetInstance
      Dim rangeString As String = String.Empty

      Select Case _tsConditionData.出題範囲指定方法

          Case TSConstants.conditionWay_range.CONDWAY_INDEX
              selectCount = getSelectNodeCount(_tsConditionData.目次)
              rangeString = String.Format("{0}で{1}項目を指定", tsFiles.Index, selectCount)

          Case TSConstants.conditionWay_range.CONDWAY_PAGE1
              rangeString = String.Format("{0}で指定", tsFiles.Range1)

          Case TSConstants.conditionWay_range.CONDWAY_PAGE2
              rangeString = String.Format("{0}で指定", tsFiles.Range2)

          Case TSConstants.conditionWay_range.CONDWAY_PAGE3
              rangeString = String.Format("{0}で指定", tsFiles.Range3)

          Case TSConstants.conditionWay_range.CONDWAY_PAGE4
              rangeString = String.Format("{0}で指定", tsFiles.Range4)

          Case TSConstants.conditionWay_range.CONDWAY_PAGE5
              rangeString = String.Format("{0}で指定", tsFiles.Range5)

          Case TSConstants.conditionWay_range.CONDWAY_PAGE
              rangeString = String.Format("ページ範囲 p.{0} ～ {1}を指定", _tsConditionData.ページ開始1, _tsConditionData.ページ終了1)

          Case TSConstants.conditionWay_range.CONDWAY_WORD
              rangeString = String.Format("{0} {1} ～ {2}を指定", tsFiles.WordNumber, _tsConditionData.単語番号開始1, _tsConditionData.単語番号終了1)

          Case TSConstants.conditionWay_range.CONDWAY_WORD2
              rangeString = String.Format("{0} {1} ～ {2}を指定", tsFiles.WordNumber2, _tsConditionData.単語番号２開始1, _tsConditionData.単語番号２終了1)

          Case TSConstants.conditionWay_range.CONDWAY_TREE
              selectCount = getSelectNodeCount(_tsConditionData.ツリー)
              rangeString = String.Format("ツリーで{0}項目を指定", selectCount)
      End Select

      ' The label text is taken from GetRangeText_Option on the condition object.
      rangeString = _tsConditionData.GetRangeText_Option

      lblRange.Text = rangeString
  End Sub

  ''' <summary>
    ''' 追加された項目数のカウント
    ''' </summary>
  Private Function getSelectNodeCount(nodeTable As Hashtable) As Integer
    Console.WriteLine("uctlOption:getSelectNodeCount")

    Dim de As DictionaryEntry
    Dim state() As String
    Dim count As Integer = 0

    ' Each value is a comma-separated string whose second field is parsed as a Boolean. For
    ' example, "a,True" counts and "a,False" does not. A value with fewer than two fields or a
    ' non-Boolean second field throws. An empty table gives 0.
    For Each de In nodeTable
      Console.WriteLine(de.Key & ":" & de.Value)
      state = Split(CStr(de.Value), ",")
      If Boolean.Parse(state(1)) Then
        count += 1
      End If
    Next
    Return count
  End Function
#End Region

#Region "コントロールロードヘルパー"
  ''' <summary>
  ''' 出題数関連文字列を作成
  ''' </summary>
  Private Sub editNumberString()
    Console.WriteLine("uctlOption:editNumberString")

    Dim NumberString As String = String.Empty
    Dim tsFiles As TSMiniTestFiles
    tsFiles = TSMiniTestFiles.GetInstance

    Select Case _tsConditionData.出題数指定方法

      ' Gives, for example, "20問(総出題数指定)" when the total is 20.
      Case TSConstants.conditionWay_volume.CONDWAY_NUM　'総出題数で指定した場合

        NumberString = String.Format("{0}問({1})", _tsConditionData.総出題数, "総出題数指定")

      Case TSConstants.conditionWay_volume.CONDWAY_RANGE, TSConstants.conditionWay_volume.CONDWAY_TREE '範囲毎の出題数指定した場合

        Dim de As DictionaryEntry
        Dim condID As Integer = 0
        Dim conNameString As String = String.Empty

        ' condID collects the sum of every per-range count, so values 5 and 3 give 8.
        For Each de In _tsConditionData.出題数指定
          condID += CInt(de.Value)
        Next

        ' Each non-empty filter string appends the name of its matching data set in this fixed
        ' order. For example, filters 1 and 3 set give "name1,name3 で絞込み". The ninth slot uses the
        ' usage-history string.
        createDisplayCondtionString(_tsConditionData.絞込み条件１文字列(), tsFiles.ConditionData1.Name, conNameString)
        createDisplayCondtionString(_tsConditionData.絞込み条件２文字列(), tsFiles.ConditionData2.Name, conNameString)
        createDisplayCondtionString(_tsConditionData.絞込み条件３文字列(), tsFiles.ConditionData3.Name, conNameString)
        createDisplayCondtionString(_tsConditionData.絞込み条件４文字列(), tsFiles.ConditionData4.Name, conNameString)
        createDisplayCondtionString(_tsConditionData.絞込み条件５文字列(), tsFiles.ConditionData5.Name, conNameString)
        createDisplayCondtionString(_tsConditionData.絞込み条件６文字列(), tsFiles.ConditionData6.Name, conNameString)
        createDisplayCondtionString(_tsConditionData.絞込み条件７文字列(), tsFiles.ConditionData7.Name, conNameString)
        createDisplayCondtionString(_tsConditionData.絞込み条件８文字列(), tsFiles.ConditionData8.Name, conNameString)
        createDisplayCondtionString(_tsConditionData.条件使用履歴文字列(), tsFiles.ConditionData9.Name, conNameString)

        If conNameString.Length.Equals(0) Then
          conNameString = "絞込み条件なし"
        Else
          conNameString = conNameString & " で絞込み"
        End If

        NumberString = String.Format("{0}問({1})", condID, conNameString)

    End Select
    ' Any other method matches no Case, so the label is left empty.
    lblNum.Text = NumberString

  End Sub

  ''' <summary>
  ''' conditionString is ByRef so successive calls build one comma-separated list; the comma is
  ''' added only after the first name. condition must not be Nothing, since its Length is read
  ''' directly.
  ''' </summary>
  Private Sub createDisplayCondtionString(condition As String, conditionName As String, ByRef conditionString As String)

    Dim count As Integer
    count = condition.Length

    If count.Equals(0) Then Exit Sub

    If Not conditionString.Length.Equals(0) Then
      conditionString &= ","
    End If

    conditionString &= conditionName
  End Sub

  ''' <summary>
  ''' 番号表示チェックボックスの設定
  ''' </summary>
  Private Sub settingDispNo()
    Dim tsFiles As TSMiniTestFiles
    tsFiles = TSMiniTestFiles.GetInstance
    ' RangeWord1 takes precedence over RangeWord2, and the label names the matching word-number
    ' field. With neither, the box is hidden and its text cleared, but its Checked state is still
    ' saved.
    If tsFiles.RangeWord1 Then
      chkDispNo.Visible = True
      chkDispNo.Text = String.Format("{0}を表示する", tsFiles.WordNumber)
    ElseIf tsFiles.RangeWord2 Then
      chkDispNo.Visible = True
      chkDispNo.Text = String.Format("{0}を表示する", tsFiles.WordNumber2)
    Else
      chkDispNo.Visible = False
      chkDispNo.Text = String.Empty
    End If

  End Sub

  ''' <summary>
  ''' 出題範囲表示チェックボックスの設定
  ''' </summary>
  Private Sub settingDispRange()

    ' Range display is offered only for page and word-number ranges. When hidden, the box keeps
    ' its Checked state, and SaveConditions still writes it.
    Select Case _tsConditionData.出題範囲指定方法

      Case TSConstants.conditionWay_range.CONDWAY_PAGE, TSConstants.conditionWay_range.CONDWAY_WORD, TSConstants.conditionWay_range.CONDWAY_WORD2
        chkDispRange.Visible = True

      Case Else
        chkDispRange.Visible = False

    End Select

  End Sub

    Private Sub chkAllowDuplicateEnableCtrl()

        ' Duplicates between tests only matter with more than one test. A count of 2 enables the
        ' box and 1 disables it. Disabling does not clear Checked, so a checked value is still
        ' saved.
        If 1 < txtNum.Value Then
            chkAllowDuplicate.Enabled = True
        Else
            chkAllowDuplicate.Enabled = False
        End If

  End Sub

  ''' <summary>
    ''' クラス数を設定
    ''' </summary>
  Private Sub setNum(value As Integer)

    ' An out-of-range assignment, whether below Minimum or above Maximum, falls back to Minimum;
    ' any other exception is passed to the caller.
    Try
      txtNum.Value = value
    Catch ex As ArgumentOutOfRangeException
      txtNum.Value = txtNum.Minimum
    Catch ex As Exception
      Throw ex
    End Try
  End Sub

#End Region

End Class
