' Drives the wizard step that picks book body text data from a list. It follows the same shape as
' the TSWizardRange2 state but works against the range3 tab and user control. Next does nothing
' and is hidden, Previous returns to the book step, and the Open and Copy buttons forward to the
' range3 control on the form given to SetForm. InputCheck always passes and SaveCondition stores
' nothing, so this state neither validates nor saves conditions.
Imports fenrorex.telmeRa.TSConstants

Public Class TSWizardRange3
    Implements IWizardState

    Private _TSConditionData As TSConditionData
    Private _frm As frmWizard

    Private Sub New()
        _TSConditionData = TSConditionData.GetInstance()
    End Sub

    ''' <summary>
    ''' Only one instance is ever built, and SetForm must have stored the form before DoOpenFile or
    ''' DoCopyFile is called, or the form reference is Nothing.
    ''' </summary>
    Private Shared _singleton As New TSWizardRange3
    Public Shared Function GetInstance() As IWizardState
        Return _singleton
    End Function

    Public Sub SetForm(ByVal frm As frmWizard) Implements IWizardState.SetForm
        _frm = frm
    End Sub


    ''' <summary>
    ''' 次へボタン処理
    ''' </summary>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub DoNextStep(ByVal context As IWizardContext) Implements IWizardState.DoNextStep

    End Sub

    Public Sub DoPrevStep(ByVal context As IWizardContext) Implements IWizardState.DoPrevStep
        context.ChageState(TSWizardBook.GetInstance())
    End Sub

    Public Sub DoPageDisplay(ByVal context As IWizardContext) Implements IWizardState.DoPageDisplay

        ' Display only loads the sentence data list, and this state neither reads nor narrows any
        ' mini test data.
        context.SetSentenceData()

    End Sub

    ''' <summary>
    ''' タブを直接クリックした時の処理
    ''' </summary>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub DoTabChange(ByVal context As IWizardContext) Implements IWizardState.DoTabChange


        '左Nav用、テストタイプごとのナビゲータの表示・非表示制御
        Dim tagVisible As New InavBtnTag
        ' Only book (1) and this step (3) get non-zero tags, which marks this step as a branch
        ' taken directly from the book step.
        With tagVisible
            .TagBook = 1
            .TagRange = 0
            .TagVolume = 0
            .TagOption = 0
            .TagPreview = 0
            .TagRange2 = 0
            .TagRange3 = 3
        End With
        context.SetNavBtnTag(tagVisible)

        '左Nav用、ナビゲータの表示・非表示制御
        Dim visible As New InavBtnVisible
        ' All steps other than book and this one are hidden, because this branch has no volume,
        ' option or preview pages.
        With visible
            .VisibleBook = True
            .VisibleRange = False
            .VisibleVolume = False
            .VisibleOption = False
            .VisiblePreview = False
            .VisibleRange2 = False
            .VisibleRange3 = True
        End With
        context.stepVisibleCtrl(visible)

        'フォームキャプション
        context.SetFormCaption("書籍の本文データを利用する")

        'フォームの説明文
        context.SetExplanation("書籍の本文データを利用する", "利用する書籍の本文データを一覧から選択してください。その後、「表示」または「保存」ボタンを押してください。")

        'タブの切り替え
        context.ChangeTabPage(wizardTabIndex.Range3)

    End Sub

    Public Sub DoOpenFile() Implements IWizardState.DoOpenFile
        ' The range3 user control does all the opening work, and this state only forwards the
        ' call.
        _frm._uctlRange3.OpenFile()
    End Sub

    Public Overrides Function ToString() As String
        Return "[Range3]"
    End Function

    Public Function InputCheck() As Boolean Implements IWizardState.InputCheck
        ' Always returns True, so leaving this step is never refused.
        Return True
    End Function

    Public Sub SaveCondition() Implements IWizardState.SaveCondition

    End Sub

    Public Sub WizBtnChange(ByVal context As IWizardContext) Implements IWizardState.WizBtnChange
        '各ボタンの表示非表示フラグクラスを生成
        Dim btnvisible As New IwizBtnVisble

        '表示制御する各ボタンの表示非表示（True?False?）を設定する
        With btnvisible
            ' Next is hidden to match the empty DoNextStep, leaving Open and Copy as the step's
            ' actions.
            .VisibleReturn = True
            .VisibleNext = False
            .VisibleOpen = True
            .VisibleMake = False
            .VisibleEasy = False
            .VisibleDetail = False
            .visibleCopy = True
        End With

        context.SetWizBtnCtrl(btnvisible)
    End Sub

    Public Sub DoCopyFile() Implements IWizardState.DoCopyFile
        ' Copying is forwarded to the range3 control on the form stored by SetForm.
        _frm._uctlRange3.CopyFile()
    End Sub

    Public Sub DoOpenHelp(ByVal context As IWizardContext) Implements IWizardState.DoOpenHelp

        context.OpenHelpWindow("02040501")

    End Sub
End Class
