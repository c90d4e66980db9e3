' A singleton editor form that shows one editor control per tab, one tab per test pattern.
' ShowNewPreview loads its data either from the long-sentence-fill preview singleton or from the
' mini-test creator singleton, depending on purposeType, and then InitForm and SetClassTab build
' the tabs. RefreshPreview reads the edited tables back out of the live editors through the Output
' properties and rebuilds every tab from them. All arrays are 1-based, so index 0 is unused and
' tab index i shows pattern i+1. Tab selection, drag scrolling and zoom events from the MDI parent
' are routed to the editor of the selected pattern.
Imports System.Windows.Forms
Imports fenrorex.telmeRa

Public Class frmTestEditor
#Region "【フィールド】"

    ''' <summary>唯一のインスタンス</summary>
    Private Shared _instance As New frmTestEditor

    ''' <summary>コントロールシート情報を保持する配列</summary>
    Private _uctlEditor() As uctlEditor

    ''' <summary>文責</summary>
    Private _condition As TSConditionData

    ''' <summary>フォームが閉じられたことを宣言するイベント</summary>
    Public Event ClosedEvent()

    ''' <summary>
    ''' Declared WithEvents so that Zoom receives ZoomEvent; it is assigned in InitForm from
    ''' MdiParent, so zoom only reaches the form while that parent is set.
    ''' </summary>
    Private WithEvents _mdiForm As frmMainMDI

    ''' <summary>
    ''' Source class names indexed from 1 like the editors; SetClassTab passes element k to editor
    ''' k.
    ''' </summary>
    Private _className() As String

    ''' <summary>
    ''' Per-pattern input tables read by SetClassTab, paired by index with _daimon_dt.
    ''' </summary>
    Private _syomon_dt() As DataTable

    ''' <summary>
    ''' Its length decides the tab count in multi-pattern mode: length 4 gives patterns 1 to 3.
    ''' </summary>
    Private _daimon_dt() As DataTable

    ''' <summary>長文穴埋め問題のマスタ</summary>
    Private _longSentenceFillingQuestion_dt As QuestionResult

    ''' <summary>長文穴埋め問題のフレーム</summary>
    Private _longSentenceFillingframes_dt As Frames

    ''' <summary>長文穴埋め問題の改行(「$A$」と「A」を保持）</summary>
    Private _longSentenceFillingNewLine_dt As List(Of LongSentenceNewLines)

    ''' <summary>DB上のデータをローカルへコピーし、データを開く場合はTrue</summary>
    Private _isOpenData As Boolean = False

    ''' <summary>選択中のオブジェクトインデックス</summary>
    Private _selectedPattern As Integer

#End Region

#Region "【プロパティ】"

    Public Property ClassName() As String()
        Get
            ' The getter reads live values from the editors, while the setter only stores the
            ' array used for the next rebuild. Element 0 stays Nothing, so three editors give a
            ' four-element result.
            Dim result(-1) As String
            For i As Integer = 1 To _uctlEditor.Length - 1
                ReDim Preserve result(i)
                result(i) = _uctlEditor(i).ClassName
            Next
            Return result
        End Get
        Set(ByVal value As String())
            _className = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same 1-based gathering as ClassName, so editor k's table lands at index k and
    ''' RefreshPreview can feed the result straight back into SetClassTab.
    ''' </summary>
    Public Property OutputMondaiData() As DataTable()
        Get
            Dim MondaiResult(-1) As DataTable
            For i As Integer = 1 To _uctlEditor.Length - 1
                ReDim Preserve MondaiResult(i)
                MondaiResult(i) = _uctlEditor(i).Syomon_dt
            Next
            Return MondaiResult
        End Get
        Set(ByVal value As DataTable())
            _syomon_dt = value
        End Set
    End Property

    Public Property OutputSetsumonData() As DataTable()
        Get
            Dim SetumonResult(-1) As DataTable
            Dim SetsumonData2 As New DataTable
            For i As Integer = 1 To _uctlEditor.Length - 1
                ReDim Preserve SetumonResult(i)
                SetumonResult(i) = _uctlEditor(i).Daimon_dt
            Next
            Return SetumonResult
        End Get
        Set(ByVal value As DataTable())
            _daimon_dt = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the new-line data, this getter returns the stored field and not the editor's current
    ''' state.
    ''' </summary>
    Public Property OutputLongSentenceFillingQuestionData() As QuestionResult
        Get
            Return _longSentenceFillingQuestion_dt
        End Get
        Set(ByVal value As QuestionResult)
            _longSentenceFillingQuestion_dt = value
        End Set
    End Property

    Public Property OutputLongSentenceFillingFramesData() As Frames
        Get
            Return _longSentenceFillingframes_dt
        End Get
        Set(ByVal value As Frames)
            _longSentenceFillingframes_dt = value
        End Set
    End Property

    Public Property OutputLongSentenceFillingNewLineData() As List(Of LongSentenceNewLines)
        Get
            ' Reads editor 1, the only editor built in long-sentence mode; the setter writes the
            ' field that SetClassTab passes to that editor's constructor.
            Return _uctlEditor(1).LongSentenceFillingNewLine_dt
        End Get
        Set(ByVal value As List(Of LongSentenceNewLines))
            _longSentenceFillingNewLine_dt = value
        End Set
    End Property

    ''' <summary>
    ''' When True, ShowNewPreview keeps the long-sentence data already held by the form instead of
    ''' reloading it from the preview singleton.
    ''' </summary>
    Public WriteOnly Property isOpenData As Boolean
        Set(ByVal value As Boolean)
            _isOpenData = value
        End Set
    End Property

    ''' <summary>
    ''' ページ設定情報を列挙して取得します。
    ''' </summary>
    ''' <value>ページ設定情報</value>
    Public ReadOnly Property PageSetting() As TSPageSetting_CurrentPattern()
        Get
            ' Index k holds pattern k's page setting, and index 0 is Nothing.
            Dim resultList(-1) As TSPageSetting_CurrentPattern
            For i As Integer = 1 To _uctlEditor.Length - 1
                ReDim Preserve resultList(i)
                resultList(i) = _uctlEditor(i).CurrentPatternPageSetting
            Next
            Return resultList
        End Get
    End Property

    ''' <summary>
    ''' 選択中のシートインデックスを取得します。
    ''' </summary>
    ''' <value>選択中のシートインデックス</value>
    Public ReadOnly Property SelectedPattern() As Integer
        Get
            Return _selectedPattern
        End Get
    End Property

    Public ReadOnly Property SelectUniqueNo As String
        Get
            ' _selectedPattern is 1-based, matching the editor array.
            Return _uctlEditor(_selectedPattern).SelectUniqueNo
        End Get
    End Property


#End Region

#Region "【イベント】"

    ''' <summary>
    ''' Scrolls the selected editor by 10 pixels on each DragOver event while the pointer sits
    ''' beyond an edge of the current tab page, so that dragging can reach hidden content.
    ''' </summary>
    Private Sub frmTestEditor_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver

        Console.WriteLine(Me.ActiveControl.Name)
        ' e.X and e.Y are screen coordinates; PointToClient converts them so they can be compared
        ' with the tab page bounds.
        Dim mousePoint As Point = New Point(e.X, e.Y)
        Me.PointToClient(mousePoint)
        Dim p As String = Me.PointToClient(mousePoint).ToString()
        Dim selectTab As Integer = tabTest.SelectedIndex
        Dim tabTop As Integer = tabTest.TabPages(selectTab).Location.Y
        Dim tabBottom As Integer = tabTop + tabTest.TabPages(selectTab).Height
        Dim tabLeft As Integer = tabTest.TabPages(selectTab).Location.X
        Dim tabRight As Integer = tabLeft + tabTest.TabPages(selectTab).Width

        With _uctlEditor(_selectedPattern)
            Dim pitch As Integer = 10
            If .vScrollBar.Visible Then
                If tabTop >= Me.PointToClient(mousePoint).Y Then
                    ' Scrolls up only when a full pitch fits above the value: with Minimum 0 and
                    ' Value 5 nothing moves, and with Value 30 it becomes 20.
                    If .vScrollBar.Minimum + pitch <= .vScrollBar.Value AndAlso .vScrollBar.Maximum >= .vScrollBar.Value Then
                        .vScrollBar.Value -= pitch
                    End If
                ElseIf tabBottom <= Me.PointToClient(mousePoint).Y Then
                    ' Scrolls down only while Value is at most Maximum minus the control height
                    ' minus pitch: with Maximum 2000 and height 600, steps continue until Value
                    ' exceeds 1390.
                    If .vScrollBar.Minimum <= .vScrollBar.Value AndAlso .vScrollBar.Maximum - tabTest.Height - pitch >= .vScrollBar.Value Then
                        .vScrollBar.Value += pitch
                    ' Pulls a value that is at or past Maximum back to Maximum.
                    ElseIf .vScrollBar.Maximum <= .vScrollBar.Value Then
                        .vScrollBar.Value = .vScrollBar.Maximum
                    End If
                End If
            End If

            If .hScrollBar.Visible Then
                If tabLeft >= Me.PointToClient(mousePoint).X Then
                    If .hScrollBar.Minimum + pitch <= .hScrollBar.Value AndAlso .hScrollBar.Maximum >= .hScrollBar.Value Then
                        .hScrollBar.Value -= pitch
                    End If
                ElseIf tabRight <= Me.PointToClient(mousePoint).X Then
                    If .hScrollBar.Minimum <= .hScrollBar.Value AndAlso .hScrollBar.Maximum - tabTest.Width - pitch >= .hScrollBar.Value Then
                        .hScrollBar.Value += pitch
                    End If
                End If
            End If
        End With

        ' Lets the scroll repaint show while the drag loop is still running.
        My.Application.DoEvents()
    End Sub

    Private Sub frmTestEditor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RaiseEvent ClosedEvent()
    End Sub

    Private Sub frmTestEditor_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Reassigns the form icon after every resize.
        Me.Icon = My.Resources.Resources.testeditor
    End Sub

#End Region

#Region "【メソッド】"

    Private Sub InitForm()
        ' Resets the selection to pattern 1 on every rebuild, so the first tab is active
        ' afterwards.
        _selectedPattern = 1    '1から始まる

        tabTest.TabPages.Clear()
        ' Throws if the MDI parent is of another form type; this assignment is what attaches the
        ' Zoom handler.
        _mdiForm = DirectCast(Me.MdiParent, frmMainMDI)

        'Callback用にイベントはZoom関数実装部(干渉防止)で追加する。
        'イベントはdisposeした場合にDelete
        Me.Icon = My.Resources.Resources.testeditor
    End Sub

    Private Sub SetClassTab()
        With tabTest
            Dim pa As TabPage
            Dim pa1 As TabPage
            Dim current_sy As Integer

            .TabPages.Clear()

            ' Discards the previous editors before rebuilding; slot 0 is left empty.
            ReDim _uctlEditor(0)

            ' These two test types always get a single tab, built from the long-sentence fields
            ' and _className(1), so _className needs at least two elements.
            If (purposeType = TSConstants.TestType.Id.戦国大名) OrElse (purposeType = TSConstants.TestType.Id.長文穴埋め) Then
                current_sy = 1
                '-- 配列数を増やす
                ReDim Preserve _uctlEditor(current_sy)
                '-- タブコントロールのコントロ-ルを作成
                pa = New TabPage
                pa.Name = "パターン" & CStr(current_sy)
                pa.Text = "長文穴埋め問題"
                pa.BackColor = Color.Gray
                pa.AutoScroll = True

                '-- 文章エディターコントロールの生成
                _uctlEditor(current_sy) = New uctlEditor(_longSentenceFillingQuestion_dt, _longSentenceFillingframes_dt, _longSentenceFillingNewLine_dt, current_sy, _className(current_sy))
                _uctlEditor(current_sy).OwnerForm = Me
                _uctlEditor(current_sy).Name = "uctlEditor" & CStr(current_sy)
                _uctlEditor(current_sy).MyPatternNo = 1
                _uctlEditor(current_sy).DisplayPreview(0, -100)
                _uctlEditor(current_sy).Dock = DockStyle.Fill
                pa.Controls.Add(_uctlEditor(current_sy))
                .TabPages.Add(pa)
            Else
                '-- タブ数分だけ繰り返す。
                For current_sy = 1 To _daimon_dt.Length - 1
                    '-- 配列数を増やす
                    ReDim Preserve _uctlEditor(current_sy)

                    '-- タブコントロールのコントロ-ルを作成
                    pa1 = New TabPage
                    pa1.Name = "パターン" & CStr(current_sy)
                    pa1.Text = "パターン" & CStr(current_sy)
                    pa1.BackColor = Color.Gray
                    pa1.AutoScroll = True

                    '-- 文章エディターコントロールの生成
                    _uctlEditor(current_sy) = New uctlEditor(_daimon_dt(current_sy), _syomon_dt(current_sy), current_sy, _className(current_sy))

                    _uctlEditor(current_sy).OwnerForm = Me
                    _uctlEditor(current_sy).Name = "uctlEditor" & CStr(current_sy)
                    _uctlEditor(current_sy).MyPatternNo = current_sy
                    _uctlEditor(current_sy).DisplayPreview(0, -100)
                    _uctlEditor(current_sy).Dock = DockStyle.Fill
                    pa1.Controls.Add(_uctlEditor(current_sy))
                    .TabPages.Add(pa1)
                Next current_sy
            End If
            ' The fit check runs only in multi-pattern mode and shows one warning at most, at the
            ' first editor that cannot fit on one page.
            If (purposeType <> TSConstants.TestType.Id.戦国大名) And (purposeType <> TSConstants.TestType.Id.長文穴埋め) Then
                For i As Integer = 1 To _daimon_dt.Length - 1
                    If _uctlEditor(i).ImpossibleIn1Page Then
                        MsgBox.MsgBoxWrn("適切なサイズで１ページに収めることができませんでした。")
                        Exit For
                    End If
                Next
            End If

            If _selectedPattern < 0 Then
                _selectedPattern = 1
            End If
            ' Converts the 1-based pattern into the 0-based tab index.
            .SelectTab(_selectedPattern - 1)
            .ResumeLayout()
        End With
    End Sub

    Public Shared Function GetInstance() As frmTestEditor

        If _instance Is Nothing OrElse _instance.IsDisposed Then
            ' Carries the long-sentence data, class names and open flag over to a new form that
            ' replaces a disposed one; the pattern tables are not carried and are reloaded by
            ' ShowNewPreview.
            If Not _instance Is Nothing Then
                Dim recLongSentenceFillingQuestion_dt As QuestionResult = _instance._longSentenceFillingQuestion_dt
                Dim recLongSentenceFamesing_dt As Frames = _instance._longSentenceFillingframes_dt
                Dim recLongSentenceFillingNewLine_dt As List(Of LongSentenceNewLines) = _instance._longSentenceFillingNewLine_dt
                Dim recClassName As String() = _instance._className
                Dim recIsOpenData As Boolean = _instance._isOpenData

                _instance = New frmTestEditor()
                _instance._longSentenceFillingQuestion_dt = recLongSentenceFillingQuestion_dt
                _instance._longSentenceFillingframes_dt = recLongSentenceFamesing_dt
                _instance._longSentenceFillingNewLine_dt = recLongSentenceFillingNewLine_dt
                _instance._className = recClassName
                _instance._isOpenData = recIsOpenData

            Else
                _instance = New frmTestEditor()
            End If
        End If

        Return _instance
    End Function

    ''' <summary>
    ''' 初期のプレビュー画面を表示します。
    ''' </summary>
    Public Sub ShowNewPreview()
        Try
            If purposeType = TSConstants.TestType.Id.戦国大名 OrElse purposeType = TSConstants.TestType.Id.長文穴埋め Then
                ' In open-data mode the long-sentence fields set beforehand are kept; otherwise
                ' they come from the preview singleton, starting with an empty new-line list.
                If Not _isOpenData Then
                    Dim lf As LongSentenceFillingPreviwe = LongSentenceFillingPreviwe.GetInstance
                    _longSentenceFillingQuestion_dt = lf.OutputLongSentenceFillingQuestion
                    _longSentenceFillingframes_dt = lf.OutputLongSentenceFillingFrames
                    _longSentenceFillingNewLine_dt = New List(Of LongSentenceNewLines)
                    _className = lf.ClassName
                End If
            Else
                ' Multi-pattern data is always taken fresh from the mini-test creator singleton.
                Dim mt As TSMiniTestCreator = TSMiniTestCreator.GetInstance
                _syomon_dt = mt.OutputMondaiData
                _daimon_dt = mt.OutputSetusmonData
                _className = mt.ClassName
            End If

            ' Order matters: the data must be loaded before SetClassTab, and InitForm must reset
            ' the selection and reconnect the MDI parent before the tabs are built.
            InitForm()
            SetClassTab()
            Me.WindowState = FormWindowState.Maximized
            Me.Show()
        Catch exp As Exception
            ' Any failure during loading or building shows an error and disposes the form, so the
            ' next GetInstance call creates a new one.
            MsgBox.MsgBoxErr("テスト表示処理でエラーが発生しました。")
            Me.Dispose()
            Console.WriteLine(exp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 「更新」ボタン押下された場合、ローカルデータを更新し、再表示します。
    ''' </summary>
    Public Sub RefreshPreview()
        ' Hides the tabs while they are torn down and rebuilt.
        tabTest.Visible = False

        ' These getters must read the live editors before SetClassTab discards them. In
        ' long-sentence mode the long-sentence fields are not reread here, so the rebuild uses the
        ' stored ones.
        _daimon_dt = OutputSetsumonData
        _syomon_dt = OutputMondaiData
        _className = ClassName

        InitForm()
        SetClassTab()

        tabTest.Visible = True
    End Sub

    Public Function GetUniqueNoList() As List(Of String)
        ' Delegates to the editor of the selected pattern.
        Return _uctlEditor(_selectedPattern).GetUniqueNoList()
    End Function

#End Region

#Region "【ユーザーイベント】"
    ''' <summary>
    ''' Reports the zoom ratio of the newly selected editor so listeners can update their zoom
    ''' display.
    ''' </summary>
    Public Event SelectedTabChanged(ByVal zoomPercent As Single)

    Private Sub tabTest_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabTest.SelectedIndexChanged
        ' Ignores index changes while the tab control has no pages.
        If tabTest.TabPages.Count <= 0 Then
            Exit Sub
        End If
        ' Maps the 0-based tab index to the 1-based pattern: the third tab, index 2, is pattern 3.
        _selectedPattern = tabTest.SelectedIndex + 1
        RaiseEvent SelectedTabChanged(_uctlEditor(_selectedPattern).ZoomRatio)
        '各セレクタ、又は説明文が重複の場合、赤色表示させる
        _uctlEditor(_selectedPattern).SetDuplicateMark()
    End Sub

    ''' <summary>
    ''' Applies the MDI parent's zoom only to the selected pattern's editor; the other editors keep
    ''' their own ratios.
    ''' </summary>
    Private Sub Zoom(ByVal ratio As Integer) Handles _mdiForm.ZoomEvent
        If _selectedPattern < 0 Then
            Exit Sub
        End If
        _uctlEditor(_selectedPattern).Zoom(ratio, False)
    End Sub

#End Region

#Region " Constructor(コンストラクタ) "

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _selectedPattern = 1    '1から始まる
    End Sub

#End Region

    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub
End Class
