''' <summary>
''' ウィザードの各画面（状態）のインターフェース。TSWizardBook/Easy/Range/Range2/Range3/Volume/Option が実装する。
''' </summary>
Public Interface IWizardState
    ''' <summary>フォームデータの保持</summary>
    Sub SetForm(ByVal frm As frmWizard)
    ''' <summary>次へ</summary>
    Sub DoNextStep(ByVal context As IWizardContext)
    ''' <summary>戻る</summary>
    Sub DoPrevStep(ByVal context As IWizardContext)
    ''' <summary>画面表示</summary>
    Sub DoPageDisplay(ByVal context As IWizardContext)
    ''' <summary>タブ変更</summary>
    Sub DoTabChange(ByVal context As IWizardContext)
    ''' <summary>ボタンの表示</summary>
    Sub WizBtnChange(ByVal context As IWizardContext)
    ''' <summary>ヘルプを開く</summary>
    Sub DoOpenHelp(ByVal context As IWizardContext)
    ''' <summary>ファイルを開く</summary>
    Sub DoOpenFile()
    ''' <summary>入力チェック</summary>
    Function InputCheck() As Boolean
    ''' <summary>条件保存</summary>
    Sub SaveCondition()
    ''' <summary>ファイル名を付けて保存</summary>
    Sub DoCopyFile()
End Interface
