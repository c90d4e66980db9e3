' Represents the book-and-purpose page of the test-creation wizard as one IWizardState
' implementation, shared through a singleton. The context calls DoTabChange and WizBtnChange to
' set up the navigation tags, step visibility, captions and buttons for this page. InputCheck and
' SaveCondition delegate to the book user control on the form stored by SetForm, so SetForm must
' run before either is used. DoNextStep chooses the next state from the purpose held in
' TSConditionData: mini purposes go to the easy page, and the full DRT, long-text and listening
' purposes go to the range page. Since this is the first page, Back stays here.
Imports fenrorex.telmeRa
Imports fenrorex.telmeRa.TSConstants

Public Class TSWizardBook
    Implements IWizardState
    ''' <summary>
    ''' Shared condition data; only its purpose (目的) is read here, to choose the next state.
    ''' </summary>
    Private _TSConditionData As TSConditionData = TSConditionData.GetInstance
    Private Shared _singleton As New TSWizardBook
    ''' <summary>
    ''' Form set through SetForm; InputCheck and SaveCondition reach the book control through it.
    ''' </summary>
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
        Return _singleton
    End Function
#End Region


    ''' <summary>自分がどんな状態かを返す</summary>
    Public Overrides Function ToString() As String
        Return "[Book]"
    End Function

    ''' <summary>
    ''' フォームデータの保持
    ''' </summary>
    ''' <param name="frm"></param>
    ''' <remarks></remarks>
    Public Sub SetForm(ByVal frm As frmWizard) Implements IWizardState.SetForm
        _frm = frm
    End Sub

    ''' <summary>
    ''' 条件更新
    ''' </summary>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub DoNextStep(ByVal context As IWizardContext) Implements IWizardState.DoNextStep
        ' Console trace of the state transition.
        Console.WriteLine("Book:DoNextStep")

        Select Case _TSConditionData.目的
            ' Mini purposes skip straight to the easy page; a purpose not listed in either Case
            ' leaves the state unchanged.
            Case TestType.Id.MiniTestDRT, TestType.Id.MiniLongMondai, TestType.Id.MiniListeningDRT
                context.ChageState(TSWizardEasy.GetInstance)
            Case TestType.Id.DRT, TestType.Id.LongMondai, TestType.Id.ListeningDRT
                context.ChageState(TSWizardRange.GetInstance)
        End Select
    End Sub
    ''' <summary>
    ''' 画面表示
    ''' </summary>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub DoPageDisplay(ByVal context As IWizardContext) Implements IWizardState.DoPageDisplay

    End Sub
    ''' <summary>
    ''' 戻る動作
    ''' </summary>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub DoPrevStep(ByVal context As IWizardContext) Implements IWizardState.DoPrevStep
        ' Re-enters this same state, so Back keeps the wizard on the book page; WizBtnChange also
        ' hides Back here.
        context.ChageState(GetInstance())
    End Sub

    ''' <summary>
    ''' タブ変更
    ''' </summary>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub DoTabChange(ByVal context As IWizardContext) Implements IWizardState.DoTabChange
        Console.WriteLine("Book:DoTabChange")

        'タグ設定
        Dim ntag As InavBtnTag = New InavBtnTag
        With ntag
            ' The page's own step gets 3, the same value TSWizardOption gives its own Option step;
            ' every other step is 0 on this page.
            .TagBook = 3        '書籍
            .TagRange = 0       '範囲
            .TagVolume = 0      '問題量
            .TagOption = 0      'オプション
            .TagPreview = 0      'プレビュー
            .TagRange2 = 0       '単語範囲
            .TagRange3 = 0       '単語範囲重複
        End With
        context.SetNavBtnTag(ntag)

        '表示状態設定
        Dim nvis As InavBtnVisible = New InavBtnVisible
        With nvis
            .VisibleBook = True          '書籍
            .VisibleRange = True         '範囲
            .VisibleVolume = True        '問題量
            .VisibleOption = True        'オプション
            .VisiblePreview = True       'プレビュー
            ' The word-range steps are hidden on the book page.
            .VisibleRange2 = False          '単語範囲
            .VisibleRange3 = False          '単語範囲重複
        End With
        context.stepVisibleCtrl(nvis)

        'キャプション変更
        context.SetFormCaption("書籍と目的を選ぶ")
        context.SetExplanation("書籍と目的を選ぶ", "画面左側より利用する書籍を選択し、画面右側で目的を選択してください。")

        'タブ制御
        context.ChangeTabPage(wizardTabIndex.book)
    End Sub
    ''' <summary>
    ''' ボタンの表示
    ''' </summary>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub WizBtnChange(ByVal context As IWizardContext) Implements IWizardState.WizBtnChange
        Console.WriteLine("Book:BtnChange")
        ' Only Next is shown, so moving forward through DoNextStep is the only way off this page.
        Dim nvis As IwizBtnVisble = New IwizBtnVisble
        With nvis
            .VisibleReturn = False     '戻る
            .VisibleNext = True        '次へ
            .VisibleOpen = False       '開く
            .VisibleMake = False       '作成
            .VisibleEasy = False       '簡単作成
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
        Console.WriteLine("Book:InputCheck")

        ' The book is checked before the purpose; the first failure shows a single warning and
        ' returns False, so the purpose is not checked until a book is selected.
        If _frm._uctlBook.BookIsSelected = False Then
            fenrorex.telmeRa.MsgBox.MsgBoxWrn("書籍が選択されていません。")
            Return False
        End If

        If _frm._uctlBook.ObjectIsSelected = False Then
            fenrorex.telmeRa.MsgBox.MsgBoxWrn("目的が選択されていません。")
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' 条件保存
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SaveCondition() Implements IWizardState.SaveCondition
        Console.WriteLine("Book:SaveCondition")

        ' Saving is handled entirely by the book control on the stored form.
        _frm._uctlBook.SaveConditions()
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
        ' This page always opens the same help ID, whatever the purpose.
        context.OpenHelpWindow("02040101")
    End Sub

End Class
