' Shows each exam pattern's question data in its own tab, with one vertical editor control per
' pattern, and lets the user switch patterns, zoom the active one from the MDI parent and
' auto-scroll it while dragging near its edges. ShowNewPreview loads class names and question
' tables from the shared mini test creator. RefreshPreview instead reads them back out of the
' current editors through the public properties so edits survive. Both then call InitForm and
' SetClassTab in that order. Patterns are numbered from 1, so every per-pattern array leaves slot
' 0 empty, and tab index plus one gives the pattern number.
Option Explicit On
Imports fenrorex.telmeRa
Imports fenrorex.zkSharedControls

Public Class frmTestEditorVirtical
    ''' <summary>
    ''' Created once with the class and returned by GetInstance.
    ''' </summary>
    Private Shared _instance As New frmTestEditor

    Public Event ClosedEvent()
    ''' <summary>
    ''' Editors indexed by pattern number; slot 0 stays Nothing, and SetClassTab rebuilds the array
    ''' on every load or refresh.
    ''' </summary>
    Private _uctlEditor() As uctlEditorVirtical
    Private _condition As TSConditionData
    ''' <summary>
    ''' Declared WithEvents so that assigning the MDI parent in InitForm hooks its ZoomEvent to
    ''' Zoom.
    ''' </summary>
    Private WithEvents _mdiForm As frmMainMDI 'コントロールメニュー操作用MainMDI参照
    ''' <summary>
    ''' Input for SetClassTab, indexed by pattern like _uctlEditor; _className and _syomon_dt need
    ''' at least as many elements as _daimon_dt.
    ''' </summary>
    Private _className() As String
    Private _syomon_dt() As DataTable
    Private _daimon_dt() As DataTable
    ''' <summary>
    ''' Pattern number of the selected tab, starting at 1 for tab index 0.
    ''' </summary>
    Private _selectedPattern As Integer
    Public Event SelectedTabChanged(ByVal zoomPercent As Single)

    ''' <summary>期末パターンに対応する大門クラス</summary>
    Public Property ClassName As String()
        Get
            ' Copies each editor's class name into an array as long as _uctlEditor, leaving slot 0
            ' empty; with three patterns the editor array has length 4 and the result holds names
            ' at 1 to 3. The setter only stores the array for the next SetClassTab.
            Dim myClassName(-1) As String
            Dim intIdx As Integer
            For intIdx = 1 To _uctlEditor.Length - 1
                ReDim Preserve myClassName(intIdx)
                myClassName(intIdx) = _uctlEditor(intIdx).ClassName
            Next

            Return myClassName
        End Get
        Set(ByVal value As String())
            _className = value
        End Set
    End Property

    ''' <summary>各パターンに含まれる小問データ</summary>
    Public Property OutputMondaiData As DataTable()
        Get
            ' Collects each editor's current small-question table the same way, so RefreshPreview
            ' can rebuild tabs without losing edits.
            Dim MyOutputDt() As DataTable
            ReDim MyOutputDt(-1)

            Dim intIdx As Integer

            For intIdx = 1 To _uctlEditor.Length - 1
                ReDim Preserve MyOutputDt(intIdx)
                MyOutputDt(intIdx) = _uctlEditor(intIdx).Syomon_dt
            Next

            Return MyOutputDt

        End Get
        Set(ByVal value As DataTable())
            _syomon_dt = value
        End Set
    End Property

    ''' <summary>各パターンに含まれる大問データ</summary>
    Public Property OutputSetsumonData As DataTable()
        Get
            ' Same collection for the large-question tables; SetClassTab takes its tab count from
            ' the length of this array.
            Dim MyOutputDt(-1) As DataTable
            Dim intIdx As Integer
            Dim dt As New DataTable()

            For intIdx = 1 To _uctlEditor.Length - 1
                ReDim Preserve MyOutputDt(intIdx)
                MyOutputDt(intIdx) = _uctlEditor(intIdx).Daimon_dt
            Next

            Return MyOutputDt
        End Get
        Set(ByVal value As DataTable())
            _daimon_dt = value
        End Set
    End Property

    ''' <summary>
    ''' 各パターンの用紙設定
    ''' </summary>
    Public ReadOnly Property PageSetting As TSPageSetting_CurrentPattern()
        Get
            ' Per-pattern page settings read from the live editors, with slot 0 left empty.
            Dim pageSetting_CurrentPattern(-1) As TSPageSetting_CurrentPattern
            Dim intIdx As Integer
            For intIdx = 1 To _uctlEditor.Length - 1
                ReDim Preserve pageSetting_CurrentPattern(intIdx)
                pageSetting_CurrentPattern(intIdx) = _uctlEditor(intIdx).CurrentPatternPageSetting
            Next
            Return pageSetting_CurrentPattern
        End Get
    End Property

    Public ReadOnly Property SelectedPattern As Integer
        Get
            Return _selectedPattern
        End Get
    End Property

    ''' <summary>
    ''' Resets the selection to pattern 1, clears all tabs and takes the MDI parent, which also
    ''' attaches the zoom handler.
    ''' </summary>
    Private Sub InitForm()

        _selectedPattern = 1

        tabTest.TabPages.Clear()
        _mdiForm = Me.MdiParent
        Me.Icon = My.Resources.testeditor
    End Sub


    Private Sub SetClassTab()
        With tabTest
            .TabPages.Clear()
            ' Restarting at length 1 drops the old editors; each loop step grows the array by one,
            ' so it ends at the same length as _daimon_dt.
            ReDim _uctlEditor(0)

            '各パターンのTabページを追加（パターン0はなし）
            For intIdx As Integer = 1 To _daimon_dt.Length - 1
                ReDim Preserve _uctlEditor(intIdx)

                Dim newTabPage As New TabPage()

                newTabPage.Name = "パターン" & intIdx
                newTabPage.Text = "パターン" & intIdx
                newTabPage.BackColor = Color.Gray
                newTabPage.AutoScroll = True

                ' The editor is stored before its tab is added, because adding the first tab can
                ' fire SelectedIndexChanged, whose handler reads _uctlEditor at the selected
                ' pattern.
                _uctlEditor(intIdx) = New uctlEditorVirtical(_daimon_dt(intIdx), _syomon_dt(intIdx), intIdx, _className(intIdx))

                _uctlEditor(intIdx).OwnerForm = Me

                _uctlEditor(intIdx).Name = "uctlEditorVirtical" & intIdx
                _uctlEditor(intIdx).MyPatternNo = intIdx

                _uctlEditor(intIdx).DisplayPreview(0, -100)

                _uctlEditor(intIdx).Dock = DockStyle.Fill

                newTabPage.Controls.Add(_uctlEditor(intIdx)) 'TypeEditorをTabページに配置
                .TabPages.Add(newTabPage) 'Tabページを追加
            Next


            ' Runs only after every tab exists, and Exit For limits the warning to a single
            ' message, shown at the first pattern that cannot fit on one page.
            For intIdx As Integer = 1 To _daimon_dt.Length - 1
                If _uctlEditor(intIdx).ImpossibleIn1Page Then
                    MsgBoxWrn("適切なサイズで１ページに収めることができませんでした。")
                    Exit For
                End If

            Next

            If _selectedPattern < 0 Then
                _selectedPattern = 1
            End If

            ' Pattern numbers start at 1 while tab indexes start at 0, so pattern 1 selects tab 0.
            .SelectTab(_selectedPattern - 1)
            .ResumeLayout()

        End With
    End Sub

    Public Shared Function GetInstance() As frmTestEditor
        Return _instance
    End Function

    Public Sub ShowNewPreview()

        Try
            ' Takes fresh data from the shared mini test creator, discarding any edits in the
            ' current editors.
            Dim miniTestCreator As TSMiniTestCreator = TSMiniTestCreator.GetInstance
            _syomon_dt = miniTestCreator.OutputMondaiData
            _daimon_dt = miniTestCreator.OutputSetusmonData
            _className = miniTestCreator.ClassName

            InitForm()

            SetClassTab()
            Me.WindowState = FormWindowState.Maximized
            Me.Show()

        Catch ex As Exception
            ' On any failure the user gets a message and the form is disposed.
            MsgBoxErr("テスト表示処理でエラーが発生しました。")
            Me.Dispose()
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' tabを書き直す（パターンが追加された場合用）
    ''' </summary>
    ''' <remarks>ShowNewPreviewと異なって、エディターの編集状態をキープコピー</remarks>
    Public Sub RefreshPreview()
        ' Hides the tab control while its tabs are torn down and rebuilt.
        Me.tabTest.Visible = False

        ' These reads must come before InitForm and SetClassTab replace the editors, because the
        ' getters pull from the editors about to be dropped; selection returns to pattern 1.
        _daimon_dt = OutputSetsumonData
        _syomon_dt = OutputMondaiData
        _className = ClassName

        InitForm()

        SetClassTab()
        Me.tabTest.Visible = True
    End Sub

    Private Sub tabTest_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabTest.SelectedIndexChanged
        ' Skips the handler when no tab pages remain, such as after a clear.
        If tabTest.TabPages.Count > 0 Then

            _selectedPattern = tabTest.SelectedIndex + 1

            ' Sends the newly shown editor's zoom ratio to listeners and refreshes its duplicate
            ' marks.
            RaiseEvent SelectedTabChanged(_uctlEditor(_selectedPattern).ZoomRatio)
            _uctlEditor(_selectedPattern).SetDuplicateMark()
        End If
    End Sub

    ''' <summary>
    ''' Applies a zoom requested through the MDI parent to the selected pattern's editor only.
    ''' </summary>
    Private Sub Zoom(ByVal ratio As Integer) Handles _mdiForm.ZoomEvent
        If _selectedPattern < 0 Then Return

        _uctlEditor(_selectedPattern).Zoom(ratio, False)
    End Sub


    ''' <summary>
    ''' Auto-scrolls the active editor by 10 units per DragOver event while the cursor is at or
    ''' beyond an edge of the selected tab page. It compares the cursor's form client position with
    ''' the page's location and size.
    ''' </summary>
    Private Sub frmTestEditor_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver

        Console.WriteLine(Me.ActiveControl.Name)
        Dim ptImage As Point = New Point(e.X, e.Y)
        Me.PointToClient(ptImage)


        Dim intIdx As Integer
        Dim intTop, intBottom, intLeft, intRight As Integer

        Dim pntScreen As New Point(e.X, e.Y)
        Dim strText As String = Me.PointToClient(pntScreen).ToString

        intIdx = tabTest.SelectedIndex

        intTop = tabTest.TabPages(intIdx).Location.Y
        intBottom = intTop + tabTest.TabPages(intIdx).Height

        intLeft = tabTest.TabPages(intIdx).Location.X
        intRight = intLeft + tabTest.TabPages(intIdx).Width

        Dim activeEditor As uctlEditorVirtical = _uctlEditor(_selectedPattern)

        Dim intPositionStep As Integer
        intPositionStep = 10

        If activeEditor.vScrollBar.Visible Then

            If intTop >= Me.PointToClient(pntScreen).Y Then

                ' Scrolls up only when a full step remains above; with Minimum 0, Value 25 becomes
                ' 15, while Value 5 stays put.
                If activeEditor.vScrollBar.Minimum + intPositionStep <= activeEditor.vScrollBar.Value _
                  AndAlso activeEditor.vScrollBar.Maximum >= activeEditor.vScrollBar.Value Then
                    'マウスがウィンドウの上部にある場合にスクロール（上へ）

                    activeEditor.vScrollBar.Value -= intPositionStep

                End If
            ElseIf intBottom <= Me.PointToClient(pntScreen).Y Then

                ' Scrolls down while a full step plus the tab control's height fits below Maximum;
                ' with Maximum 1000 and height 600, Value 380 becomes 390, but this branch leaves
                ' 395 unchanged.
                If activeEditor.vScrollBar.Minimum <= activeEditor.vScrollBar.Value _
                    AndAlso (activeEditor.vScrollBar.Maximum) - tabTest.Height - intPositionStep >= activeEditor.vScrollBar.Value Then
                    'マウスがウィンドウの下部にある場合にスクロール（下へ）

                    activeEditor.vScrollBar.Value += intPositionStep

                ElseIf activeEditor.vScrollBar.Maximum <= activeEditor.vScrollBar.Value Then
                    activeEditor.vScrollBar.Value = activeEditor.vScrollBar.Maximum
                    'データの編集状況によって、スクロールバーの最大位置が変化して、 _view.Paint　-> _view.DrawTypeEditorが発生したため、このケースを追加した。
                    '　以降のドロップが失効してしまう不具合を解決する。

                End If

            End If

        End If

        If activeEditor.hScrollBar.Visible Then
            If intLeft >= Me.PointToClient(pntScreen).X Then

                ' Value is first realigned to the panel's actual offset, then reduced by one step
                ' but never below Minimum.
                If activeEditor.hScrollBar.Minimum + intPositionStep <= activeEditor.hScrollBar.Value _
                    AndAlso activeEditor.hScrollBar.Maximum >= activeEditor.hScrollBar.Value Then
                    'マウスがウィンドウの左部にある場合にスクロール（左へ）

                    If Not activeEditor.hScrollBar.Value = activeEditor.pnlMain.Location.X Then
                        'なぜこの条件が、必要かは不明だが、このifブロック内を実行していると、int.また、負の数にならないと複数のuctlEditorでスクロールしてしまう
                        'あまりにもおかしい現象なのでとりあえずこの方法を採用する。
                        activeEditor.hScrollBar.Value = Math.Abs(activeEditor.pnlMain.Location.X)

                    End If

                    activeEditor.hScrollBar.Value = Math.Max(activeEditor.hScrollBar.Minimum, activeEditor.hScrollBar.Value - intPositionStep)
                End If
            ElseIf intRight <= Me.PointToClient(pntScreen).X Then
                ' Mirrors the downward case, using the tab control's width as the visible span.
                If activeEditor.hScrollBar.Minimum <= activeEditor.hScrollBar.Value _
                     AndAlso (activeEditor.hScrollBar.Maximum) - Me.tabTest.Width - intPositionStep >= activeEditor.hScrollBar.Value Then
                    'マウスがウィンドウの右部にある場合にスクロール（右へ）


                    activeEditor.hScrollBar.Value += intPositionStep
                End If
            End If

        End If


        ' Lets pending messages run so the scrolled view can redraw during the drag.
        Application.DoEvents()
        activeEditor = Nothing
    End Sub

    Private Sub frmTestEditor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Tells listeners that the editor window has closed.
        RaiseEvent ClosedEvent()
    End Sub

    Private Sub frmTestEditor_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Reapplies the form icon whenever the size changes.
        Me.Icon = My.Resources.testeditor
    End Sub

    ''' <summary>
    ''' Starts with pattern 1 selected before any data is loaded.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _selectedPattern = 1

    End Sub


End Class
