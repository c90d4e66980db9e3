' Represents the easy-create page of the wizard, reached from the book page for mini-test
' purposes. DoPageDisplay reads the saved mini-test settings, applies them, and then initialises
' the easy page, in that order. The tab and button setup shows only the book and preview steps,
' with Back, Make and Detail buttons; Next is hidden and DoNextStep does nothing, so Back is the
' only state transition. InputCheck and SaveCondition delegate to the easy control on the form
' stored by SetForm, which must be called first.
Imports fenrorex.telmeRa.TSConstants

Public Class TSWizardEasy
    Implements IWizardState

    Private _tsConditionData As TSConditionData = TSConditionData.GetInstance()
    Private Shared _singleton As New TSWizardEasy
    Private _frm As frmWizard

    Private Sub New()
    End Sub


#Region " SingleTonの為GetInstanceを実装 "
    ''' <summary>
    ''' 自分自身のインスタンスを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetInstance() As IWizardState
        ' Returns the single shared instance; TSWizardBook passes it to ChageState.
        Return _singleton
    End Function
#End Region

#Region " インターフェース"
    ''' <summary>
    ''' フォームデータ保存
    ''' </summary>
    ''' <param name="frm"></param>
    ''' <remarks></remarks>
    Public Sub SetForm(ByVal frm As frmWizard) Implements IWizardState.SetForm
        ' Required before InputCheck or SaveCondition, which both reach _uctlEasy through this
        ' form.
        _frm = frm
    End Sub

    Public Overrides Function ToString() As String
        Return "[Easy]"
    End Function

    ''' <summary>
    ''' 更新
    ''' </summary>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub DoNextStep(ByVal context As IWizardContext) Implements IWizardState.DoNextStep

    End Sub
    ''' <summary>
    ''' 戻る動作
    ''' </summary>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub DoPrevStep(ByVal context As IWizardContext) Implements IWizardState.DoPrevStep
        ' Back always returns to the book page, whatever the purpose.
        context.ChageState(TSWizardBook.GetInstance())
    End Sub
    Public Sub DoPageDisplay(ByVal context As IWizardContext) Implements IWizardState.DoPageDisplay
        ' The settings are read before they are applied, and applied before the page is
        ' initialised from them.
        context.ReadMiniTestdata()      'XMLデータから設定を読み込む
        context.InitMiniTest()          '設定を反映
        context.EasyPageInit()          'らくらく作成画面を初期化
    End Sub

    ''' <summary>
    ''' タブ変更
    ''' </summary>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub DoTabChange(ByVal context As IWizardContext) Implements IWizardState.DoTabChange

        'タグ設定
        Dim ntag As InavBtnTag = New InavBtnTag
        With ntag
            ' Book and preview get 1 here, while range, volume, option and the word-range steps
            ' get 0.
            .TagBook = 1        '書籍
            .TagRange = 0       '範囲
            .TagVolume = 0      '問題量
            .TagOption = 0      'オプション
            .TagPreview = 1      'プレビュー(整理番号)
            .TagRange2 = 0       '単語範囲
            .TagRange3 = 0       '単語範囲重複
        End With
        context.SetNavBtnTag(ntag)

        '表示状態設定
        Dim nvis As InavBtnVisible = New InavBtnVisible
        With nvis
            .VisibleBook = True          '書籍
            ' Range, volume and option are hidden, since the easy page replaces them with a single
            ' page.
            .VisibleRange = False        '範囲
            .VisibleVolume = False       '問題量
            .VisibleOption = False       'オプション
            .VisiblePreview = True       'プレビュー(整理番号)
            .VisibleRange2 = False          '単語範囲
            .VisibleRange3 = False          '単語範囲重複
        End With
        context.stepVisibleCtrl(nvis)


        'キャプション変更
        context.SetFormCaption("らくらく作成")
        context.SetExplanation("らくらく作成", "出題範囲を画面左側から選び、画面中央の「出題範囲を設定」ボタンを押してください。その後、画面右側で出題数を設定してください。")

        'タブ制御
        context.ChangeTabPage(wizardTabIndex.misell)
    End Sub

    ''' <summary>
    ''' ボタン表示
    ''' </summary>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub WizBtnChange(ByVal context As IWizardContext) Implements IWizardState.WizBtnChange

        Dim nvis As IwizBtnVisble = New IwizBtnVisble
        With nvis
            ' Back, Make and Detail are shown; Next is hidden, which matches the empty DoNextStep.
            .VisibleReturn = True      '戻る
            .VisibleNext = False       '次へ
            .VisibleOpen = False       '開く
            .VisibleMake = True        '作成
            .VisibleEasy = False       '簡単作成
            .VisibleDetail = True      '詳しい作成
            .visibleCopy = False       '名称を付けて保存
        End With
        context.SetWizBtnCtrl(nvis)

    End Sub

    ''' <summary>
    ''' ファイルを開く
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DoOpenFile() Implements IWizardState.DoOpenFile
        'Not Support

    End Sub

    ''' <summary>
    ''' 入力チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function InputCheck() As Boolean Implements IWizardState.InputCheck
        ' Validation is done entirely by the easy control.
        Return _frm._uctlEasy.Inputchk()
    End Function

    ''' <summary>
    ''' 条件保存
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SaveCondition() Implements IWizardState.SaveCondition
        ' Delegates the save to the easy control.
        _frm._uctlEasy.SaveCondition()
    End Sub

    ''' <summary>
    ''' ファイル名を付けて保存
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DoCopyFile() Implements IWizardState.DoCopyFile
        'Not Support

    End Sub

    ''' <summary>
    ''' ヘルプを開く
    ''' </summary>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub DoOpenHelp(ByVal context As IWizardContext) Implements IWizardState.DoOpenHelp
        ' Help is chosen from TSCommon.purposeType, not from TSConditionData: long-text and
        ' listening mini tests have their own IDs, and MiniTestDRT or any other purpose uses the
        ' default.
        If TSCommon.purposeType = TestType.Id.MiniLongMondai Then
            context.OpenHelpWindow("02080101")
        ElseIf TSCommon.purposeType = TestType.Id.MiniListeningDRT Then
            context.OpenHelpWindow("02090101")
        Else
            context.OpenHelpWindow("02040201")
        End If
    End Sub

#End Region

End Class
