' Drives a book-selection panel: the user picks a subject in cmbSubject, a book in the spdList
' sheet, and a test purpose made of one kind radio (rbnMiniTest, rbnLongSentence, rbnListening)
' plus one method radio (rbnEasy, rbnDetail). Earlier choices come from the TSBookHist singleton
' (per-subject history) or the TSConditionData singleton (current condition), and choices are
' written back to both. The host must call InitControl first, then LoadConditionSubject, then
' LoadConditionBook, or use ReplayCondition instead of the last two. Book loading runs
' readBookList, loadSelectionBook, saveSelectionBook, changeObjects, setUsableObject and
' loadObjectConditions in that order. The _IsInitializeing flag keeps the change handlers quiet
' while code sets controls itself.
Imports fenrorex.telmeRa
Imports fenrorex.telmeRa.TSConstants

Public Partial Class uctlBook

    '定数
    Private Const ColumnsSizeAdjust As Integer = 6

    '列定数
    Private Enum columns
        ''' <summary>
        ''' Column positions in the bound book list. GetValue reads id, version, type, name, code
        ''' and installState by these indexes, so they must match the column order of the DataTable
        ''' that readBookList binds.
        ''' </summary>
        id = 0
        version = 1
        type = 2
        code = 3
        name = 4
        installState = 5
    End Enum

    '参照クラスメンバ変数
    Private _tsSysConf As TSSysCondition
    ''' <summary>
    ''' Per-subject history of the last chosen book. It is indexed by SubjectId to get BookCd and
    ''' BookVersion, and savehist writes back into it.
    ''' </summary>
    Private _tsBookHist As TSBookHist
    Private _tsConditionData As TSConditionData

    '内部メンバー変数
    Private _IsInitializeing As Boolean
    ''' <summary>
    ''' Holds the subject the condition data last recorded. cmbSubject_SelectedIndexChanged compares
    ''' it with the combo so it raises SbjectsChanged only on a real change.
    ''' </summary>
    Private _prevSubjectId As TSConstants.Subject.Id
    ''' <summary>
    ''' The book fields below are filled from the active sheet row by saveSelectionBook. The id is
    ''' zero-padded to 4 digits and the version to 3.
    ''' </summary>
    Private _bookId As String
    Private _bookVersion As String
    Private _bookName_Abb As String
    Private _bookName_Full As String
    Private _isUsable_MiniTest As Boolean
    Private _isUsable_LongSentence As Boolean
    Private _isUsable_Listening As Boolean
    Private _installState As Boolean

    ''' <summary>
    ''' One history record per subject. savehist reuses the matching instance, fills it and assigns
    ''' it into the corresponding _tsBookHist property.
    ''' </summary>
    Private _book_eng As New TSBookHistData
    Private _book_jpn As New TSBookHistData
    Private _book_soc As New TSBookHistData
    Private _book_nt As New TSBookHistData
    Private _book_nt3rd As New TSBookHistData

    '書籍選択 カスタムイベント
    Public Event SbjectsChanged()

    '書籍選択 カスタムイベント
    Public Event BookChanging()
    '目的 カスタムイベント
    Private _purpuseId As Integer = 0
    ''' <summary>
    ''' Set only by rbn_CheckedChanged: 1 or 2 for rbnMiniTest, 5 or 6 for rbnLongSentence, 7 or 8
    ''' for rbnListening (easy, then detail), and 0 when no full kind-and-method pair is checked.
    ''' </summary>
    Public Property PurpuseId() As Integer
        Get
            Return _purpuseId
        End Get
        Set(ByVal value As Integer)
            _purpuseId = value
        End Set
    End Property
    Public Event PurposeChanging()
    Public Event PurposeChanged()
    '書籍選択 カスタムイベント
    Public Event BookChanged()
    '画面再描画時に、目的の作成方法が"未選択"となった場合、呼び出される。
    Public Event PurposeChange()
    '書籍データをコントロールすべき内容で初期化(書籍備考を設定)要求   2007/11/14
    Public Event ConditionReadRequest()
    '書籍データをコントロールすべき内容をに従って、変更(書籍備考を設定)要求   2007/11/14
    Public Event ConditionWriteRequest()

    '書籍追加ボタンの押下     2007/11/14
    Public Event BookAddButtonClickEvent()

    '過去に保存した小テストを開く 2007/11/14
    Public Event OpenPrevTestButtonClickEvent()

    '*********************************************************
    '   外部公開用プロパティー
    '*********************************************************
    Public ReadOnly Property SubjectId() As TSConstants.Subject.Id
        Get
            ' Converts whatever item the combo currently shows into a subject id, so the value
            ' follows the combo's selection, not _tsConditionData.
            Return TSCommon.GetSubjectId(cmbSubject.SelectedItem)
        End Get
    End Property

    Public ReadOnly Property PrevSubjectId As TSConstants.Subject.Id
        Get
            Return _prevSubjectId
        End Get
    End Property

    Public ReadOnly Property BookId() As String
        Get
            Try
                Return _bookId
            Catch ex As Exception
                Return String.Empty
            End Try
        End Get
    End Property

    Public ReadOnly Property BookVersion() As String
        Get
            Try
                Return _bookVersion
            Catch ex As Exception
                Return String.Empty
            End Try
        End Get
    End Property

    Public ReadOnly Property BookName_Abb() As String
        Get
            Try
                Return _bookName_Abb
            Catch ex As Exception
                Return String.Empty
            End Try
        End Get
    End Property

    Public ReadOnly Property BookName_Full() As String
        Get
            Try
                Return _bookName_Full
            Catch ex As Exception
                Return String.Empty
            End Try
        End Get
    End Property

    Public ReadOnly Property BookIsSelected() As Boolean
        Get
            ' True as soon as the active sheet has any selection range, even if ActiveRowIndex
            ' points elsewhere.
            If spdList.ActiveSheet.SelectionCount = 0 Then Return False
            Return True
        End Get
    End Property

    '選択オブジェクトが存在するか？
    Public ReadOnly Property ObjectIsSelected() As Boolean
        Get
            ' Needs one kind radio checked together with either method radio. A method alone, or a
            ' kind alone, gives False.
            If ((rbnMiniTest.Checked = True) _
            AndAlso ((rbnEasy.Checked = True) OrElse (rbnDetail.Checked = True))) _
            OrElse ((rbnLongSentence.Checked = True) _
            AndAlso ((rbnEasy.Checked = True) OrElse (rbnDetail.Checked = True))) _
            OrElse ((rbnListening.Checked = True) _
            AndAlso ((rbnEasy.Checked = True) OrElse (rbnDetail.Checked = True))) _
            Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property SelectedObject() As TSConstants.TestType.Id
        Get

            ' The kind-and-method pairs are tested in order: mini, then long sentence, then
            ' listening. For example, rbnListening with rbnDetail checked returns リスニングテスト_こだわり作成.
            ' With no full pair checked it returns 未定義.
            If True = ((rbnMiniTest.Checked = True) AndAlso _
               (rbnEasy.Checked = True)) Then
                Return TSConstants.TestType.Id.ミニテスト_らくらく作成
            End If

            If True = ((rbnMiniTest.Checked = True) AndAlso _
               (rbnDetail.Checked = True)) Then
                Return TSConstants.TestType.Id.ミニテスト_こだわり作成
            End If

            If True = ((rbnLongSentence.Checked = True) AndAlso _
               (rbnEasy.Checked = True)) Then
                Return TSConstants.TestType.Id.長文テスト_らくらく作成
            End If

            If True = ((rbnLongSentence.Checked = True) AndAlso _
               (rbnDetail.Checked = True)) Then
                Return TSConstants.TestType.Id.長文テスト_こだわり作成
            End If

            If True = ((rbnListening.Checked = True) AndAlso _
               (rbnEasy.Checked = True)) Then
                Return TSConstants.TestType.Id.リスニングテスト_らくらく作成
            End If

            If True = ((rbnListening.Checked = True) AndAlso _
               (rbnDetail.Checked = True)) Then
                Return TSConstants.TestType.Id.リスニングテスト_こだわり作成
            End If
            Return TestType.Id.未定義
        End Get
    End Property

    ''' <summary>
    ''' These three flags are recomputed by changeObjects from the active row's type column and
    ''' copied onto the radios by setUsableObject.
    ''' </summary>
    Public ReadOnly Property IsUsable_MiniTest() As Boolean
        Get
            Return _isUsable_MiniTest
        End Get
    End Property

    Public ReadOnly Property IsUsable_LongSentence() As Boolean
        Get
            Return _isUsable_LongSentence
        End Get
    End Property

    Public ReadOnly Property IsUsable_Listening() As Boolean
        Get
            Return _isUsable_Listening
        End Get
    End Property

    Public ReadOnly Property InstallState() As Boolean
        Get
            Return _installState
        End Get
    End Property

    ''' <summary>
    ''' Lets the host hold back the control's own handlers while it sets values from outside.
    ''' </summary>
    Public Property IsInitializeing() As Boolean
        Get
            Return _IsInitializeing
        End Get
        Set(ByVal value As Boolean)
            _IsInitializeing = value
        End Set
    End Property

    Public Sub New()
        Console.WriteLine("uctlBook:New")
        ' The flag stays set during InitializeComponent, so any designer-applied values that fire
        ' SelectedIndexChanged or SelectionChanged are ignored.
        _IsInitializeing = True

        InitializeComponent()

        _tsConditionData = TSConditionData.GetInstance()

        _tsSysConf = TSSysCondition.GetInstance()
        _tsBookHist = TSBookHist.GetInstance()

        _IsInitializeing = False
    End Sub

    Private Sub uctlBook_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        Console.WriteLine("uctlBook:uctlBook_Load")

        ' Load runs inside ChangeTabPage's Visible = True; hiding here would keep the page hidden
        ' under Mono, so initUCtrl's Visible = False is what starts it hidden.

        '書籍リスト
        spdList.SetCursor(FarPoint.Win.Spread.CursorType.Normal, Cursors.Default)
        ' Both the Normal and ColumnResize cursor types get the default arrow, so hovering a
        ' column border does not show a resize cursor.
        spdList.SetCursor(FarPoint.Win.Spread.CursorType.ColumnResize, Cursors.Default)

    End Sub

    Private Sub cmbSubject_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSubject.SelectedIndexChanged

        '初期化中の処理は抑止する
        If _IsInitializeing Then Exit Sub

        'Formコントロールが完全にnothingの時は処理しない()
        If cmbSubject.Items.Count = 0 Then Exit Sub

        ' Leaves early before the sheet exists, because the comparison below depends on the stored
        ' condition.
        If spdList.ActiveSheet Is Nothing Then Exit Sub

        ' Re-syncs the previous subject to what the condition data holds before comparing.
        ' Example: the condition says 社会 and the user picks 国語, so the ids differ and
        ' SbjectsChanged is raised. Picking 社会 again exits without an event.
        If Not (_prevSubjectId.Equals(_tsConditionData.科目)) Then _prevSubjectId = _tsConditionData.科目

        If _prevSubjectId.Equals(Me.SubjectId) Then Exit Sub

        '教科変更時      2007/05/16
        RaiseEvent SbjectsChanged()

    End Sub

    ''' <summary>
    ''' selectionChanged updates the book fields and the purpose radios before savehist runs. That
    ''' order means the history gets the new book together with the purpose reapplied for it.
    ''' </summary>
    Private Sub spdBook_SelectionChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SelectionChangedEventArgs) Handles spdList.SelectionChanged

        '初期化中の処理は抑止する
        If _IsInitializeing Then Exit Sub

        '書籍一覧の選択が変更された場合
        selectionChanged()

        savehist()

    End Sub

    ''' <summary>
    ''' Runs on every check or uncheck of any of the five radios, and does not check
    ''' _IsInitializeing. It first recomputes PurpuseId and keeps only one kind radio checked, then
    ''' decides which event to raise.
    ''' </summary>
    Private Sub rbn_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        rbnMiniTest.CheckedChanged,
        rbnLongSentence.CheckedChanged,
        rbnListening.CheckedChanged,
        rbnEasy.CheckedChanged,
        rbnDetail.CheckedChanged
        Dim tsConditionDataCtrl As New TSConditionDataCtrl

        If rbnMiniTest.Checked = True Then
            If rbnEasy.Checked = True Then
                Me.PurpuseId = 1
            ElseIf rbnDetail.Checked = True Then
                Me.PurpuseId = 2
            Else
                Me.PurpuseId = 0
            End If
            ' Setting Checked to False raises CheckedChanged only if that radio was checked. So
            ' this re-enters the handler at most once, for the previously checked kind.
            rbnLongSentence.Checked = False
            rbnListening.Checked = False
        ElseIf rbnLongSentence.Checked = True Then
            If rbnEasy.Checked = True Then
                Me.PurpuseId = 5
            ElseIf rbnDetail.Checked = True Then
                Me.PurpuseId = 6
            Else
                Me.PurpuseId = 0
            End If
            rbnMiniTest.Checked = False
            rbnListening.Checked = False
        ElseIf rbnListening.Checked = True Then
            If rbnEasy.Checked = True Then
                Me.PurpuseId = 7
            ElseIf rbnDetail.Checked = True Then
                Me.PurpuseId = 8
            Else
                Me.PurpuseId = 0
            End If
            rbnMiniTest.Checked = False
            rbnLongSentence.Checked = False
        Else
            Me.PurpuseId = 0
        End If

        '目的　2007/04/14
        If sender Is rbnMiniTest OrElse sender Is rbnLongSentence OrElse sender Is rbnListening Then

            ' A kind radio raises PurposeChanged only when it becomes checked. The radio being
            ' unchecked by the same switch raises nothing.
            If CType(sender, RadioButton).Checked = True Then

                RaiseEvent PurposeChanged()

            End If
        Else
            ' For a method radio, PurposeChange signals that no full pair is checked, for example
            ' rbnEasy with no kind selected. Otherwise PurposeChanged is raised.
            If Me.PurpuseId = 0 Then
                RaiseEvent PurposeChange()
            Else    '画面再作成の際
                RaiseEvent PurposeChanged()
            End If
            TSCommon.purposeType = Me.SelectedObject

            ' sender is typed Object, so this is a late-bound read that relies on Option Strict
            ' being off. Only the method radio that became checked writes 目的 and the history, not
            ' the one being unchecked.
            If sender.Checked Then
                _tsConditionData.目的 = Me.SelectedObject
                savehist()
            End If
        End If

    End Sub

    ''' <summary>
    ''' PurposeChanging fires before any radio changes. All three kinds are then cleared and the
    ''' clicked one rechecked. Clicking the radio that is already checked turns it False and then
    ''' True, so rbn_CheckedChanged runs twice and PurposeChanged fires again.
    ''' </summary>
    Private Sub rbn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        rbnMiniTest.Click,
        rbnLongSentence.Click,
        rbnListening.Click
        '目的　2007/04/14
        '       "目的"選択項目がクリックされる前に発生する。
        '       そのため、発生後、書籍リストの選択を解除
        RaiseEvent PurposeChanging()

        If rbnMiniTest.Checked Then rbnMiniTest.Checked = False
        If rbnLongSentence.Checked Then rbnLongSentence.Checked = False
        If rbnListening.Checked Then rbnListening.Checked = False

        CType(sender, RadioButton).Checked = True
    End Sub

    Private Sub rbn_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        rbnMiniTest.EnabledChanged,
        rbnLongSentence.EnabledChanged,
        rbnListening.EnabledChanged
        'EnableがFalseに変わっているがCheckがついている場合　対応2007/05/10
        Dim theRadioButton As RadioButton

        theRadioButton = CType(sender, RadioButton)
        ' A purpose disabled for the current book must not stay checked, or SelectedObject would
        ' still report it. (Mono disables the whole wizard while a modal dialog is open; that is not
        ' the radio's own state, so a disabled parent leaves the check alone.)
        If theRadioButton.Enabled = False AndAlso theRadioButton.Parent.Enabled AndAlso theRadioButton.Checked = True Then
            ' Unchecking here re-enters rbn_CheckedChanged. PurpuseId then drops to 0 if no other
            ' kind is left checked.
            theRadioButton.Checked = False
        End If
    End Sub

    Private Sub btnDownload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDownload.Click

        ' Cancel returns without raising BookAddButtonClickEvent, so the host is never asked to
        ' close anything.
        If MsgBox.MsgBoxOKCancel("テストエディターを終了し、書籍インストーラーを起動します。" + ControlChars.CrLf + _
                        "よろしいですか？") = DialogResult.Cancel Then Exit Sub

        Console.WriteLine("uctlBook:btnDownload_Click")

        'テストエディターを終了
        RaiseEvent BookAddButtonClickEvent()

    End Sub

    Private Sub btnFileOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFileOpen.Click

        ' Unlike SelectedObject, which returns 未定義, any incomplete choice here (a kind without a
        ' method, or no kind at all) maps to 保存済みテスト before the host is notified.
        If rbnMiniTest.Checked Then
            If rbnEasy.Checked Then
                TSCommon.purposeType = TestType.Id.ミニテスト_らくらく作成
            ElseIf rbnDetail.Checked Then
                TSCommon.purposeType = TestType.Id.ミニテスト_こだわり作成
            Else
                TSCommon.purposeType = TestType.Id.保存済みテスト
            End If
        ElseIf rbnLongSentence.Checked Then
            If rbnEasy.Checked Then
                TSCommon.purposeType = TestType.Id.長文テスト_らくらく作成
            ElseIf rbnDetail.Checked Then
                TSCommon.purposeType = TestType.Id.長文テスト_こだわり作成
            Else
                TSCommon.purposeType = TestType.Id.保存済みテスト
            End If
        ElseIf rbnListening.Checked Then
            If rbnEasy.Checked Then
                TSCommon.purposeType = TestType.Id.リスニングテスト_らくらく作成
            ElseIf rbnDetail.Checked Then
                TSCommon.purposeType = TestType.Id.リスニングテスト_こだわり作成
            Else
                TSCommon.purposeType = TestType.Id.保存済みテスト
            End If
        Else
            TSCommon.purposeType = TestType.Id.保存済みテスト
        End If

        Console.WriteLine("uctlBook:btnFileOpen_Click")

        RaiseEvent OpenPrevTestButtonClickEvent()

    End Sub

    ''' <summary>
    ''' Resets the panel to an empty, disabled state. It must run before LoadConditionSubject,
    ''' because selectcmbSubject picks an index among the items that setcmbSubject adds at the end
    ''' of this method.
    ''' </summary>
    Public Sub InitControl()
        Console.WriteLine("uctlBook:InitControl")

        '一度初期化しておかないとRequestが無視される      2007/11/14
        rbnMiniTest.Checked = False
        rbnMiniTest.Enabled = False
        lblMiniTest.Enabled = False
        rbnEasy.Checked = False
        rbnDetail.Checked = False

        rbnListening.Checked = False
        rbnListening.Enabled = False
        lblListening.Enabled = False

        rbnLongSentence.Checked = False
        rbnLongSentence.Enabled = False
        lblLongSentence.Enabled = False

        '2007/06/12
        'Leave時にスプレッドの選択を開放
        Dim xScrollBarWidth As Integer

        With spdList
            ' Removes Spread's interface renderer and draws the focus indicator with a zero-width
            ' pen, so the focused cell shows no frame.
            .InterfaceRenderer = Nothing
            .FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        End With

        With spdList.ActiveSheet

            .RowCount = 0 '  2007/07/26

            .SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
            .SelectionBackColor = ListSelectionBackColor
            .SelectionForeColor = ListSelectionForeColor

            '2007/07/26
            .Rows.Clear()

            ' Only the code column is shown. The other columns stay bound so saveSelectionBook and
            ' changeObjects can still read them by index.
            .Columns(columns.id).Visible = False
            .Columns(columns.version).Visible = False
            .Columns(columns.type).Visible = False
            .Columns(columns.code).Visible = True
            .Columns(columns.name).Visible = False
            .Columns(columns.installState).Visible = False

            ' Subtracts the 3D border on both sides. Example: a border width of 2 and a control
            ' 200 px wide give a code column 196 px wide.
            xScrollBarWidth = SystemInformation.Border3DSize.Width * 2

            .Columns(columns.code).Width = Me.spdList.Size.Width - xScrollBarWidth

            .ClearSelection()
        End With

        setcmbSubject()

    End Sub

    ''' <summary>
    ''' The flag keeps the programmatic SelectedIndex change from raising SbjectsChanged. Copying
    ''' SubjectId afterwards makes the new subject the baseline for the next user change.
    ''' </summary>
    Public Sub LoadConditionSubject()
        Console.WriteLine("uctlBook:LoadConditionSubject")
        _IsInitializeing = True

        'コントロールの値を設定
        selectcmbSubject()

        _prevSubjectId = Me.SubjectId
        _IsInitializeing = False
    End Sub

    '教科変更時      2007/05/14
    Public Sub LoadConditionBook()

        ' The id and version are taken from history first. If no row ends up active,
        ' saveSelectionBook exits early and these history values stay as the current book.
        Console.WriteLine("uctlBook:LoadConditionBook")
        _IsInitializeing = True

        _bookId = _tsBookHist(Me.SubjectId).BookCd
        _bookVersion = _tsBookHist(Me.SubjectId).BookVersion

        readBookList()
        loadSelectionBook()
        saveSelectionBook()

        ' Raised after the book fields are set but before the purpose radios are enabled and
        ' checked. Handlers therefore see the new book with the old purpose state.
        RaiseEvent ConditionReadRequest()

        changeObjects()
        setUsableObject()
        loadObjectConditions()

        '追加ボタンへ動線を生み出す            2007/06/18
        If spdList_Sheet1.RowCount = 0 Then
            MsgBox.MsgBoxWrn("使用できる書籍がありません。" + ControlChars.CrLf + _
            "「テスト作成対象書籍の追加／書籍データのダウンロード」ボタンから書籍の追加を行ってください。")
        End If

        _IsInitializeing = False
    End Sub

    '履歴再現
    Public Sub ReplayCondition()
        '画面の表示は必要なく、履歴クラスが保持しているデータをコントロールへ再現する必要がある

        Console.WriteLine("uctlBook:ReplayCondition")
        ' Follows the same sequence as LoadConditionBook, but reads the subject and book from
        ' _tsConditionData (mode False). It raises no ConditionReadRequest and shows no empty-list
        ' warning.
        _IsInitializeing = True

        'コントロールの値を設定
        selectcmbSubject(False)

        _prevSubjectId = Me.SubjectId
        readBookList()
        loadSelectionBook(False)
        saveSelectionBook()

        changeObjects()
        setUsableObject()
        loadObjectConditions()
        _IsInitializeing = False
    End Sub

    Public Sub SaveConditions()

        ' Writes the subject, the book and the purpose together. It is skipped while loading, so
        ' half-updated values are not saved.
        If _IsInitializeing Then Exit Sub
        Console.WriteLine("uctlBook:SaveConditions")

        With _tsConditionData
            .科目 = Me.SubjectId
            .書籍コード = Me.BookId
            .書籍バージョン = Me.BookVersion
            .書籍名 = Me.BookName_Full  '2007/04/09 なんのため？
            .書籍インストール先 = Me.InstallState
            .目的 = Me.SelectedObject

        End With
    End Sub

    '書籍変更時    2007/08/20
    Public Sub SaveConditionsCS()

        ' Same as SaveConditions but leaves 科目 untouched, for use when only the book changed.
        If _IsInitializeing Then Exit Sub
        Console.WriteLine("uctlBook:SaveConditions")

        With _tsConditionData
            '書籍コード　書籍バージョンが存在しないため、クリアすると落ちる
            .書籍コード = Me.BookId
            .書籍バージョン = Me.BookVersion
            .書籍名 = Me.BookName_Full
            .書籍インストール先 = Me.InstallState
            .目的 = Me.SelectedObject

        End With
    End Sub

    '目的の作成方法更新時　2008/02/09
    Public Sub SaveConditionsCB()

        ' Writes only the purpose, for use when only the creation method changed.
        If _IsInitializeing Then Exit Sub
        Console.WriteLine("uctlBook:SaveConditions")

        With _tsConditionData
            .目的 = Me.SelectedObject
        End With

    End Sub

    ''' <summary>
    ''' Always accepts; nothing on this panel is validated here.
    ''' </summary>
    Public Function InputCheck() As Boolean
        Return True
    End Function

