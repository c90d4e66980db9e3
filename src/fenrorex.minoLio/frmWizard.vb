' A multi-page wizard that collects test-making conditions on one page per step and hands all
' step-specific behaviour to a current IWizardState object, which ChageState swaps out. Load picks
' the starting page from JumpTab: a Book start reads the book history and primes the book page,
' while jumps to later steps replay saved conditions and re-initialise the pages. Next/Back, the
' navigation buttons and the mode buttons all follow the same order: InputCheck, then ChageState,
' then PageDisp. Conditions live in the shared TSConditionData singleton, and the IsStep*Show
' flags become navigation-button Tags that NavBtnCtrl applies. On closing, the state saves its
' page, two condition files and the book history are written, and RetStatus becomes the
' DialogResult that ShowForm returns.
Imports fenrorex.telmeRa

Public Class frmWizard
    Implements IWizardContext

    Private _tsSysConf As TSSysCondition
    ''' <summary>
    ''' Starts as the history singleton; writeBookHistFile copies the current subject id into it
    ''' before writing, and a Book start in Load fetches the instance again.
    ''' </summary>
    Private _tsBookHist As TSBookHist = TSBookHist.GetInstance
    Private _tsConditionData As TSConditionData

    ''' <summary>
    ''' The only object that knows the current step; every button handler delegates to it. It starts
    ''' as the Book singleton, so a Book start in Load usually takes the branch that does not call
    ''' ChageState.
    ''' </summary>
    Private _state As IWizardState = TSWizardBook.GetInstance    'Stateオブジェクト
    ''' <summary>
    ''' Cleared at the start of ReadMiniTestdata and set again only after a successful load.
    ''' InitMiniTest does nothing while this is False, which is why Load sets it directly before
    ''' calling InitMiniTest on the jump paths.
    ''' </summary>
    Private _isBookRead As Boolean    '書籍読込みフラグ
    ''' <summary>
    ''' True only while InitMiniTest re-initialises the pages. Any RangetypeChanged raised in that
    ''' window is ignored by rangeTypeChanged instead of being saved through the state.
    ''' </summary>
    Private _noSave As Boolean = False
    ''' <summary>
    ''' Re-entry guard for Next. It is set around SetNextStep and PageDisp, so a second Next click
    ''' handled before they finish is dropped.
    ''' </summary>
    Private _nowLoading As Boolean

    ''' <summary>
    ''' Defaults to back: Load and ShowForm both reset it, and only btnMake_Click, BookAdd and
    ''' OpenPrevTest change it before closing. FormClosing copies it into DialogResult, so it tells
    ''' the caller how the wizard ended.
    ''' </summary>
    Public Property RetStatus() As TSConstants.wizardEndStatus
        Get
            Return _retStatus
        End Get
        Set(ByVal value As TSConstants.wizardEndStatus)
            _retStatus = value
        End Set
    End Property
    Private _retStatus As TSConstants.wizardEndStatus

    ''' <summary>
    ''' Filled by NarrowDownMiniTestdata from _uctlVolume.DataSource after narrowing to the chosen
    ''' ranges. It keeps its previous value when the range method is none.
    ''' </summary>
    Public Property NarrowDownData() As DataTable
        Get
            Return _narrowDownData
        End Get
        Set(ByVal value As DataTable)
            _narrowDownData = value
        End Set
    End Property
    Private _narrowDownData As DataTable

    ''' <summary>
    ''' The five IsStep*Show flags record which steps count as reached. initStepFlow leaves only
    ''' Book set, DirectJumpStepFlow sets all five, and ChageState sets the flag of the step it
    ''' enters. stepEnableCtrl turns these flags into navigation-button Tags.
    ''' </summary>
    Public Property IsStepBookShow() As Boolean
        Get
            Return _isStepBookShow
        End Get
        Set(ByVal value As Boolean)
            _isStepBookShow = value
        End Set
    End Property
    Private _isStepBookShow As Boolean

    Public Property IsStepRangeShow() As Boolean
        Get
            Return _isStepRangeShow
        End Get
        Set(ByVal value As Boolean)
            _isStepRangeShow = value
        End Set
    End Property
    Private _isStepRangeShow As Boolean

    Public Property IsStepVolumeShow() As Boolean
        Get
            Return _isStepVolumeShow
        End Get
        Set(ByVal value As Boolean)
            _isStepVolumeShow = value
        End Set
    End Property
    Private _isStepVolumeShow As Boolean

    Public Property IsStepOptionShow() As Boolean
        Get
            Return _isStepOptionShow
        End Get
        Set(ByVal value As Boolean)
            _isStepOptionShow = value
        End Set
    End Property
    Private _isStepOptionShow As Boolean

    ''' <summary>
    ''' Read only by stepEnableCtrl, and only while the state prints as "[Easy]", to decide whether
    ''' Preview is enabled.
    ''' </summary>
    Public Property IsStepEasyShow() As Boolean
        Get
            Return _isStepEasyShow
        End Get
        Set(ByVal value As Boolean)
            _isStepEasyShow = value
        End Set
    End Property
    Private _isStepEasyShow As Boolean

    ''' <summary>
    ''' Set by the caller before the form is shown. Load reads it twice: first to prepare data and
    ''' pages, then to pick the starting state.
    ''' </summary>
    Public Property JumpTab() As TSConstants.wizardTabIndex
        Get
            Return _jumpTab
        End Get
        Set(ByVal value As TSConstants.wizardTabIndex)
            _jumpTab = value
        End Set
    End Property
    Private _jumpTab As TSConstants.wizardTabIndex

    ''' <summary>
    ''' True during Load for every JumpTab other than Book, and reset at the end of Load. While it
    ''' is True, readConditionFile loads nothing, so conditions replayed by Load are not replaced by
    ''' a file read made during that load.
    ''' </summary>
    Public Property IsRevival() As Boolean
        Get
            Return _isRevival
        End Get
        Set(ByVal value As Boolean)
            _isRevival = value
        End Set
    End Property
    Private _isRevival As Boolean

    ''' <summary>
    ''' The image lists must exist before any focus or hover handler sets an ImageIndex. The step
    ''' flags are set before the pages are prepared.
    ''' </summary>
    Sub New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化などの処理をこの行の下に追加します。
        setBtnImgList()
        initStepFlow()
        TSMiniTestFiles.GetInstance.Init()

        Call initUCtrl()
        ' Mono draws no digits in a right-aligned NumericUpDown, so there the number boxes of the
        ' pages are left-aligned. A Mono box that put its Value back into an unchanged Text keeps
        ' ChangingText set and would take the next typed number as its own change, so a typed key clears it.
        Dim boxes As New Stack(Of Control)(New Control() {Me})
        ' Walks the whole control tree depth-first using an explicit stack. The Mono test is
        ' repeated on every pass, so under .NET the loop body never runs.
        Do While Type.GetType("Mono.Runtime") IsNot Nothing AndAlso boxes.Count > 0
            Dim box As Control = boxes.Pop()
            For Each c As Control In box.Controls : boxes.Push(c) : Next
            If TypeOf box Is NumericUpDown Then
                CType(box, NumericUpDown).TextAlign = HorizontalAlignment.Left
                ' The handler's sender is the inner TextBox, so its Parent is the NumericUpDown
                ' whose private flag is cleared. Single throws unless the box has exactly one
                ' TextBox child.
                AddHandler box.Controls.OfType(Of TextBox)().Single().KeyPress,
                    Sub(edit As Object, k As KeyPressEventArgs) GetType(UpDownBase).GetProperty("ChangingText", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(CType(edit, Control).Parent, False)
            End If
        Loop
        Console.WriteLine("frmWizard:New")
    End Sub

    ''' <summary>
    ''' Closing runs FormClosing, so Escape still saves the conditions and returns RetStatus, which
    ''' is back unless a handler changed it.
    ''' </summary>
    Private Sub frmWizard_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Two passes over JumpTab: the first loads or replays conditions and builds the pages, the
    ''' second moves _state to the matching step. RetStatus and IsRevival are reset only after both
    ''' passes.
    ''' </summary>
    Private Sub frmWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Console.WriteLine("frmWizard:frmWizard_Load")
        _tsSysConf = TSSysCondition.GetInstance
        _tsConditionData = TSConditionData.GetInstance
        Me.StartPosition = FormStartPosition.CenterScreen


        ' Example: JumpTab = Volume makes IsRevival True, so readConditionFile calls made until
        ' the end of Load load nothing.
        If Me.JumpTab = TSConstants.wizardTabIndex.Book Then
            IsRevival = False
        Else
            IsRevival = True
        End If

        ' A Book start reads the history file and lets the book page load and save its own
        ' conditions. Every other start replays the saved conditions instead.
        Select Case JumpTab
            Case TSConstants.wizardTabIndex.Book
                _tsBookHist = TSBookHist.GetInstance
                readBookHistFile()
                With _uctlBook
                    .InitControl()
                    .LoadConditionSubject()
                    .LoadConditionBook()
                    .SaveConditions()
                End With
            Case TSConstants.wizardTabIndex.Range _
                , TSConstants.wizardTabIndex.Volume _
                , TSConstants.wizardTabIndex.Option
                ' The volume page is marked as initialising while conditions are replayed, the
                ' range data is narrowed and the pages are rebuilt. 履歴有無 is set before
                ' ReplayCondition.
                _uctlVolume.IsInitializeing = True
                _tsConditionData.履歴有無 = True
                _uctlBook.ReplayCondition()
                NarrowDownMiniTestdata()
                ' Must precede InitMiniTest, which returns at once while _isBookRead is False.
                _isBookRead = True
                InitMiniTest()
                _uctlVolume.IsInitializeing = False

            ' Here InitMiniTest runs before ReplayCondition, the reverse of the Range, Volume and
            ' Option path, and the Easy page is then shown with ShowCtrl.
            Case TSConstants.wizardTabIndex.Easy
                _isBookRead = True
                InitMiniTest()
                _tsConditionData.履歴有無 = True
                _uctlBook.ReplayCondition()
                _uctlEasy.ShowCtrl()

            ' Any other JumpTab only replays the saved conditions; the second Select then has no
            ' matching case and the state stays as it was.
            Case Else
                _uctlBook.ReplayCondition()
        End Select

        ' States are identified by comparing their ToString text. A state change happens only when
        ' the current state differs from the requested one.
        Select Case JumpTab
            Case TSConstants.wizardTabIndex.Book
                ' Runs the hooks ChageState would run (SetForm, DoTabChange), but without its
                ' SaveCondition. It adds WizBtnChange and PageDisp, which ChageState does not call
                ' itself.
                If Not _state.ToString.Equals(TSWizardBook.GetInstance.ToString) Then
                    ChageState(TSWizardBook.GetInstance)
                Else
                    _state.SetForm(Me)
                    _state.DoTabChange(Me)
                    _state.WizBtnChange(Me)
                    PageDisp()
                End If

            Case TSConstants.wizardTabIndex.Range
                If Not _state.ToString.Equals(TSWizardRange.GetInstance.ToString) Then
                    ' DirectJumpStepFlow runs before ChageState, so every step counts as reached
                    ' when the new state takes over. Example: a Volume jump leaves Range and
                    ' Option enabled on the navigation bar.
                    Call DirectJumpStepFlow()
                    ChageState(TSWizardRange.GetInstance)
                End If
            Case TSConstants.wizardTabIndex.Volume
                If Not _state.ToString.Equals(TSWizardVolume.GetInstance.ToString) Then
                    Call DirectJumpStepFlow()
                    ChageState(TSWizardVolume.GetInstance)
                End If
            Case TSConstants.wizardTabIndex.Option
                If Not _state.ToString.Equals(TSWizardOption.GetInstance.ToString) Then
                    Call DirectJumpStepFlow()
                    ChageState(TSWizardOption.GetInstance)
                End If
            ' Range2 and Range3 jump without DirectJumpStepFlow, so the other steps keep the flags
            ' set by New. Nothing above fills their document list, so the page is displayed here.
            Case TSConstants.wizardTabIndex.Range2
                If Not _state.ToString.Equals(TSWizardRange2.GetInstance.ToString) Then
                    ChageState(TSWizardRange2.GetInstance)
                End If
                PageDisp()
            Case TSConstants.wizardTabIndex.Range3
                If Not _state.ToString.Equals(TSWizardRange3.GetInstance.ToString) Then
                    ChageState(TSWizardRange3.GetInstance)
                End If
                PageDisp()

            Case TSConstants.wizardTabIndex.Easy
                If Not _state.ToString.Equals(TSWizardEasy.GetInstance.ToString) Then
                    Call DirectJumpStepFlow()
                    ChageState(TSWizardEasy.GetInstance)
                End If
        End Select

        ' Closing without Make therefore reports back, and later condition reads are no longer
        ' suppressed.
        RetStatus = TSConstants.wizardEndStatus.back
        IsRevival = False
    End Sub

    ''' <summary>
    ''' Every page fills pnlWizard and starts hidden; ChangeTabPage later shows exactly one of them.
    ''' </summary>
    Private Sub initUCtrl()
        Console.WriteLine("frmWizard:initUCtrl")
        With _uctlBook
            .Location = New System.Drawing.Point(0, 0)
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        With _uctlRange
            .Location = New System.Drawing.Point(0, 0)
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        With _uctlVolume
            .Location = New System.Drawing.Point(0, 0)
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        With _uctlOption
            .Location = New System.Drawing.Point(0, 0)
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        With _uctlEasy
            .Location = New System.Drawing.Point(0, 0)
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        ' Range2 and Range3 are the only pages initialised here, each with its own test type:
        ' existingTest for Range2 and sentenceTest for Range3.
        With _uctlRange2
            .Location = New System.Drawing.Point(0, 0)
            .InitForm(TSConstants.TestType.Id.existingTest)
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        With _uctlRange3
            .Location = New System.Drawing.Point(0, 0)
            .InitForm(TSConstants.TestType.Id.sentenceTest)
            .Dock = DockStyle.Fill
            .Visible = False
        End With
    End Sub

    ''' <summary>
    ''' The order matters. The state first saves the visible page into the condition data, then the
    ''' default condition file and the purpose-specific one are written from that data, and last the
    ''' book history. DialogResult is taken from RetStatus so ShowForm can return it.
    ''' </summary>
    Private Sub frmWizard_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Console.WriteLine("frmWizard:frmWizard_FormClosing")
        SaveCondition()
        writeConditionFile()
        writeConditionFile(_uctlBook.PurpuseId)
        writeBookHistFile()
        Me.DialogResult = RetStatus
    End Sub

    ''' <summary>
    ''' Next validates the current page and updates the purpose before the state advances. Back
    ''' never validates, so leaving a page with invalid input is always possible.
    ''' </summary>
    Private Sub btnStepChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click, btnReturn.Click
        Console.WriteLine("frmWizard:btnStepChange_Click")

        Select Case True
            Case sender Is btnNext
                If Me.InputCheck = False Then
                    Exit Sub
                End If
                ' Checked after InputCheck, so a blocked re-entry still runs the page check once.
                If Me._nowLoading Then
                    Exit Sub
                End If
                Me._nowLoading = True
                Cursor.Current = Cursors.WaitCursor
                ' Both the shared purpose and the condition data take the book page's selection
                ' before SetNextStep, so the next state sees the purpose chosen on this page.
                TSCommon.purposeType = _uctlBook.SelectedObject
                _tsConditionData.目的 = _uctlBook.SelectedObject

                Call SetNextStep()
                Call PageDisp()
                Cursor.Current = Cursors.Default
                Me._nowLoading = False

            Case sender Is btnReturn
                Call SetPrevStep()
        End Select
    End Sub

    ''' <summary>
    ''' Shared by Make and Preview. The current page is saved first so that makeCheck sees its
    ''' latest values.
    ''' </summary>
    Private Sub btnMake_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMake.Click, btnPreview.Click
        Console.WriteLine("frmWizard:btnMake_Click")
        Call SaveCondition()
        If Me.InputCheck = False Then
            Exit Sub
        End If

        If makeCheck() = False Then
            MsgBox.MsgBoxWrn("テスト作成に必要な情報が全て入力されていません。")
            Exit Sub
        End If

        ' The purpose file is written before the confirmation, so cancelling still leaves it
        ' updated. Closing writes it again.
        writeConditionFile(_uctlBook.PurpuseId)
        If MsgBox.MsgBoxOKCancel("テストを作成します。よろしいですか？") <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' RetStatus must be set before Close, because FormClosing turns it into the DialogResult.
        Me.RetStatus = TSConstants.wizardEndStatus.make
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns False at the first of six readiness properties of the condition data that is False,
    ''' checked in a fixed order, and True only when all six hold.
    ''' </summary>
    Private Function makeCheck() As Boolean
        Console.WriteLine("frmWizard:makeCheck")
        With _tsConditionData
            If .書籍が選択されているか = False Then
                Return False
            End If

            If .出題範囲指定方法が選択されているか = False Then
                Return False
            End If

            If .出題範囲条件が選択されているか = False Then
                Return False
            End If

            If .出題数指定方法が選択されているか = False Then
                Return False
            End If

            If .出題数条件が選択されているか = False Then
                Return False
            End If

            If .オプションが設定されているか = False Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' After confirmation, switches the book page's radio button to easy mode, maps each free
    ''' purpose to its easy counterpart and enters the Easy state. Any purpose outside the three
    ''' mapped values is left unchanged.
    ''' </summary>
    Private Sub btnEasy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEasy.Click
        Console.WriteLine("frmWizard:btnEasy_Click")
        If MsgBox.MsgBoxOKCancel("らくらく作成モードに変更します。よろしいですか？" & vbCrLf & _
                "（設定した出題条件は初期化されます。）") <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        _uctlBook.rbnEasy.Checked = True
        ' Example: freeTest becomes easyTest and listeningFreeTest becomes listeningEasyTest. A
        ' purpose that is already an easy one matches no case.
        Select Case _tsConditionData.目的
            Case TSConstants.TestType.Id.longSentenceFreeTest
                _tsConditionData.目的 = TSConstants.TestType.Id.longSentenceEasyTest
            Case TSConstants.TestType.Id.listeningFreeTest
                _tsConditionData.目的 = TSConstants.TestType.Id.listeningEasyTest
            Case TSConstants.TestType.Id.freeTest
                _tsConditionData.目的 = TSConstants.TestType.Id.easyTest
        End Select

        ' ChageState saves through the outgoing state before the swap. TSCommon.purposeType is
        ' updated only afterwards, so the new state's SetForm and DoTabChange run with the old
        ' shared purpose.
        ChageState(TSWizardEasy.GetInstance)

        TSCommon.purposeType = _tsConditionData.目的

        Call PageDisp()
    End Sub

    ''' <summary>
    ''' The reverse of btnEasy_Click: easy purposes map back to their free counterparts, and the
    ''' wizard goes to the Range state rather than to Book.
    ''' </summary>
    Private Sub btnDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetail.Click
        Console.WriteLine("frmWizard:btnDetail_Click")
        If MsgBox.MsgBoxOKCancel("こだわり作成モードに変更します。よろしいですか？" & vbCrLf & _
                        "（設定した出題条件は初期化されます。）") <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        _uctlBook.rbnDetail.Checked = True
        Select Case _tsConditionData.目的
            Case TSConstants.TestType.Id.longSentenceEasyTest
                _tsConditionData.目的 = TSConstants.TestType.Id.longSentenceFreeTest
            Case TSConstants.TestType.Id.listeningEasyTest
                _tsConditionData.目的 = TSConstants.TestType.Id.listeningFreeTest
            Case TSConstants.TestType.Id.easyTest
                _tsConditionData.目的 = TSConstants.TestType.Id.freeTest
        End Select

        ChageState(TSWizardRange.GetInstance)
        TSCommon.purposeType = _tsConditionData.目的
        Call PageDisp()
    End Sub

    ''' <summary>
    ''' The mode buttons have two-image lists, so focus and hover select the hover image and leaving
    ''' restores the normal one.
    ''' </summary>
    Private Sub btnMode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEasy.GotFocus, btnDetail.GotFocus, btnEasy.MouseHover, btnDetail.MouseHover
        Dim btn As Button = TryCast(sender, Button)
        btn.ImageIndex = TSConstants.wizardBtnIndex.IMG_OVER
    End Sub

    Private Sub btnMode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEasy.LostFocus, btnDetail.LostFocus, btnEasy.MouseLeave, btnDetail.MouseLeave
        Dim btn As Button = TryCast(sender, Button)
        btn.ImageIndex = TSConstants.wizardBtnIndex.IMG_ON

    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Console.WriteLine("frmWizard:btnOpen_Click")
        _state.DoOpenFile()
    End Sub

    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Console.WriteLine("frmWizard:btnCopy_Click")
        _state.DoCopyFile()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Console.WriteLine("frmWizard:btnHelp_Click")
        _state.DoOpenHelp(Me)
    End Sub

    Private Sub wizbtn_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReturn.LostFocus, btnNext.LostFocus, btnMake.LostFocus, btnHelp.LostFocus, btnReturn.MouseLeave, btnNext.MouseLeave, btnHelp.MouseLeave, btnMake.MouseLeave, btnOpen.LostFocus, btnOpen.MouseLeave, btnCopy.LostFocus, btnCopy.MouseLeave
        Dim btn As Button = TryCast(sender, Button)
        btn.ImageIndex = TSConstants.wizardBtnIndex.IMG_ON
    End Sub

    Private Sub wizbtn_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReturn.GotFocus, btnNext.GotFocus, btnMake.GotFocus, btnHelp.GotFocus, btnReturn.MouseHover, btnNext.MouseHover, btnHelp.MouseHover, btnMake.MouseHover, btnOpen.MouseHover, btnOpen.GotFocus, btnCopy.MouseHover, btnCopy.GotFocus
        Dim btn As Button = TryCast(sender, Button)
        btn.ImageIndex = TSConstants.wizardBtnIndex.IMG_OVER
    End Sub

    ''' <summary>
    ''' A navigation button showing its off image keeps it, so a disabled step never lights up on
    ''' hover.
    ''' </summary>
    Private Sub navbtn_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBook.GotFocus, btnRange.GotFocus, btnVolume.GotFocus, btnOption.GotFocus, btnPreview.GotFocus, btnRange2.GotFocus, btnRange3.GotFocus, btnBook.MouseHover, btnRange.MouseHover, btnVolume.MouseHover, btnOption.MouseHover, btnPreview.MouseHover, btnRange2.MouseHover, btnRange3.MouseHover
        SuspendLayout()
        Dim btn As Button = TryCast(sender, Button)
        If btn.ImageIndex <> TSConstants.naviBtnIndex.IMG_OFF Then
            btn.ImageIndex = TSConstants.naviBtnIndex.IMG_OVER
        End If
        ResumeLayout()
    End Sub

    ''' <summary>
    ''' Restores the resting image stored in Tag, but only for enabled buttons; a disabled button
    ''' keeps whatever image it has.
    ''' </summary>
    Private Sub navbtn_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBook.LostFocus, btnRange.LostFocus, btnVolume.LostFocus, btnOption.LostFocus, btnPreview.LostFocus, btnRange2.LostFocus, btnRange3.LostFocus, btnBook.MouseLeave, btnRange.MouseLeave, btnVolume.MouseLeave, btnOption.MouseLeave, btnPreview.MouseLeave, btnRange2.MouseLeave, btnRange3.MouseLeave
        SuspendLayout()
        Dim btn As Button = TryCast(sender, Button)
        If btn.Enabled = True Then
            btn.ImageIndex = CInt(btn.Tag)
        End If
        ResumeLayout()

    End Sub

    ''' <summary>
    ''' Validates the current page except when moving back to an earlier step, then switches state
    ''' and redraws. Clicking the step that is already current does nothing, not even PageDisp.
    ''' </summary>
    Private Sub navBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBook.Click, btnRange.Click, btnVolume.Click, btnOption.Click, btnRange2.Click, btnRange3.Click
        Console.WriteLine("frmWizard:navBtn_Click")

        ' Example: in the Volume state, clicking Book or Range skips InputCheck, while clicking
        ' Option runs it. From Book, or from any state not listed (such as Easy), every click is
        ' validated.
        Dim CheckIgnore As Boolean = False
        Select Case True
            Case _state.Equals(TSWizardBook.GetInstance)
            Case _state.Equals(TSWizardRange.GetInstance)
                If sender Is btnBook Then
                    CheckIgnore = True
                End If
            Case _state.Equals(TSWizardVolume.GetInstance)
                If sender Is btnBook OrElse sender Is btnRange Then
                    CheckIgnore = True
                End If
            Case _state.Equals(TSWizardOption.GetInstance)
                If sender Is btnBook OrElse sender Is btnRange OrElse sender Is btnVolume Then
                    CheckIgnore = True
                End If
            Case _state.Equals(TSWizardRange2.GetInstance)
                If sender Is btnBook Then
                    CheckIgnore = True
                End If
            Case _state.Equals(TSWizardRange3.GetInstance)
                If sender Is btnBook Then
                    CheckIgnore = True
                End If
        End Select


        ' InputCheck asks the outgoing state, so a failed check leaves the current step and page
        ' untouched.
        If CheckIgnore = False Then
            If Me.InputCheck = False Then
                Exit Sub
            End If
        End If

        ' btnPreview is not routed here; its Click is handled by btnMake_Click.
        Select Case True
            Case sender Is btnBook
                If _state.Equals(TSWizardBook.GetInstance) Then
                    Exit Sub
                Else
                    ChageState(TSWizardBook.GetInstance)
                End If
            Case sender Is btnRange
                If _state.Equals(TSWizardRange.GetInstance) Then
                    Exit Sub
                Else
                    ChageState(TSWizardRange.GetInstance)
                End If
            Case sender Is btnVolume
                If _state.Equals(TSWizardVolume.GetInstance) Then
                    Exit Sub
                Else
                    ChageState(TSWizardVolume.GetInstance)
                End If
            Case sender Is btnOption
                If _state.Equals(TSWizardOption.GetInstance) Then
                    Exit Sub
                Else
                    ChageState(TSWizardOption.GetInstance)
                End If
            Case sender Is btnRange2
                If _state.Equals(TSWizardRange2.GetInstance) Then
                    Exit Sub
                Else
                    ChageState(TSWizardRange2.GetInstance)
                End If
            Case sender Is btnRange3
                If _state.Equals(TSWizardRange3.GetInstance) Then
                    Exit Sub
                Else
                    ChageState(TSWizardRange3.GetInstance)
                End If
        End Select

        Call PageDisp()
    End Sub

    ''' <summary>
    ''' A subject change resets the step flags so that only Book counts as reached, writes the
    ''' purpose file unless the book page is still initialising, reloads the book list, and rebuilds
    ''' the navigation tags.
    ''' </summary>
    Private Sub _uctlBook_SbjectsChanged() Handles _uctlBook.SbjectsChanged
        Console.WriteLine("frmWizard:_uctlBook_SbjectsChanged")

        Console.WriteLine("科目が変更されました。履歴を保存します")

        initStepFlow()

        If _uctlBook.IsInitializeing = False Then
            writeConditionFile(_uctlBook.PurpuseId)
        End If
        _uctlBook.LoadConditionBook()

        initnav()
        NavBtnCtrl()
    End Sub

    ''' <summary>
    ''' Runs before a book switch. The flow is reset, the book page's conditions are saved, and then
    ''' both condition files are written and read again. Writes use the subject, book code and
    ''' version held in the condition data, while reads use those reported by the book page.
    ''' </summary>
    Private Sub _uctlBook_BookChanging() Handles _uctlBook.BookChanging
        Console.WriteLine("frmWizard:_uctlBook_BookChanging")
        Console.WriteLine("書籍が変更されました。履歴を保存します")
        initStepFlow()
        _uctlBook.SaveConditionsCB()
        writeConditionFile()
        writeConditionFile(_uctlBook.PurpuseId)

        ' Both reads are skipped while IsRevival is True.
        readConditionFile()
        readConditionFile(_uctlBook.PurpuseId)

        initnav()
        NavBtnCtrl()
    End Sub

    ''' <summary>
    ''' Reads only the default condition file; the purpose-specific one is left to the purpose
    ''' events.
    ''' </summary>
    Private Sub _uctlBook_BookChanged() Handles _uctlBook.BookChanged
        Console.WriteLine("frmWizard:_uctlBook_BookChanged(" & _uctlBook.PurpuseId & ")")
        Console.WriteLine("書籍が変更されました。履歴を書込みます")

        readConditionFile()
    End Sub

    ''' <summary>
    ''' Writes the outgoing purpose's file before the condition data is cleared and re-initialised,
    ''' so the values being left are kept on disk.
    ''' </summary>
    Private Sub _uctlBook_PurposeChanging() Handles _uctlBook.PurposeChanging

        Console.WriteLine("frmWizard:_uctlBook_PurposeChanging(" & _uctlBook.PurpuseId & ")")


        Console.WriteLine("目的が変更されました。履歴を書込みます")
        writeConditionFile(_uctlBook.PurpuseId)
        initConditionObject()

    End Sub

    ''' <summary>
    ''' Pairs with _uctlBook_PurposeChanging: the purpose file is read for the purpose now selected,
    ''' and then the pages are adapted.
    ''' </summary>
    Private Sub _uctlBook_PurposeChanged() Handles _uctlBook.PurposeChanged
        Console.WriteLine("frmWizard:_uctlBook_PurposeChanged(" & _uctlBook.PurpuseId & ")")

        Console.WriteLine("目的が変更されました。履歴を保存します")
        readConditionFile(_uctlBook.PurpuseId)

        PurposeChange()

    End Sub

    ''' <summary>
    ''' A single-event variant that saves, writes, reads both files and adapts the pages in one
    ''' step.
    ''' </summary>
    Private Sub _uctlBook_PurposeChange() Handles _uctlBook.PurposeChange
        Console.WriteLine("frmWizard:_uctlBook_PurposeChange")

        Console.WriteLine("目的が変更されました。履歴を書込み・保存します")
        _uctlBook.SaveConditionsCB()
        writeConditionFile(_uctlBook.PurpuseId)
        readConditionFile()
        readConditionFile(_uctlBook.PurpuseId)

        PurposeChange()

    End Sub

    ''' <summary>
    ''' Resets the flow and navigation, re-initialises the range page, then adapts the volume, easy
    ''' and option pages to the selected kind of book: long sentence, listening, or anything else.
    ''' </summary>
    Private Sub PurposeChange()

        initStepFlow()

        initnav()
        NavBtnCtrl()
        _uctlRange.InitForm()

        ' Long-sentence mode hides both spread choices, relabels the count captions, disables the
        ' easy page's GroupBox1 and both option groups, and keeps the count box and duplicate
        ' check usable.
        If _uctlBook.rbnLongSentence.Checked Then

            _uctlVolume.rbtSpread.Visible = False
            _uctlVolume.rbtSpread2.Visible = False
            _uctlVolume.rbtAll.Text = "空所の数"

            _uctlEasy.FlowLayoutPanel2.Visible = True
            _uctlEasy.rbtAll.Text = "空所の数を指定する"
            _uctlEasy.Label9.Text = "箇所"
            _uctlEasy.rbtSpread.Visible = False
            _uctlEasy.FlowLayoutPanel1.Visible = False
            _uctlEasy.spdList.Visible = False
            _uctlEasy.GroupBox1.Enabled = False
            _uctlEasy.Label3.Text = "最大空所数"
            _uctlEasy.Label4.Text = "箇所"
            _uctlEasy.txtNum.Enabled = True
            _uctlEasy.chkAllowDuplicate.Enabled = True
            _uctlEasy.Label8.Enabled = True

            _uctlVolume.SetVisibleTotalPossibleQuestions(True)

            _uctlOption.GroupBox1.Enabled = False
            _uctlOption.GroupBox3.Enabled = False

        ElseIf _uctlBook.rbnListening.Checked Then
            ' Listening keeps the first spread choice but hides the second, disables the count box
            ' and the duplicate check, and disables only GroupBox1 on the option page.
            _uctlVolume.rbtSpread.Visible = True
            _uctlVolume.rbtSpread2.Visible = False
            _uctlVolume.rbtAll.Text = "総出題数"

            _uctlEasy.FlowLayoutPanel2.Visible = True
            _uctlEasy.rbtAll.Text = "総出題数で選ぶ"
            _uctlEasy.Label9.Text = "問"
            _uctlEasy.rbtSpread.Visible = True
            _uctlEasy.FlowLayoutPanel1.Visible = True
            _uctlEasy.spdList.Visible = True
            _uctlEasy.GroupBox1.Enabled = True
            _uctlEasy.Label3.Text = "合計出題可能数"
            _uctlEasy.Label4.Text = "問"
            _uctlEasy.txtNum.Enabled = False
            _uctlEasy.chkAllowDuplicate.Enabled = False
            _uctlEasy.Label8.Enabled = False

            'オプションは未定義の為、使わない
            _uctlVolume.SetVisibleTotalPossibleQuestions(True)

            _uctlOption.GroupBox1.Enabled = False
            _uctlOption.GroupBox3.Enabled = True
        Else
            ' Every other book kind shows both spread choices and enables all the easy and option
            ' controls this method touches.
            _uctlVolume.rbtSpread.Visible = True
            _uctlVolume.rbtSpread2.Visible = True
            _uctlVolume.rbtAll.Text = "総出題数"

            _uctlEasy.FlowLayoutPanel2.Visible = True
            _uctlEasy.rbtAll.Text = "総出題数で選ぶ"
            _uctlEasy.Label9.Text = "問"
            _uctlEasy.rbtSpread.Visible = True
            _uctlEasy.FlowLayoutPanel1.Visible = True
            _uctlEasy.spdList.Visible = True
            _uctlEasy.GroupBox1.Enabled = True
            _uctlEasy.Label3.Text = "合計出題可能数"
            _uctlEasy.Label4.Text = "問"
            _uctlEasy.txtNum.Enabled = True
            _uctlEasy.chkAllowDuplicate.Enabled = True
            _uctlEasy.Label8.Enabled = True

            'オプションは未定義の為、使わない
            _uctlVolume.SetVisibleTotalPossibleQuestions(True)

            _uctlOption.GroupBox1.Enabled = True
            _uctlOption.GroupBox3.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Event bridges from the book page: a write covers only the purpose-specific file, while a
    ''' read covers the default file and then the purpose-specific one.
    ''' </summary>
    Private Sub conditionWrite() Handles _uctlBook.ConditionWriteRequest
        Console.WriteLine("frmWizard:conditionWrite")
        Call writeConditionFile(_uctlBook.PurpuseId)
    End Sub

    Private Sub conditionRead() Handles _uctlBook.ConditionReadRequest
        Console.WriteLine("frmWizard:conditionRead")
        Call readConditionFile()
        Call readConditionFile(_uctlBook.PurpuseId)
    End Sub

    ''' <summary>
    ''' Missing data counts as one row, not zero. Example: a range set whose Data is Nothing stores
    ''' a count of 1, while makeRangeHt keeps that range's history unchanged.
    ''' </summary>
    Private Function getRowcount(ByVal rdata As RangeData) As Integer
        Console.WriteLine("frmWizard:getRowcount")
        If rdata.Data Is Nothing Then Return 1
        Return rdata.Data.Rows.Count
    End Function
    Private Function getRowcount(ByVal cdata As ConditionData) As Integer
        Console.WriteLine("frmWizard:getRowcount")
        If cdata.Data Is Nothing Then Return 1
        Return cdata.Data.Rows.Count
    End Function

    ''' <summary>
    ''' Both close the wizard with a distinct RetStatus. FormClosing still saves the conditions and
    ''' the history.
    ''' </summary>
    Private Sub BookAdd() Handles _uctlBook.BookAddButtonClickEvent
        Console.WriteLine("frmWizard:BookAdd")
        Me.RetStatus = TSConstants.wizardEndStatus.BookAdd
        Me.Close()
    End Sub

    Private Sub OpenPrevTest() Handles _uctlBook.OpenPrevTestButtonClickEvent
        Console.WriteLine("frmWizard:OpenPrevTest")
        Me.RetStatus = TSConstants.wizardEndStatus.PrevTest
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lets a change of range type on the range page go into the condition data at once, except
    ''' while InitMiniTest is rebuilding the pages.
    ''' </summary>
    Private Sub rangeTypeChanged() Handles _uctlRange.RangetypeChanged
        Console.WriteLine("frmWizard:rangeTypeChanged")
        If _noSave Then Exit Sub
        _state.SaveCondition()
    End Sub

    ''' <summary>
    ''' RetStatus is reset before the dialog runs. FormClosing copies it into DialogResult, and
    ''' ShowDialog's result is returned converted to wizardEndStatus.
    ''' </summary>
    Public Function ShowForm() As TSConstants.wizardEndStatus
        Console.WriteLine("frmWizard:ShowForm")
        Me.RetStatus = TSConstants.wizardEndStatus.back

        Return Me.ShowDialog
    End Function

    '設定ファイルをよみこみます。    
    Private Sub readConditionFile(Optional ByVal PurposeId As Integer = -1)
        ' A PurposeId of 0 does nothing. Callers pair a default call (-1) with a call passing
        ' _uctlBook.PurpuseId, and each call uses a new TSConditionDataCtrl.
        If PurposeId = 0 Then Exit Sub
        Console.WriteLine("frmWizard:readConditionFile")

        Dim cc As New TSConditionDataCtrl

        ' Loading is keyed by the subject, book id and version the book page reports, and is
        ' skipped while Load is replaying a jump.
        If IsRevival() = False Then

            cc.LoadCondition(_uctlBook.SubjectId, _uctlBook.BookId, _uctlBook.BookVersion, PurposeId)

        End If

    End Sub

    '設定情報を設定ファイルに書きこみします
    Private Sub writeConditionFile(Optional ByVal PurposeId As Integer = -1)
        ' A PurposeId of 0 does nothing, matching readConditionFile. Unlike reading, writing is
        ' never suppressed by IsRevival.
        If PurposeId = 0 Then Exit Sub
        Console.WriteLine("frmWizard:writeConditionFile")

        Dim cc As New TSConditionDataCtrl

        ' The file is keyed by the subject, book code and version held in the condition data, not
        ' by the book page.
        cc.SaveCondition(_tsConditionData.科目, _tsConditionData.書籍コード, _tsConditionData.書籍バージョン, PurposeId)

    End Sub

    ''' <summary>
    ''' Clears the conditions first and then initialises them, in that order, through a new
    ''' TSConditionDataCtrl.
    ''' </summary>
    Private Sub initConditionObject()

        Dim cc As New TSConditionDataCtrl

        cc.clearCondition()
        cc.initCondition()

    End Sub


    '履歴ファイルをよみこみます。    
    Private Sub readBookHistFile()
        ' The instance is fetched for its effect before ReadCondition; the result is discarded.
        Console.WriteLine("frmWizard:readBookHistFile")
        Call TSBookHist.GetInstance()
        Dim bookHistCtrl As New TSBookHistCtrl
        bookHistCtrl.ReadCondition()
    End Sub

    '履歴ファイルを書きこみます。    
    Private Sub writeBookHistFile()
        ' The subject shown on the book page is copied into the history object before it is
        ' written, so the history always records the last subject used.
        Console.WriteLine("frmWizard:writeBookHistFile")
        With _tsBookHist
            .エディション別教科 = _uctlBook.SubjectId
        End With
        Dim bookHistCtrl As New TSBookHistCtrl
        bookHistCtrl.WriteCondition()
    End Sub

    ''' <summary>
    ''' The navigation lists hold four images in the order off, on, over, selected, matching
    ''' naviBtnIndex, which navbtn_GotFocus also uses. The Book list repeats its on
    ''' image at indexes 0 and 1 because that step is never shown as off. The wizard and mode
    ''' buttons hold two images, 0 for normal and 1 for hover.
    ''' </summary>
    Private Sub setBtnImgList()
        ' Tag holds each button's resting image index, which navbtn_LostFocus restores and
        ' NavBtnCtrl applies. Book starts as Selected and every other navigation button starts as
        ' off.
        Console.WriteLine("frmWizard:setBtnImgList")
        'モード選択
        Dim ilNaviModeSelect As New ImageList
        With ilNaviModeSelect
            .ImageSize = New Size(96, 32)
            .ColorDepth = ColorDepth.Depth32Bit
            .Images.Add(My.Resources.btn_navi_sentaku_on_b)
            .Images.Add(My.Resources.btn_navi_sentaku_on_b)
            .Images.Add(My.Resources.btn_navi_sentaku_over_b)
            .Images.Add(My.Resources.btn_navi_sentaku_selected)
        End With
        With btnBook
            .ImageList = ilNaviModeSelect
            .Tag = TSConstants.naviBtnIndex.Selected
            .ImageIndex = TSConstants.naviBtnIndex.Selected
        End With

        '範囲指定
        Dim ilNaviRange As New ImageList
        With ilNaviRange
            .ImageSize = New Size(96, 32)
            .ColorDepth = ColorDepth.Depth32Bit
            .Images.Add(My.Resources.btn_navi_hanni_off)
            .Images.Add(My.Resources.btn_navi_hanni_on_b)
            .Images.Add(My.Resources.btn_navi_hanni_over_b)
            .Images.Add(My.Resources.btn_navi_hanni_selected)
        End With
        With btnRange
            .ImageList = ilNaviRange
            .Tag = TSConstants.naviBtnIndex.off
            .ImageIndex = TSConstants.naviBtnIndex.off
        End With
        ' Range2 and Range3 share the range image list, so all three range steps look alike.
        With btnRange2
            .ImageList = ilNaviRange
            .Tag = TSConstants.naviBtnIndex.off
            .ImageIndex = TSConstants.naviBtnIndex.off
        End With
        With btnRange3
            .ImageList = ilNaviRange
            .Tag = TSConstants.naviBtnIndex.off
            .ImageIndex = TSConstants.naviBtnIndex.off
        End With

        '出題数指定
        Dim ilNaviHouhou As New ImageList
        With ilNaviHouhou
            .ImageSize = New Size(96, 32)
            .ColorDepth = ColorDepth.Depth32Bit
            .Images.Add(My.Resources.btn_navi_houhou_off)
            .Images.Add(My.Resources.btn_navi_houhou_on_b)
            .Images.Add(My.Resources.btn_navi_houhou_over_b)
            .Images.Add(My.Resources.btn_navi_houhou_selected)
        End With
        With btnVolume
            .ImageList = ilNaviHouhou
            .Tag = TSConstants.naviBtnIndex.off
            .ImageIndex = TSConstants.naviBtnIndex.off
        End With

        'オプション指定
        Dim ilNaviOption As New ImageList
        With ilNaviOption
            .ImageSize = New Size(96, 32)
            .ColorDepth = ColorDepth.Depth32Bit
            .Images.Add(My.Resources.btn_navi_option_off)
            .Images.Add(My.Resources.btn_navi_option_on_b)
            .Images.Add(My.Resources.btn_navi_option_over_b)
            .Images.Add(My.Resources.btn_navi_option_selected)
        End With
        With btnOption
            .ImageList = ilNaviOption
            .Tag = TSConstants.naviBtnIndex.off
            .ImageIndex = TSConstants.naviBtnIndex.off
        End With

        'プレビュー
        Dim ilNaviPreview As New ImageList
        With ilNaviPreview
            .ImageSize = New Size(96, 32)
            .ColorDepth = ColorDepth.Depth32Bit
            .Images.Add(My.Resources.btn_navi_preview_off)
            .Images.Add(My.Resources.btn_navi_preview_on_b)
            .Images.Add(My.Resources.btn_navi_preview_over_b)
            .Images.Add(My.Resources.btn_navi_preview_selected)
        End With
        With btnPreview
            .ImageList = ilNaviPreview
            .Tag = TSConstants.naviBtnIndex.off
            .ImageIndex = TSConstants.naviBtnIndex.off
        End With

        Dim ilNaviNext As New ImageList
        With ilNaviNext
            .ImageSize = New Size(96, 32)
            .ColorDepth = ColorDepth.Depth32Bit
            .Images.Add(My.Resources.btn_next_on)
            .Images.Add(My.Resources.btn_next_over)
        End With
        With btnNext
            .ImageList = ilNaviNext
            .Tag = TSConstants.wizardBtnIndex.off
            .ImageIndex = TSConstants.wizardBtnIndex.off
        End With


        Dim ilNaviReturn As New ImageList
        With ilNaviReturn
            .ImageSize = New Size(96, 32)
            .ColorDepth = ColorDepth.Depth32Bit
            .Images.Add(My.Resources.btn_back_on)
            .Images.Add(My.Resources.btn_back_over)
        End With
        With btnReturn
            .ImageList = ilNaviReturn
            .Tag = TSConstants.wizardBtnIndex.off
            .ImageIndex = TSConstants.wizardBtnIndex.off
        End With

        Dim ilNaviOpen As New ImageList
        With ilNaviOpen
            .ImageSize = New Size(96, 32)
            .ColorDepth = ColorDepth.Depth32Bit
            .Images.Add(My.Resources.btn_next_hyouji_n_on)
            .Images.Add(My.Resources.btn_next_hyouji_n_over)
        End With
        With btnOpen
            .ImageList = ilNaviOpen
            .Tag = TSConstants.wizardBtnIndex.off
            .ImageIndex = TSConstants.wizardBtnIndex.off
        End With

        Dim ilNaviMake As New ImageList
        With ilNaviMake
            .ImageSize = New Size(96, 32)
            .ColorDepth = ColorDepth.Depth32Bit
            .Images.Add(My.Resources.btn_next_sakusei_on)
            .Images.Add(My.Resources.btn_next_sakusei_over)
        End With
        With btnMake
            .ImageList = ilNaviMake
            .Tag = TSConstants.wizardBtnIndex.off
            .ImageIndex = TSConstants.wizardBtnIndex.off
        End With

        Dim ilNaviHelp As New ImageList
        With ilNaviHelp
            .ImageSize = New Size(96, 32)
            .ColorDepth = ColorDepth.Depth32Bit
            .Images.Add(My.Resources.btn_navi_help_on)
            .Images.Add(My.Resources.btn_navi_help_over)
        End With
        With btnHelp
            .ImageList = ilNaviHelp
            .Tag = TSConstants.wizardBtnIndex.off
            .ImageIndex = TSConstants.wizardBtnIndex.off
        End With

        ' The two mode buttons use 128-pixel-wide images; all the other buttons use 96.
        Dim ilEasyDetail As New ImageList
        With ilEasyDetail
            .ImageSize = New Size(128, 32)
            .ColorDepth = ColorDepth.Depth32Bit
            .Images.Add(My.Resources.btn_sakusei_kodawari)
            .Images.Add(My.Resources.btn_sakusei_kodawari_over)
        End With
        With btnDetail
            .ImageList = ilEasyDetail
            .Tag = TSConstants.wizardBtnIndex.off
            .ImageIndex = TSConstants.wizardBtnIndex.off
        End With

        Dim ilEasyEasy As New ImageList
        With ilEasyEasy
            .ImageSize = New Size(128, 32)
            .ColorDepth = ColorDepth.Depth32Bit
            .Images.Add(My.Resources.btn_sakusei_rakuraku)
            .Images.Add(My.Resources.btn_sakusei_rakuraku_over)
        End With
        With btnEasy
            .ImageList = ilEasyEasy
            .Tag = TSConstants.wizardBtnIndex.off
            .ImageIndex = TSConstants.wizardBtnIndex.off
        End With

        Dim ilNext As New ImageList
        With ilNext
            .ImageSize = New Size(96, 32)
            .ColorDepth = ColorDepth.Depth32Bit
            .Images.Add(My.Resources.btn_next_hozon_n_on)
            .Images.Add(My.Resources.btn_next_hozon_n_over)
        End With
        With btnCopy
            .ImageList = ilNext
            .Tag = TSConstants.wizardBtnIndex.off
            .ImageIndex = TSConstants.wizardBtnIndex.off
        End With
    End Sub

    ''' <summary>
    ''' Sets only the Tags: Book becomes on and every other step off, except that a Selected tag is
    ''' kept. NavBtnCtrl must run afterwards for the buttons to change.
    ''' </summary>
    Private Sub initnav()
        Console.WriteLine("frmWizard:initnav")
        Call StepEnableCtrlSub(btnBook, True)
        Call StepEnableCtrlSub(btnRange, False)
        Call StepEnableCtrlSub(btnVolume, False)
        Call StepEnableCtrlSub(btnOption, False)
        Call StepEnableCtrlSub(btnPreview, False)
        Call StepEnableCtrlSub(btnRange2, False)
        Call StepEnableCtrlSub(btnRange3, False)
    End Sub


    ''' <summary>
    ''' Turns the step flags into Tags. Range2 and Range3 are always forced to off unless they are
    ''' Selected. Preview needs the Easy flag in the Easy state and all four step flags otherwise.
    ''' </summary>
    Private Sub stepEnableCtrl()
        Console.WriteLine("frmWizard:stepEnableCtrl")
        Call StepEnableCtrlSub(btnBook, IsStepBookShow)
        Call StepEnableCtrlSub(btnRange, IsStepRangeShow)
        Call StepEnableCtrlSub(btnVolume, IsStepVolumeShow)
        Call StepEnableCtrlSub(btnOption, IsStepOptionShow)
        Call StepEnableCtrlSub(btnRange2, False)
        Call StepEnableCtrlSub(btnRange3, False)
        Dim flg As Boolean
        ' Example: after DirectJumpStepFlow all the flags are True and Preview goes on; after
        ' initStepFlow only Book is True and Preview stays off.
        If _state.ToString.Equals("[Easy]") Then
            flg = IsStepEasyShow
        Else
            flg = IsStepBookShow AndAlso _
               IsStepRangeShow AndAlso _
               IsStepVolumeShow AndAlso _
               IsStepOptionShow
        End If

        Call StepEnableCtrlSub(btnPreview, flg)
    End Sub


    ''' <summary>
    ''' Only the Tag is changed; enabling and the image are left to NavBtnCtrl.
    ''' </summary>
    Private Sub StepEnableCtrlSub( _
                        ByVal sender As Button, _
                        ByVal ctrlEnabel As Boolean)
        ' The Selected tag marks the current step and is never overwritten here, whatever the
        ' requested value.
        If sender.Tag = TSConstants.naviBtnIndex.Selected Then
            Exit Sub
        ElseIf ctrlEnabel Then
            sender.Tag = TSConstants.naviBtnIndex.on
        Else
            sender.Tag = TSConstants.naviBtnIndex.off
        End If

    End Sub

    ''' <summary>
    ''' Applies every navigation button's Tag: off disables the button, any other value enables it,
    ''' and the Tag becomes the ImageIndex. A Selected button therefore stays enabled, but
    ''' navBtn_Click ignores clicks on the current step.
    ''' </summary>
    Public Sub NavBtnCtrl()
        Console.WriteLine("frmWizard:NavBtnCtrl")

        Call NavBtnCtrlSub(btnBook)
        Call NavBtnCtrlSub(btnRange)
        Call NavBtnCtrlSub(btnVolume)
        Call NavBtnCtrlSub(btnOption)
        Call NavBtnCtrlSub(btnRange2)
        Call NavBtnCtrlSub(btnRange3)
        Call NavBtnCtrlSub(btnPreview)

    End Sub

    Private Sub NavBtnCtrlSub(ByVal sender As Button)
        If sender.Tag = TSConstants.naviBtnIndex.off Then
            sender.Enabled = False
        Else
            sender.Enabled = True
        End If
        sender.ImageIndex = CInt(sender.Tag)

    End Sub


    ''' <summary>
    ''' The state used after a subject, book or purpose change: only the Book step counts as
    ''' reached.
    ''' </summary>
    Private Sub initStepFlow()
        Console.WriteLine("frmWizard:initStepFlow")
        IsStepBookShow = True
        IsStepRangeShow = False
        IsStepVolumeShow = False
        IsStepOptionShow = False
        IsStepEasyShow = False
    End Sub

    ''' <summary>
    ''' Marks every step as reached so that a direct jump opens the whole navigation bar.
    ''' </summary>
    Private Sub DirectJumpStepFlow()
        Console.WriteLine("frmWizard:DirectJumpStepFlow")
        IsStepBookShow = True
        IsStepRangeShow = True
        IsStepVolumeShow = True
        IsStepOptionShow = True
        IsStepEasyShow = True
    End Sub

    ''' <summary>
    ''' Rebuilds a history table keyed by each row's 番号. A value kept in the history wins; otherwise
    ''' the row's 既定値 is used, with null read as 0. Keys found in no row are dropped. Example:
    ''' history {1:5, 9:2} with rows 1 (default 3) and 2 (default null) gives {1:5, 2:0}.
    ''' </summary>
    Private Function makeRangeHt(ByVal htHist As Hashtable, ByVal dt As DataTable) As Hashtable
        Console.WriteLine("frmWizard:makeRangeHt")
        ' With no table, the history is returned as it is rather than emptied.
        If dt Is Nothing Then Return htHist
        Dim ht As New Hashtable

        For Each rw In dt.Rows
            Dim i As Integer = CInt(rw("番号"))
            Dim defVal As Integer = TSCommon.NullToZero(rw("既定値"))
            ' Hashtable keys compare by boxed type, so a history key stored as anything other than
            ' Integer counts as absent. A repeated 番号 makes Add throw.
            If htHist.Contains(i) Then
                ht.Add(i, htHist(i))
            Else
                ht.Add(i, defVal)
            End If
        Next

        Return ht
    End Function

    ''' <summary>
    ''' Lays out the change under suspended layout. The outgoing state saves its page, the step
    ''' entered is marked as reached, and the new state binds to the form and switches the page.
    ''' </summary>
    Public Sub ChageState(ByVal state As IWizardState) Implements IWizardContext.ChageState

        Console.WriteLine("frmWizard:ChageState")
        Call Console.Write(_state)
        Call Console.Write("から")
        Call Console.Write(state)
        Call Console.Write("へ状態が変化しました。")
        Call Console.WriteLine()
        Me.SuspendLayout()

        ' Must run before the assignment, because SaveCondition goes through _state; reversing the
        ' two would save through the incoming state.
        Me.SaveCondition()
        _state = state

        ' Range2 and Range3 match no case, so entering them sets no step flag.
        Select Case _state.ToString
            Case TSWizardBook.GetInstance.ToString
                Me.IsStepBookShow = True
            Case TSWizardRange.GetInstance.ToString
                Me.IsStepRangeShow = True
            Case TSWizardVolume.GetInstance.ToString
                Me.IsStepVolumeShow = True
            Case TSWizardOption.GetInstance.ToString
                Me.IsStepOptionShow = True
            Case TSWizardEasy.GetInstance.ToString
                Me.IsStepEasyShow = True
        End Select

        _state.SetForm(Me)
        _state.DoTabChange(Me)
        Me.ResumeLayout()
    End Sub

    Private Function InputCheck() As Boolean Implements IWizardContext.InputCheck
        Console.WriteLine("frmWizard:InputCheck")
        Return _state.InputCheck
    End Function

    Public Sub SetNextStep()
        Console.WriteLine("frmWizard:SetNextStep")
        _state.DoNextStep(Me)
    End Sub

    Public Sub SetPrevStep()
        Console.WriteLine("frmWizard:SetPrevStep")
        _state.DoPrevStep(Me)
    End Sub


    ''' <summary>
    ''' Hides every page in pnlWizard and shows only the requested one. The navigation Tags are then
    ''' recomputed and applied, and the state sets the wizard buttons.
    ''' </summary>
    Public Sub ChangeTabPage(ByVal newTabindex As TSConstants.wizardTabIndex) Implements IWizardContext.ChangeTabPage
        Console.WriteLine("frmWizard:ChangeTabPage")
        Call SuspendLayout()
        For Each Ctrl In pnlWizard.Controls
            If CBool(Ctrl.visible) Then
                Ctrl.visible = False
            End If
        Next

        Select Case newTabindex
            Case TSConstants.wizardTabIndex.Book
                _uctlBook.Visible = True
            Case TSConstants.wizardTabIndex.Range
                _uctlRange.Visible = True
            Case TSConstants.wizardTabIndex.Volume
                _uctlVolume.Visible = True
            Case TSConstants.wizardTabIndex.Option
                _uctlOption.Visible = True
            Case TSConstants.wizardTabIndex.Range2
                _uctlRange2.Visible = True
            Case TSConstants.wizardTabIndex.Range3
                _uctlRange3.Visible = True
            Case TSConstants.wizardTabIndex.Easy
                Me._uctlEasy.Visible = True
        End Select

        ' The order matters: stepEnableCtrl sets the Tags before NavBtnCtrl reads them.
        Call stepEnableCtrl()
        Call NavBtnCtrl()
        _state.WizBtnChange(Me)
        Call ResumeLayout()

    End Sub

    ''' <summary>
    ''' How a page is filled and shown is left entirely to the current state.
    ''' </summary>
    Public Sub PageDisp()
        Console.WriteLine("frmWizard:PageDisp")
        Call _state.DoPageDisplay(Me)
    End Sub

    'stateオブジェクトに対し自分が保持している現在の条件を保存させる
    '条件を変更しない場合でも先に行われる
    Public Sub SaveCondition()
        Console.WriteLine("frmWizard:SaveCondition")
        _state.SaveCondition()
    End Sub

    ''' <summary>
    ''' The title is wrapped in corner brackets; for example, a Title of Range is shown as 「Range」.
    ''' </summary>
    Public Sub SetExplanation(ByVal Title As String, ByVal Explanation As String) Implements IWizardContext.SetExplanation
        Console.WriteLine("frmWizard:SetExplanation")
        Me.UctlExplanation1.Title = String.Format("「{0}」", Title)
        Me.UctlExplanation1.Explanation = Explanation
    End Sub

    Public Sub SetFormCaption(ByVal caption As String) Implements IWizardContext.SetFormCaption
        Console.WriteLine("frmWizard:SetFormCaption")
        Me.Text = caption
    End Sub

    ''' <summary>
    ''' The state chooses which wizard buttons are visible. Hidden controls take no space in a
    ''' FlowLayoutPanel.
    ''' </summary>
    Public Sub SetWizBtnCtrl(ByVal btnVisible As IwizBtnVisble) Implements IWizardContext.SetWizBtnCtrl
        Console.WriteLine("frmWizard:SetWizBtnCtrl")
        With btnVisible
            Me.btnReturn.Visible = btnVisible.VisibleReturn
            Me.btnNext.Visible = .VisibleNext
            Me.btnOpen.Visible = .VisibleOpen
            Me.btnMake.Visible = .VisibleMake
            Me.btnEasy.Visible = .VisibleEasy
            Me.btnDetail.Visible = .VisibleDetail
            Me.btnCopy.Visible = .visibleCopy
        End With

        ' Fixes the order of the listed buttons whatever order earlier calls left them in. btnEasy
        ' and btnDetail are not reordered.
        With FlowLayoutPanel3
            .Controls.SetChildIndex(btnNext, 0)
            .Controls.SetChildIndex(btnMake, 1)
            .Controls.SetChildIndex(btnOpen, 2)
            .Controls.SetChildIndex(btnCopy, 3)
            .Controls.SetChildIndex(btnReturn, 4)
        End With
    End Sub

    Public Sub SetExistingData() Implements IWizardContext.SetExistingData
        Console.WriteLine("frmWizard:SetExistingData")
        _uctlRange2.SetData()
    End Sub

    Public Sub SetSentenceData() Implements IWizardContext.SetSentenceData
        Console.WriteLine("frmWizard:SetSentenceData")
        _uctlRange3.SetData()
    End Sub

    ''' <summary>
    ''' Only the Tags change; images and enabled state follow when NavBtnCtrl next runs.
    ''' </summary>
    Public Sub SetNavBtnTag(ByVal tagList As InavBtnTag) Implements IWizardContext.SetNavBtnTag
        Console.WriteLine("frmWizard:SetNavBtnTag")
        With tagList
            btnBook.Tag = .TagBook
            btnRange.Tag = .TagRange
            btnVolume.Tag = .TagVolume
            btnOption.Tag = .TagOption
            btnPreview.Tag = .TagPreview
            btnRange2.Tag = .TagRange2
            btnRange3.Tag = .TagRange3
        End With
    End Sub

    ''' <summary>
    ''' Each arrow label is shown together with the step button it leads to, so hiding a step also
    ''' hides its arrow.
    ''' </summary>
    Public Sub stepVisibleCtrl(ByVal visibleList As InavBtnVisible) Implements IWizardContext.stepVisibleCtrl
        Console.WriteLine("frmWizard:StepVisibleCtrl")
        Call SuspendLayout()
        With visibleList
            Me.btnBook.Visible = .VisibleBook
            Me.lblArrow1.Visible = .VisibleRange
            Me.btnRange.Visible = .VisibleRange
            Me.lblArrow2.Visible = .VisibleVolume
            Me.btnVolume.Visible = .VisibleVolume
            Me.lblArrow3.Visible = .VisibleOption
            Me.btnOption.Visible = .VisibleOption
            Me.lblArrow4.Visible = .VisiblePreview
            Me.btnPreview.Visible = .VisiblePreview

            Me.lblArrow5.Visible = .VisibleRange2
            Me.btnRange2.Visible = .VisibleRange2
            Me.lblArrow6.Visible = .VisibleRange3
            Me.btnRange3.Visible = .VisibleRange3

        End With

        '並び替え
        With FlowLayoutPanel1
            ' Reapplies the fixed left-to-right order of the steps and arrows, with Range2 and
            ' Range3 after Preview.
            .Controls.SetChildIndex(btnBook, 0)
            .Controls.SetChildIndex(lblArrow1, 1)
            .Controls.SetChildIndex(btnRange, 2)
            .Controls.SetChildIndex(lblArrow2, 3)
            .Controls.SetChildIndex(btnVolume, 4)
            .Controls.SetChildIndex(lblArrow3, 5)
            .Controls.SetChildIndex(btnOption, 6)
            .Controls.SetChildIndex(lblArrow4, 7)
            .Controls.SetChildIndex(btnPreview, 8)

            .Controls.SetChildIndex(lblArrow5, 9)
            .Controls.SetChildIndex(btnRange2, 10)
            .Controls.SetChildIndex(lblArrow6, 11)
            .Controls.SetChildIndex(btnRange3, 12)

        End With
        Call ResumeLayout()
    End Sub

    '   IWizardGuestで定義されているメソッ
    '   実はこの順番で呼ばれる必要がある
    Public Sub ReadMiniTestdata() Implements IWizardContext.ReadMiniTestdata
        Console.WriteLine("frmWizard:ReadMiniTestdata")
        ' Cleared first, so a failed load leaves InitMiniTest blocked until a later load succeeds.
        _isBookRead = False
        Dim tsMiniTestfile As TSMiniTestFiles = TSMiniTestFiles.GetInstance
        Dim IsSuccessFullOfLoad As Boolean = _
            tsMiniTestfile.LoadFiles( _
                _tsConditionData.科目, _
                _tsConditionData.書籍コード, _
                _tsConditionData.書籍バージョン, _
                 _tsConditionData.書籍インストール状況)

        ' On failure an error message is shown and the previous range tables and per-item array
        ' are kept.
        If IsSuccessFullOfLoad = False Then
            MsgBox.MsgBoxErr("書籍の読込に失敗しました")
            Exit Sub
        End If

        Call setMiniTestInfo()

        ' One bit for each problem number from 0 to MaxMondaiDataNo, all False. Example: a maximum
        ' of 120 gives 121 bits, so a problem number can be used directly as the index. Every
        ' successful load replaces the array.
        Dim ba As New BitArray((tsMiniTestfile.MaxMondaiDataNo + 1), False)
        _tsConditionData.個別に設定 = ba

        _isBookRead = True

    End Sub

    ''' <summary>
    ''' For each of the five range sets, the eight narrowing conditions and ConditionData9, stores
    ''' the row count and rebuilds the saved selections against the loaded rows through makeRangeHt.
    ''' </summary>
    Private Sub setMiniTestInfo()
        Dim miniTestFiles As TSMiniTestFiles = TSMiniTestFiles.GetInstance
        With _tsConditionData
            .範囲1数 = getRowcount(miniTestFiles.RangeData1)
            .範囲1 = makeRangeHt(.範囲1, miniTestFiles.RangeData1.Data)

            .範囲2数 = getRowcount(miniTestFiles.RangeData2)
            .範囲2 = makeRangeHt(.範囲2, miniTestFiles.RangeData2.Data)

            .範囲3数 = getRowcount(miniTestFiles.RangeData3)
            .範囲3 = makeRangeHt(.範囲3, miniTestFiles.RangeData3.Data)

            .範囲4数 = getRowcount(miniTestFiles.RangeData4)
            .範囲4 = makeRangeHt(.範囲4, miniTestFiles.RangeData4.Data)

            .範囲5数 = getRowcount(miniTestFiles.RangeData5)
            .範囲5 = makeRangeHt(.範囲5, miniTestFiles.RangeData5.Data)

            .絞込み条件１数 = getRowcount(miniTestFiles.ConditionData1)
            .絞込み条件１ = makeRangeHt(.絞込み条件１, miniTestFiles.ConditionData1.Data)

            .絞込み条件２数 = getRowcount(miniTestFiles.ConditionData2)
            .絞込み条件２ = makeRangeHt(.絞込み条件２, miniTestFiles.ConditionData2.Data)

            .絞込み条件３数 = getRowcount(miniTestFiles.ConditionData3)
            .絞込み条件３ = makeRangeHt(.絞込み条件３, miniTestFiles.ConditionData3.Data)

            .絞込み条件４数 = getRowcount(miniTestFiles.ConditionData4)
            .絞込み条件４ = makeRangeHt(.絞込み条件４, miniTestFiles.ConditionData4.Data)

            .絞込み条件５数 = getRowcount(miniTestFiles.ConditionData5)
            .絞込み条件５ = makeRangeHt(.絞込み条件５, miniTestFiles.ConditionData5.Data)

            .絞込み条件６数 = getRowcount(miniTestFiles.ConditionData6)
            .絞込み条件６ = makeRangeHt(.絞込み条件６, miniTestFiles.ConditionData6.Data)

            .絞込み条件７数 = getRowcount(miniTestFiles.ConditionData7)
            .絞込み条件７ = makeRangeHt(.絞込み条件７, miniTestFiles.ConditionData7.Data)

            .絞込み条件８数 = getRowcount(miniTestFiles.ConditionData8)
            .絞込み条件８ = makeRangeHt(.絞込み条件８, miniTestFiles.ConditionData8.Data)

            .条件使用履歴数 = getRowcount(miniTestFiles.ConditionData9)
            .条件使用履歴 = makeRangeHt(.条件使用履歴, miniTestFiles.ConditionData9.Data)

        End With


    End Sub

    ''' <summary>
    ''' Rebuilds the range, volume, option and easy pages, in that order, from the loaded data and
    ''' the current conditions. It does nothing until a book has been read.
    ''' </summary>
    Public Sub InitMiniTest() Implements IWizardContext.InitMiniTest
        If _isBookRead = False Then Exit Sub
        Console.WriteLine("frmWizard:InitMiniTest")
        ' Suppresses rangeTypeChanged saves while the pages are reset, and re-enables them only
        ' after the easy page is done.
        _noSave = True
        _uctlRange.InitForm() '出題範囲の初期化
        Call RangePageInit()

        '2　出題数設定
        _uctlVolume.InitForm()
        Call VolumePageInit()

        'オプション設定
        _uctlOption.InitForm()
        Call OptionPageInit()

        'かんたん作成用
        _uctlEasy.InitForm()
        _noSave = False
    End Sub

    ''' <summary>
    ''' Gives the volume page the problem data narrowed to the chosen ranges. When no range method
    ''' is set it returns early and leaves the DataSource and NarrowDownData as they were.
    ''' </summary>
    Public Sub NarrowDownMiniTestdata() Implements IWizardContext.NarrowDownMiniTestdata
        Console.WriteLine("frmWizard:NarrowDownMiniTestdata")
        If _tsConditionData.出題範囲指定方法 = TSConstants.conditionWay_range.none Then Exit Sub
        Dim tsMiniTestfile As TSMiniTestFiles = TSMiniTestFiles.GetInstance
        _uctlVolume.DataSource = New TSMiniTestDataControler().NarrowDownToRangesData(tsMiniTestfile.MondaiData.Data)
        NarrowDownData = _uctlVolume.DataSource
    End Sub

    ''' <summary>
    ''' These page-init methods are the hooks the states call to fill each page from the condition
    ''' data.
    ''' </summary>
    Public Sub EasyPageInit() Implements IWizardContext.EasyPageInit
        Console.WriteLine("frmWizard:EasyPageInit")
        _uctlEasy.ShowCtrl()
    End Sub

    Public Sub RangePageInit() Implements IWizardContext.RangePageInit
        Console.WriteLine("frmWizard:RangePageInit")
        _uctlRange.LoadCondition()
    End Sub

    Public Sub VolumePageInit() Implements IWizardContext.VolumePageInit
        Console.WriteLine("frmWizard:VolumePageInit")
        ' The page's data is set before its saved condition is loaded onto it.
        _uctlVolume.SetData()
        _uctlVolume.LoadCondition()
    End Sub

    Public Sub OptionPageInit() Implements IWizardContext.OptionPageInit
        Console.WriteLine("frmWizard:OptionPageInit")
        _uctlOption.LoadConditions()
    End Sub

    ''' <summary>
    ''' The content id is passed through unchanged to the shared help window.
    ''' </summary>
    Public Sub OpenHelpWindow(ByVal contensId As String) Implements IWizardContext.OpenHelpWindow
        TsHelp.OpenHelpWindow(contensId)
    End Sub

End Class
