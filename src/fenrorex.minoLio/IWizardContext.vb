Imports fenrorex.telmeRa

''' <summary>
''' 状態（IWizardState）から呼ばれるウィザード画面側のインターフェース。frmWizard が実装する。
''' </summary>
Public Interface IWizardContext
    ''' <summary>状態の変更</summary>
    Sub ChageState(ByVal state As IWizardState)
    ''' <summary>表示するページの変更</summary>
    Sub ChangeTabPage(ByVal newTabindex As TSConstants.wizardTabIndex)
    ''' <summary>タイトルと説明文の表示</summary>
    Sub SetExplanation(ByVal Title As String, ByVal Explanation As String)
    ''' <summary>キャプション変更</summary>
    Sub SetFormCaption(ByVal caption As String)
    ''' <summary>ウィザードボタンの表示</summary>
    Sub SetWizBtnCtrl(ByVal btnVisible As IwizBtnVisble)
    ''' <summary>ナビボタンのタグ設定</summary>
    Sub SetNavBtnTag(ByVal tagList As InavBtnTag)
    ''' <summary>ナビボタンの表示設定</summary>
    Sub stepVisibleCtrl(ByVal visibleList As InavBtnVisible)
    ''' <summary>入力チェック</summary>
    Function InputCheck() As Boolean
    ''' <summary>ヘルプを開く</summary>
    Sub OpenHelpWindow(ByVal contensId As String)
    ''' <summary>書籍データ読込み</summary>
    Sub ReadMiniTestdata()
    ''' <summary>各ページの初期化</summary>
    Sub InitMiniTest()
    ''' <summary>範囲で問題を絞り込む</summary>
    Sub NarrowDownMiniTestdata()
    ''' <summary>
    ''' The four page initializers for the easy, range, volume and option pages take no arguments
    ''' and return nothing, so anything they prepare has to come from the implementing form's own
    ''' state; which page is shown and its title text are set through ChangeTabPage and
    ''' SetExplanation above.
    ''' </summary>
    Sub EasyPageInit()
    Sub RangePageInit()
    Sub VolumePageInit()
    Sub OptionPageInit()
    ''' <summary>既成データ一覧の表示</summary>
    Sub SetExistingData()
    ''' <summary>本文データ一覧の表示</summary>
    Sub SetSentenceData()
End Interface