#Region "設定"
    ''' <summary>
    ''' The combo's items and their order depend on the edition. Only 高校 lists two subjects (国語 at
    ''' index 0, 社会 at index 1) and lets the user switch. Every other edition lists a single fixed
    ''' subject.
    ''' </summary>
    Private Sub setcmbSubject()

        With cmbSubject
            .Items.Clear()

            '教科リスト
            Select Case _tsSysConf.エディション

                Case TSConstants.Edition.Id.中学
                    .Items.Add(TSConstants.Subject.Name(TSConstants.Subject.Id.英語))
                    .Enabled = False

                Case TSConstants.Edition.Id.高校
                    .Items.Add(TSConstants.Subject.Name(TSConstants.Subject.Id.国語))        '実施検討中    2007/05/09   高校で国語を使うことがあるか？
                    .Items.Add(TSConstants.Subject.Name(TSConstants.Subject.Id.社会))
                    .Enabled = True

                Case TSConstants.Edition.Id.NT
                    .Items.Add(TSConstants.Subject.Name(TSConstants.Subject.Id.NT))
                    .Enabled = False

                Case TSConstants.Edition.Id.NT3rd
                    .Items.Add(TSConstants.Subject.Name(TSConstants.Subject.Id.NT3rd))
                    .Enabled = False

            End Select
        End With


    End Sub

    Private Sub selectcmbSubject(Optional ByVal mode As Boolean = True)

        Console.WriteLine("uctlBook:selectcmbSubject")

        Dim selectSubject As Integer


        '教科選択
        If mode = True Then
            ' mode True restores the subject from the per-edition history. False restores it from
            ' the current condition, as ReplayCondition needs.
            selectSubject = _tsBookHist.エディション別教科
        Else
            selectSubject = _tsConditionData.科目
        End If

        With cmbSubject

            ' Index 0 is the default. Only 社会 moves the selection to index 1, matching its
            ' position in the 高校 list. The empty Case arms leave the other subjects at 0.
            .SelectedIndex = 0

            Select Case selectSubject
                Case TSConstants.Subject.Id.英語
                Case TSConstants.Subject.Id.国語
                Case TSConstants.Subject.Id.社会
                    .SelectedIndex = 1
                Case TSConstants.Subject.Id.NT
                Case TSConstants.Subject.Id.NT3rd
            End Select
        End With


    End Sub

    ''' <summary>
    ''' Returns 1, 2 or 3 for the checked kind in the order mini, long sentence, listening, and 0
    ''' when none is checked. The method radio is ignored.
    ''' </summary>
    Public Function SelectingPurposeRadioButtonIndex() As Integer


        If Me.rbnMiniTest.Checked = True Then

            SelectingPurposeRadioButtonIndex = 1

        ElseIf Me.rbnLongSentence.Checked = True Then

            SelectingPurposeRadioButtonIndex = 2

        ElseIf Me.rbnListening.Checked = True Then

            SelectingPurposeRadioButtonIndex = 3

        Else
            SelectingPurposeRadioButtonIndex = 0

        End If

    End Function

    Private Sub readBookList()
        '書籍一覧の取得
        Console.WriteLine("uctlBook:readBookList")

        ' The table from TSDSBookList is replaced by the LoadFiles result below. Only the loader's
        ' output is bound.
        Dim tsDsBookList As New TSDSBookList
        Dim bookList As DataTable = tsDsBookList.bookList
        Dim bookListLoader As TSMaterialListLoader
        ' The loader is built for the subject currently shown in the combo, so the list follows
        ' cmbSubject.
        bookListLoader = New TSMaterialListLoader(Me.SubjectId)
        spdList.ActiveSheet.RowCount = 0

        '書籍一覧の取得
        If bookListLoader Is Nothing Then Exit Sub

        ' The loaded table replaces the previous DataSource as a whole, so rows from another
        ' subject do not remain.
        bookList = bookListLoader.LoadFiles("教材一覧.asc")

        '一覧へデータをバインド
        spdList.DataSource = bookList

        '一覧をクリア
        spdList.ActiveSheet.ClearSelection()


    End Sub

    ''' <summary>
    ''' The order matters. The book fields are updated before BookChanging, so its handlers already
    ''' see the new book. The kind radios are re-enabled before BookChanged. The purpose is
    ''' reapplied last, once the right radios are enabled.
    ''' </summary>
    Private Sub selectionChanged()

        If _IsInitializeing Then Exit Sub

        Console.WriteLine("uctlBook:selectionChanged")

        saveSelectionBook()
        RaiseEvent BookChanging()


        changeObjects()
        setUsableObject()

        RaiseEvent BookChanged()

        'デフォルトのテストタイプを選択
        loadObjectConditions()

    End Sub

    Private Sub saveSelectionBook()

        Console.WriteLine("uctlBook:saveSelectionBook")

        With spdList.ActiveSheet

            '選択している行が存在しない場合
            If .ActiveRowIndex < 0 Then Exit Sub

            _bookName_Abb = .GetValue(.ActiveRowIndex, columns.name).ToString()
            _bookName_Full = .GetValue(.ActiveRowIndex, columns.code).ToString()
            ' Padding gives fixed-width keys: id "12" becomes "0012" and version "5" becomes
            ' "005". Longer values are left as they are.
            _bookId = .GetValue(.ActiveRowIndex, columns.id).ToString.PadLeft(4, "0"c)
            _bookVersion = .GetValue(.ActiveRowIndex, columns.version).ToString.PadLeft(3, "0"c)
            _installState = CBool(.GetValue(.ActiveRowIndex, columns.installState))

        End With
    End Sub

    ''' <summary>
    ''' Selects the row for the wanted book. mode True looks for the per-subject history entry and
    ''' False for the current condition. With no wanted id, row 0 is preselected.
    ''' </summary>
    Private Sub loadSelectionBook(Optional ByVal mode As Boolean = True)

        Console.WriteLine("uctlBook:loadSelectionBook")

        Dim currentBookId As String = String.Empty
        Dim currentBookVersion As String = String.Empty

        Dim waitBookId As String = String.Empty
        Dim waitBookVersion As String = String.Empty

        '教科選択
        If mode = True Then
            waitBookId = _tsBookHist(Me.SubjectId).BookCd
            waitBookVersion = _tsBookHist(Me.SubjectId).BookVersion
        Else
            waitBookId = _tsConditionData.書籍コード
            waitBookVersion = _tsConditionData.書籍バージョン
        End If

        '前回起動時の保存があり、データが存在する場合
        If String.IsNullOrEmpty(waitBookId) Then

            'ない場合でも、ある場合でも一覧をあらかじめ選択
            With spdList.ActiveSheet
                .SetActiveCell(0, -1)
                .AddSelection(0, -1, 1, 1)
            End With

        Else
            'データが存在しない場合は、
            'ローカルインストールの直下に保存されていた書籍

            '複数のcodeが設定されている場合、それぞれをリストに保存
            With spdList.ActiveSheet

                ' Each row is padded the same way as in saveSelectionBook. A row matches only if
                ' the stored values already have that padded form, such as "0012" and "005". If
                ' nothing matches, no row is selected.
                For rowIndex As Integer = 0 To .RowCount - 1
                    currentBookId = .GetValue(rowIndex, columns.id).ToString.PadLeft(4, "0"c)
                    currentBookVersion = .GetValue(rowIndex, columns.version).ToString.PadLeft(3, "0"c)

                    If currentBookId.Equals(waitBookId) AndAlso
                       currentBookVersion.Equals(waitBookVersion) = True Then

                        .SetActiveCell(rowIndex, -1)
                        .AddSelection(rowIndex, -1, 1, -1)
                        Exit For
                    End If
                Next
            End With
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Sets the purpose radios after a book change. When history exists, the exact pair stored in
    ''' 目的 is restored, and a value outside the six listed cases leaves the radios as they were.
    ''' Without history, the first enabled kind (mini, then long sentence, then listening) is
    ''' checked with the detail method and written to 目的. If none is enabled, nothing is checked.
    ''' Each assignment runs rbn_CheckedChanged, which can raise purpose events and write 目的; only
    ''' savehist is held back by _IsInitializeing.
    ''' </summary>
    Private Sub loadObjectConditions()
        '目的

        Console.WriteLine("uctlBook:loadObjectConditions")
        If _tsConditionData.履歴有無 = True Then
            Select Case _tsConditionData.目的
                Case TSConstants.TestType.Id.ミニテスト_らくらく作成
                    ' The other kinds and the other method are cleared first, and the wanted
                    ' method is checked last. The final CheckedChanged therefore sees the complete
                    ' pair and records the matching SelectedObject.
                    rbnLongSentence.Checked = False
                    rbnListening.Checked = False
                    rbnDetail.Checked = False
                    rbnMiniTest.Checked = True
                    rbnEasy.Checked = True
                Case TSConstants.TestType.Id.ミニテスト_こだわり作成
                    rbnLongSentence.Checked = False
                    rbnListening.Checked = False
                    rbnEasy.Checked = False
                    rbnMiniTest.Checked = True
                    rbnDetail.Checked = True
                Case TSConstants.TestType.Id.長文テスト_らくらく作成
                    rbnMiniTest.Checked = False
                    rbnListening.Checked = False
                    rbnDetail.Checked = False
                    rbnLongSentence.Checked = True
                    rbnEasy.Checked = True
                Case TSConstants.TestType.Id.長文テスト_こだわり作成
                    rbnMiniTest.Checked = False
                    rbnListening.Checked = False
                    rbnEasy.Checked = False
                    rbnLongSentence.Checked = True
                    rbnDetail.Checked = True
                Case TSConstants.TestType.Id.リスニングテスト_らくらく作成
                    rbnMiniTest.Checked = False
                    rbnLongSentence.Checked = False
                    rbnDetail.Checked = False
                    rbnListening.Checked = True
                    rbnEasy.Checked = True
                Case TSConstants.TestType.Id.リスニングテスト_こだわり作成
                    rbnMiniTest.Checked = False
                    rbnLongSentence.Checked = False
                    rbnEasy.Checked = False
                    rbnListening.Checked = True
                    rbnDetail.Checked = True
            End Select
        Else
            If rbnMiniTest.Enabled = True Then
                rbnMiniTest.Checked = True
                rbnDetail.Checked = True
                _tsConditionData.目的 = TSConstants.TestType.Id.ミニテスト_こだわり作成
            Else
                If rbnLongSentence.Enabled = True Then
                    rbnLongSentence.Checked = True
                    rbnDetail.Checked = True
                    _tsConditionData.目的 = TSConstants.TestType.Id.長文テスト_こだわり作成
                ElseIf rbnListening.Enabled = True Then
                    rbnListening.Checked = True
                    rbnDetail.Checked = True
                    _tsConditionData.目的 = TSConstants.TestType.Id.リスニングテスト_こだわり作成
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' All three flags are reset first, so a missing active row leaves every kind unusable.
    ''' </summary>
    Private Sub changeObjects()
        Console.WriteLine("uctlBook:changeObjects")
        '目的
        _isUsable_Listening = False
        _isUsable_MiniTest = False
        _isUsable_LongSentence = False

        '選択している行が存在しない場合
        If spdList.ActiveSheet.ActiveRowIndex < 0 Then Exit Sub

        ' The type column is read as one text value. Each kind counts as usable when that text
        ' contains the Omission code of the kind's easy variant. Example: text holding the mini
        ' and listening codes enables those two and leaves long sentence off.
        Dim rowString As String = spdList.ActiveSheet.GetValue(spdList.ActiveSheet.ActiveRowIndex, columns.type).ToString

        If rowString.Contains(TSConstants.TestType.Omission(TSConstants.TestType.Id.ミニテスト_らくらく作成)) Then _isUsable_MiniTest = True
        If rowString.Contains(TSConstants.TestType.Omission(TSConstants.TestType.Id.長文テスト_らくらく作成)) Then _isUsable_LongSentence = True
        If rowString.Contains(TSConstants.TestType.Omission(TSConstants.TestType.Id.リスニングテスト_らくらく作成)) Then _isUsable_Listening = True

    End Sub

    ''' <summary>
    ''' Disabling a radio here runs rbn_EnabledChanged, which unchecks it if it was checked, so a
    ''' kind the new book lacks cannot stay selected.
    ''' </summary>
    Private Sub setUsableObject()
        Console.WriteLine("uctlBook:setUsableObject")

        rbnMiniTest.Enabled = Me.IsUsable_MiniTest
        lblMiniTest.Enabled = Me.IsUsable_MiniTest
        rbnLongSentence.Enabled = Me.IsUsable_LongSentence
        lblLongSentence.Enabled = Me.IsUsable_LongSentence
        rbnListening.Enabled = Me.IsUsable_Listening
        lblListening.Enabled = Me.IsUsable_Listening

    End Sub
    ''' <summary>
    ''' Stores the current book and purpose under the subject shown in the combo. A subject outside
    ''' the five listed cases is not recorded.
    ''' </summary>
    Private Sub savehist()

        '初期化中の処理は抑止する
        If _IsInitializeing Then Exit Sub

        Console.WriteLine("uctlBook:savehist")

        ' Each branch fills the same fields into that subject's own record and assigns the record
        ' into the matching history property.
        Select Case Me.SubjectId
            Case TSConstants.Subject.Id.英語
                With _book_eng
                    .BookCd = Me.BookId
                    .BookVersion = Me.BookVersion
                    .TestObject = CType(Me.SelectedObject, String)
                End With
                _tsBookHist.英語 = _book_eng
            Case TSConstants.Subject.Id.国語
                With _book_jpn
                    .BookCd = Me.BookId
                    .BookVersion = Me.BookVersion
                    .TestObject = CType(Me.SelectedObject, String)
                End With
                _tsBookHist.国語 = _book_jpn
            Case TSConstants.Subject.Id.社会
                With _book_soc
                    .BookCd = Me.BookId
                    .BookVersion = Me.BookVersion
                    .TestObject = CType(Me.SelectedObject, String)
                End With
                _tsBookHist.社会 = _book_soc
            Case TSConstants.Subject.Id.NT
                With _book_nt
                    .BookCd = Me.BookId
                    .BookVersion = Me.BookVersion
                    .TestObject = CType(Me.SelectedObject, String)
                End With
                _tsBookHist.NT対応 = _book_nt
            Case TSConstants.Subject.Id.NT3rd
                With _book_nt3rd
                    .BookCd = Me.BookId
                    .BookVersion = Me.BookVersion
                    .TestObject = CType(Me.SelectedObject, String)
                End With
                _tsBookHist.NT3rd対応 = _book_nt3rd
        End Select

    End Sub
End Class
