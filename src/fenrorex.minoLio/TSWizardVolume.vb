' Drives the wizard step where the number of questions is set, and it sits between the range step
' and the option step. When the page is displayed, it narrows the mini test data before the volume
' page is built. This state reads no data itself; the reading is done by DoPageDisplay in the
' range state. Validation and saving go to the volume user control on the form given to SetForm,
' and help topics are chosen by purpose type.
Imports fenrorex.telmeRa.TSConstants

Public Class TSWizardVolume
    Implements IWizardState

    Private _tsConditionData As TSConditionData
    Private _frm As frmWizard

    Private Sub New()
        _tsConditionData = TSConditionData.GetInstance()
    End Sub

    ''' <summary>
    ''' Only one instance is ever built, so the form stored by SetForm is shared by every caller of
    ''' GetInstance.
    ''' </summary>
    Private Shared _singleton As New TSWizardVolume
    Public Shared Function GetInstance() As IWizardState
        Return _singleton
    End Function

    Public Overrides Function ToString() As String
        Return "[Volume]"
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
        ' Next leads to the option step and Previous goes back to the range step, which fixes this
        ' state's place in the sequence.
        context.ChageState(TSWizardOption.GetInstance())
    End Sub

    Public Sub DoPrevStep(ByVal context As IWizardContext) Implements IWizardState.DoPrevStep
        context.ChageState(TSWizardRange.GetInstance())
    End Sub

    Public Sub DoPageDisplay(ByVal context As IWizardContext) Implements IWizardState.DoPageDisplay
        '表示遷移処理を実行
        context.NarrowDownMiniTestdata()

        ' Narrowing runs before VolumePageInit on every display, so the page is built from the
        ' narrowed data and not from the full set read by the range step.
        context.VolumePageInit()
    End Sub

    ''' <summary>
    ''' タブを直接クリックした時の処理
    ''' </summary>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub DoTabChange(ByVal context As IWizardContext) Implements IWizardState.DoTabChange
        '左Nav用、テストタイプごとのナビゲータの表示・非表示制御
        Dim tagVisible As New InavBtnTag
        ' Book and range both get 1 and volume gets 3, so one more earlier step is marked 1 than
        ' in the range state.
        With tagVisible
            .TagBook = 1
            .TagRange = 1
            .TagVolume = 3
            .TagOption = 0
            .TagPreview = 0
            .TagRange2 = 0
            .TagRange3 = 0
        End With
        context.SetNavBtnTag(tagVisible)

        '左Nav用、ナビゲータの表示・非表示制御
        Dim visible As New InavBtnVisible
        ' The five steps of the main path are shown, and the two alternate range steps are hidden.
        With visible
            .VisibleBook = True
            .VisibleRange = True
            .VisibleVolume = True
            .VisibleOption = True
            .VisiblePreview = True
            .VisibleRange2 = False
            .VisibleRange3 = False
        End With
        context.stepVisibleCtrl(visible)

        'フォームキャプション
        context.SetFormCaption("出題方法を設定する")

        'フォームの説明文 
        context.SetExplanation("出題方法を設定する", "画面左側で、出題数の指定方法を選択してください。その後、画面右側で「総出題数」を選んだ場合は出題数を、それ以外を選んだ場合は、各項目ごとの出題数を設定してください。")

        'タブの切り替え
        context.ChangeTabPage(wizardTabIndex.Volume)
    End Sub

    Public Sub WizBtnChange(ByVal context As IWizardContext) Implements IWizardState.WizBtnChange
        '各ボタンの表示非表示フラグクラスを生成
        Dim btnvisible As New IwizBtnVisble

        '表示制御する各ボタンの表示非表示（True?False?）を設定する
        With btnvisible
            ' The buttons are the same as in the range step: Return, Next and the easy button are
            ' shown, and open, make, detail and copy are hidden.
            .VisibleReturn = True
            .VisibleNext = True
            .VisibleOpen = False
            .VisibleMake = False
            .VisibleEasy = True
            .VisibleDetail = False
            .visibleCopy = False
        End With

        context.SetWizBtnCtrl(btnvisible)
    End Sub

    Public Sub DoOpenFile() Implements IWizardState.DoOpenFile

    End Sub

    Public Function InputCheck() As Boolean Implements IWizardState.InputCheck
        ' Validation and saving both go to the volume user control, so they fail if SetForm has
        ' not stored a form.
        Return _frm._uctlVolume.Inputchk()
    End Function

    Public Sub SaveCondition() Implements IWizardState.SaveCondition
        _frm._uctlVolume.SaveCondition()
    End Sub

    Public Sub DoCopyFile() Implements IWizardState.DoCopyFile

    End Sub

    Public Sub DoOpenHelp(ByVal context As IWizardContext) Implements IWizardState.DoOpenHelp
        ' These two purpose types get their own help topics. Every other type falls back to the
        ' general topic.
        If TSCommon.purposeType = TestType.Id.longSentenceNormal Then
            context.OpenHelpWindow("02080202")
        ElseIf TSCommon.purposeType = TestType.Id.listeningNormal Then
            context.OpenHelpWindow("02090202")
        Else
            context.OpenHelpWindow("02040302")
        End If
    End Sub
End Class
