' Drives the wizard step where the question range is chosen. It is one of the state objects that
' the wizard context switches between. The context calls DoTabChange to lay out the left
' navigation, caption and tab, WizBtnChange to set the bottom buttons, and DoPageDisplay to load
' and prepare the range page. Next moves on to the volume step and Previous goes back to the book
' step. InputCheck and SaveCondition pass validation and saving to the range user control on the
' form given to SetForm, so SetForm has to run before either of them is called.
Imports fenrorex.telmeRa.TSConstants
Imports fenrorex.telmeRa.TSConstants.TestType
Imports System.Windows.Forms

Public Class TSWizardRange
    Implements IWizardState

    Private _TSConditionData As TSConditionData
    Private _frm As frmWizard

    Private Sub New()
        _TSConditionData = TSConditionData.GetInstance()
    End Sub

    ''' <summary>
    ''' Only one instance is ever built, because the constructor is private, so the form reference
    ''' stored by SetForm is shared by every caller of GetInstance.
    ''' </summary>
    Private Shared _singleton As New TSWizardRange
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
        System.Console.WriteLine("Range:DoNextStep")
        context.ChageState(TSWizardVolume.GetInstance())
    End Sub

    Public Sub DoPrevStep(ByVal context As IWizardContext) Implements IWizardState.DoPrevStep
        context.ChageState(TSWizardBook.GetInstance())
    End Sub

    Public Sub DoPageDisplay(ByVal context As IWizardContext) Implements IWizardState.DoPageDisplay
        System.Console.WriteLine("Range:DoPageDisplay")

        ' These three calls run on every display, in this order, so the mini test data is read and
        ' reinitialised each time before the range page itself is set up.
        context.ReadMiniTestdata()
        context.InitMiniTest()
        context.RangePageInit()

    End Sub

    ''' <summary>
    ''' タブを直接クリックした時の処理
    ''' </summary>
    ''' <param name="context"></param>
    ''' <remarks></remarks>
    Public Sub DoTabChange(ByVal context As IWizardContext) Implements IWizardState.DoTabChange
        System.Console.WriteLine("Range:DoTabChange")

        '左Nav用、テストタイプごとのナビゲータの表示・非表示制御
        Dim tagVisible As New InavBtnTag
        ' The same tag scheme appears in each step state: the current step gets 3, the book step
        ' gets 1, and the remaining steps get 0.
        With tagVisible
            .TagBook = 1
            .TagRange = 3
            .TagVolume = 0
            .TagOption = 0
            .TagPreview = 0
            .TagRange2 = 0
            .TagRange3 = 0
        End With
        context.SetNavBtnTag(tagVisible)

        '左Nav用、ナビゲータの表示・非表示制御
        Dim visible As New InavBtnVisible
        ' The five steps of this path are shown, and only the two alternate range steps are
        ' hidden.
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
        context.SetFormCaption("出題範囲を設定する")

        'フォームの説明文
        context.SetExplanation("出題範囲を設定する", "出題範囲の指定方法を画面左側から選び、画面右側で出題範囲を設定してください。")

        'タブの切り替え
        context.ChangeTabPage(wizardTabIndex.Range)

    End Sub


    Public Sub DoOpenFile() Implements IWizardState.DoOpenFile
        'Null object
    End Sub

    Public Overrides Function ToString() As String
        Return "[Range]"
    End Function

    Public Function InputCheck() As Boolean Implements IWizardState.InputCheck
        System.Console.WriteLine("Range:InputCheck")
        ' Multi-select is set before validation so that Inputchk judges the tree under the current
        ' purpose type: a single selection for 誤答選択肢避けテスト and multiple selections for every other
        ' type.
        If TSCommon.purposeType = TestType.Id.誤答選択肢避けテスト Then
            _frm._uctlRange._uctlRangeTree1.CanMultiSelect = False
        Else
            _frm._uctlRange._uctlRangeTree1.CanMultiSelect = True
        End If

        Return _frm._uctlRange.Inputchk()
    End Function

    Public Sub SaveCondition() Implements IWizardState.SaveCondition
        System.Console.WriteLine("Range:SaveCondition")
        _frm._uctlRange.SaveCondtion()
    End Sub

    Public Sub WizBtnChange(ByVal context As IWizardContext) Implements IWizardState.WizBtnChange
        '各ボタンの表示非表示フラグクラスを生成
        Dim btnvisible As New IwizBtnVisble

        '表示制御する各ボタンの表示非表示（True?False?）を設定する
        With btnvisible
            ' Return, Next and the easy button are shown, while open, make, detail and copy stay
            ' hidden, so this step can only move forward or back.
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

    Public Sub DoCopyFile() Implements IWizardState.DoCopyFile
        'Null Object
    End Sub

    Public Sub DoOpenHelp(ByVal context As IWizardContext) Implements IWizardState.DoOpenHelp

        ' The help topic depends on the purpose type, and any type other than the two checked here
        ' falls back to the last topic.
        If TSCommon.purposeType = TestType.Id.誤答選択肢避けテスト Then
            context.OpenHelpWindow("02080201")
        ElseIf TSCommon.purposeType = TestType.Id.応援苦手分野復習たし算アルファテスト Then
            context.OpenHelpWindow("02090201")
        Else
            context.OpenHelpWindow("02040301")
        End If

    End Sub

End Class
