' Represents the options page of the wizard, where the number of test patterns and the display
' settings are chosen. DoPageDisplay initialises the page through the context, and DoTabChange and
' WizBtnChange set the tags, step visibility, caption and buttons. Back first saves the option
' control's conditions and then moves to the volume state, so entries made here are kept when the
' user goes back; Next is hidden and DoNextStep does nothing. InputCheck and SaveCondition
' delegate to the option control on the form stored by SetForm.
Imports fenrorex.telmeRa.TSConstants

Public Class TSWizardOption
    Implements IWizardState

    Private _tsConditionData As TSConditionData = TSConditionData.GetInstance()
    Private Shared _singleton As New TSWizardOption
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
        ' Returns the single shared instance.
        Return _singleton
    End Function
#End Region

#Region " インターフェース"
    ''' <summary>自分がどんな状態かを返す</summary>
    Public Overrides Function ToString() As String
        Return "[Option]"
    End Function

    Public Sub SetForm(ByVal frm As frmWizard) Implements IWizardState.SetForm
        ' Required before DoPrevStep, InputCheck or SaveCondition, which all use _uctlOption.
        _frm = frm
    End Sub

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
        ' The options are saved before leaving, so they are not lost when the user steps back to
        ' the volume page.
        _frm._uctlOption.SaveConditions()
        ' Back always leads to the volume page.
        context.ChageState(TSWizardVolume.GetInstance())
    End Sub

    Public Sub DoPageDisplay(ByVal context As IWizardContext) Implements IWizardState.DoPageDisplay
        ' Page initialisation is handled by the context.
        context.OptionPageInit()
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
            ' Option, the page's own step, gets 3; book, range, volume and preview get 1; the
            ' word-range steps get 0.
            .TagBook = 1        '書籍
            .TagRange = 1       '範囲
            .TagVolume = 1      '問題量
            .TagOption = 3      'オプション
            .TagPreview = 1      'プレビュー
            .TagRange2 = 0       '単語範囲
            .TagRange3 = 0       '単語範囲重複
        End With
        context.SetNavBtnTag(ntag)

        '表示状態設定
        Dim nvis As InavBtnVisible = New InavBtnVisible
        With nvis
            ' All five main steps are visible and the word-range steps are hidden, the same as on
            ' the book page.
            .VisibleBook = True          '書籍
            .VisibleRange = True         '範囲
            .VisibleVolume = True        '問題量
            .VisibleOption = True        'オプション
            .VisiblePreview = True       'プレビュー
            .VisibleRange2 = False          '単語範囲
            .VisibleRange3 = False          '単語範囲重複
        End With
        context.stepVisibleCtrl(nvis)

        'キャプション変更
        context.SetFormCaption("オプション")
        context.SetExplanation("オプションを設定する", "作成するテストのパターン数と、表示方法を設定できます。")

        'タブ制御
        context.ChangeTabPage(wizardTabIndex.option)
    End Sub

    ''' <summary>
    ''' ボタン表示
    ''' </summary>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub WizBtnChange(ByVal context As IWizardContext) Implements IWizardState.WizBtnChange
        Dim nvis As IwizBtnVisble = New IwizBtnVisble
        With nvis
            ' Back, Make and Easy are shown; Next is hidden, matching the empty DoNextStep.
            .VisibleReturn = True      '戻る
            .VisibleNext = False       '次へ
            .VisibleOpen = False       '開く
            .VisibleMake = True        '作成
            .VisibleEasy = True       '簡単作成
            .VisibleDetail = False     '詳しい作成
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
        ' Validation is done by the option control.
        Return _frm._uctlOption.InputCheck()
    End Function

    ''' <summary>
    ''' 条件保存
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SaveCondition() Implements IWizardState.SaveCondition
        ' Same save that DoPrevStep performs before going back.
        _frm._uctlOption.SaveConditions()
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
        ' Help is chosen from TSCommon.purposeType: full long-text and listening tests have their
        ' own IDs, and DRT or any other purpose uses the default.
        If TSCommon.purposeType = TestType.Id.LongMondai Then
            context.OpenHelpWindow("02080203")
        ElseIf TSCommon.purposeType = TestType.Id.ListeningDRT Then
            context.OpenHelpWindow("02090203")
        Else
            context.OpenHelpWindow("02040303")
        End If
    End Sub

#End Region

End Class
