' Drives the wizard step that picks an existing test from a list instead of building one from a
' range. Next does nothing and its button is hidden, and Previous returns to the book step. The
' step's real work is done through the Open and Copy buttons, which forward to the range2 user
' control on the form given to SetForm. InputCheck always passes and SaveCondition stores nothing,
' so this step never blocks the wizard or writes conditions.
Imports fenrorex.telmeRa.TSConstants
Imports System.Windows.Forms

Public Class TSWizardRange2
    Implements IWizardState

    Private _TSConditionData As TSConditionData
    Private _frm As frmWizard

    Private Sub New()
        _TSConditionData = TSConditionData.GetInstance()
    End Sub

    ''' <summary>
    ''' Only one instance is ever built, and SetForm must be called on it before DoOpenFile or
    ''' DoCopyFile, because both of them dereference the stored form.
    ''' </summary>
    Private Shared _singleton As New TSWizardRange2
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

        ' Display only fills the list with existing data, and no mini test data is read here,
        ' unlike in the range step.
        context.SetExistingData()

    End Sub

    ''' <summary>
    ''' タブを直接クリックした時の処理
    ''' </summary>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub DoTabChange(ByVal context As IWizardContext) Implements IWizardState.DoTabChange

        '左Nav用、テストタイプごとのナビゲータの表示・非表示制御
        Dim tagVisible As New InavBtnTag
        ' Only the book step and this step get non-zero tags, so in the navigation this step hangs
        ' directly off the book step.
        With tagVisible
            .TagBook = 1
            .TagRange = 0
            .TagVolume = 0
            .TagOption = 0
            .TagPreview = 0
            .TagRange2 = 3
            .TagRange3 = 0
        End With
        context.SetNavBtnTag(tagVisible)

        '左Nav用、ナビゲータの表示・非表示制御
        Dim visible As New InavBtnVisible
        ' Every navigation entry except book and this step is hidden, because this branch has no
        ' volume, option or preview steps.
        With visible
            .VisibleBook = True
            .VisibleRange = False
            .VisibleVolume = False
            .VisibleOption = False
            .VisiblePreview = False
            .VisibleRange2 = True
            .VisibleRange3 = False
        End With
        context.stepVisibleCtrl(visible)

        'フォームキャプション
        context.SetFormCaption("Ｚ会作成済のテストを利用する")

        'フォームの説明文
        context.SetExplanation("Ｚ会作成済のテストを利用する", "利用するＺ会作成済テストを一覧から選択してください。その後、「表示」または「保存」ボタンを押してください。")

        'タブの切り替え
        context.ChangeTabPage(wizardTabIndex.Range2)

    End Sub

    Public Sub DoOpenFile() Implements IWizardState.DoOpenFile
        ' Opening is handed entirely to the range2 user control, and this state adds no checks of
        ' its own.
        _frm._uctlRange2.OpenFile()
    End Sub

    Public Overrides Function ToString() As String
        Return "[Range2]"
    End Function

    Public Function InputCheck() As Boolean Implements IWizardState.InputCheck
        ' Always returns True, so moving away from this step is never refused.
        Return True
    End Function

    Public Sub SaveCondition() Implements IWizardState.SaveCondition

    End Sub

    Public Sub WizBtnChange(ByVal context As IWizardContext) Implements IWizardState.WizBtnChange
        '各ボタンの表示非表示フラグクラスを生成
        Dim btnvisible As New IwizBtnVisble

        '表示制御する各ボタンの表示非表示（True?False?）を設定する
        With btnvisible
            ' Next is hidden to match the empty DoNextStep, and Open and Copy are the only forward
            ' actions offered.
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
        ' Copying is also handed to the user control, which relies on SetForm having stored the
        ' form.
        _frm._uctlRange2.CopyFile()
    End Sub

    Public Sub DoOpenHelp(ByVal context As IWizardContext) Implements IWizardState.DoOpenHelp

        context.OpenHelpWindow("02040401")

    End Sub
End Class
