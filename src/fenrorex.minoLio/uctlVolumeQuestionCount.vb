' Shows a grid of question groups (question type, optionally split by chapter, section or
' paragraph, and by up to two on-screen conditions) with an editable question count per group,
' caps the total at MaxQNum and writes every choice into the shared TSConditionData singleton.
' InitForm must run first: it builds the lookup DataSet and the condition-name tables that the
' list rebuild reads. After that, setting DataSource or DispMode raises a private event whose
' handler, setListDataMain, clears and refills the grid. Cell edits, level clicks, condition
' popups and the per-row question picker each write their part back to _tsConditionData.
' LoadCondition and SaveCondition move the whole state between the controls and that singleton.
Option Explicit On
Option Infer Off

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports fenrorex.telmeRa
Imports System.Text

Public Class uctlVolumeQuestionCount
    ''' <summary>
    ''' Shared singleton that holds the level flags, the narrowing-condition tables, the per-group
    ''' counts and the individual question picks; every save in this control writes here.
    ''' </summary>
    Private _tsConditionData As TSConditionData
    ''' <summary>
    ''' True only while the constructor runs; it is cleared as the constructor's last step.
    ''' </summary>
    Private _isInitializeing As Boolean = True

    Private _daihyoCondition1 As DataTable
    Private _daihyoCondition2 As DataTable

    ''' <summary>
    ''' Shared singleton supplying the index, question-type and condition definitions read by
    ''' makeDs, initIndexItem, the popup setup and getDispCondition.
    ''' </summary>
    Private _tsMiniTest As TSMiniTestFiles

    ''' <summary>
    ''' Maps a condition value number to its display text for on-screen conditions 1 and 2; filled
    ''' by createDaihyoHashtable and read for every row in setListDataSub, so InitForm must run
    ''' before any list rebuild.
    ''' </summary>
    Private _daihyo1, _daihyo2 As Hashtable
    ''' <summary>
    ''' Holds DTMONDAI, which each rebuild refills, plus the chapter, section, paragraph and
    ''' question-type tables that DTMONDAI's child relations resolve display names from.
    ''' </summary>
    Private _dsVolume As TSDSVolumeList

    ''' <summary>
    ''' Dropdown popups for on-screen conditions 1 and 2; they are added to Controls in the
    ''' constructor, hidden, and shown under their toggle button when it is checked.
    ''' </summary>
    Private WithEvents _uctlDetail1 As New uctlVolumeCondition
    Private WithEvents _uctlDetail2 As New uctlVolumeCondition

    ''' <summary>
    ''' Raised when a condition popup closes with changes or the detail form is confirmed, after the
    ''' new conditions are stored.
    ''' </summary>
    Public Event JyokenDtlChangedEvent(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Handled by setListDataMain, so setting DataSource rebuilds the grid unless the setter is
    ''' called with isEventOn False.
    ''' </summary>
    Private Event setDataSourceEvent(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Handled by setDispMode.
    ''' </summary>
    Private Event setDispModeEvent(ByVal sender As Object, ByVal e As EventArgs)


    ''' <summary>
    ''' Only index 1 or 2 changes a label; any other index is ignored.
    ''' </summary>
    Public WriteOnly Property ConditionName(ByVal index As Integer) As String
        Set(ByVal value As String)
            If index = 1 Then
                Me.lblCondition1.Text = value
            ElseIf index = 2 Then
                Me.lblCondition2.Text = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Parses the total label, which setlblTotalCount keeps as a plain integer string.
    ''' </summary>
    Public ReadOnly Property TotalQuestionCount() As Integer
        Get
            Return CInt(Me.lblTotalCount.Text)
        End Get
    End Property

    Private _dataSource As DataTable
    ''' <summary>
    ''' The setter caps MaxQNum at the smaller of the row count and TSConstants.MaxTestQNum: with
    ''' 120 rows and a maximum of 100 it becomes 100, with 30 rows it becomes 30, and with Nothing
    ''' it is the constant. The cap is applied before the rebuild event fires, so the rebuild and
    ''' later edits see the new limit.
    ''' </summary>
    Public Property DataSource(Optional ByVal isEventOn As Boolean = True) As DataTable
        Get
            Return _dataSource
        End Get
        Set(ByVal value As DataTable)
            _dataSource = value
            If _dataSource Is Nothing Then
                Me.MaxQNum = TSConstants.MaxTestQNum
            ElseIf TSConstants.MaxTestQNum < _dataSource.Rows.Count Then
                Me.MaxQNum = TSConstants.MaxTestQNum
            Else
                Me.MaxQNum = _dataSource.Rows.Count
            End If
            If isEventOn Then
                RaiseEvent setDataSourceEvent(Me, New EventArgs)
            End If

        End Set
    End Property

    ''' <summary>
    ''' The index panel is Panel1 of spcVolume; enabling the index means showing that panel, which
    ''' also moves the popups down in uctlDetailPosChange.
    ''' </summary>
    Public Property EnableIndex() As Boolean
        Get
            Return Not spcVolume.Panel1Collapsed
        End Get
        Set(ByVal value As Boolean)
            spcVolume.Panel1Collapsed = Not value
        End Set
    End Property

    ''' <summary>
    ''' Set True by lstButtonEdit as soon as any row has individually picked questions, and reset to
    ''' False at the start of lstItemButtonSetting.
    ''' </summary>
    Public Property IsParticulSelect() As Boolean
        Get
            Return _isParticulSelect
        End Get
        Set(ByVal value As Boolean)
            _isParticulSelect = value
        End Set
    End Property

    Private _isParticulSelect As Boolean

    Private _dispMode As TSConstants.conditionWay_volume
    ''' <summary>
    ''' Setting the mode always raises setDispModeEvent, so even assigning the current value
    ''' rebuilds the list.
    ''' </summary>
    Public Property DispMode() As TSConstants.conditionWay_volume
        Get
            Return _dispMode
        End Get
        Set(ByVal value As TSConstants.conditionWay_volume)
            _dispMode = value
            RaiseEvent setDispModeEvent(Me, New EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' Sums the count column of the grid rows as they stand.
    ''' </summary>
    Public ReadOnly Property TotalNum() As Integer
        Get
            Dim ans As Integer = 0
            With spdList.ActiveSheet
                For ii As Integer = 0 To .RowCount - 1
                    ans += .GetValue(ii, column.count)
                Next
            End With

            Return ans
        End Get
    End Property

    ''' <summary>
    ''' Upper bound for the sum of the count column; set by the DataSource setter and enforced in
    ''' spdList_EditModeOff.
    ''' </summary>
    Public Property MaxQNum() As Integer

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _tsConditionData = TSConditionData.GetInstance
        _tsMiniTest = TSMiniTestFiles.GetInstance

        ' Both popups start hidden; their position is recomputed by uctlDetailPosChange each time
        ' one is shown.
        _uctlDetail1 = New uctlVolumeCondition
        With _uctlDetail1
            .Name = "CondtionDetail1"
            .Location = New Point(Me.grpCondition.Left + Me.flpCondition1.Left, Me.grpCondition.Bottom)
            .Visible = False
        End With

        _uctlDetail2 = New uctlVolumeCondition
        With _uctlDetail2
            .Name = "CondtionDetail2"
            .Location = New Point(Me.grpCondition.Left + Me.flpCondition2.Left, Me.grpCondition.Bottom)
            .Visible = False
        End With
        Me.Controls.Add(_uctlDetail1)
        Me.Controls.Add(_uctlDetail2)

        ' The focus renderer is replaced again by InitForm with a zero-argument variant.
        With Me.spdList
            .FocusRenderer = New DefaultFocusIndicatorRenderer
        End With
        '設問数を強制的に０にする
        With Me.spdList.ActiveSheet
            .SelectionBackColor = TSConstants.ListSelectionBackColor2
            .SelectionForeColor = TSConstants.ListSelectionForeColor2
            .AlternatingRows.Count = 2
            .AlternatingRows(0).BackColor = TSConstants.ListAlternatingRowsBackColor0
            .AlternatingRows(1).BackColor = TSConstants.ListAlternatingRowsBackColor1
            ' Rows are only added later by setListDataSub; the sheet starts empty.
            .RowCount = 0
            ' Question type, the eight condition values and the original index names are kept in
            ' hidden columns because they feed the row filters, the saved keys and the built
            ' labels rather than the display.
            .Columns(column.typeNo).Visible = False
            .Columns(column.condition1).Visible = False
            .Columns(column.condition2).Visible = False
            .Columns(column.condition3).Visible = False
            .Columns(column.condition4).Visible = False
            .Columns(column.condition5).Visible = False
            .Columns(column.condition6).Visible = False
            .Columns(column.condition7).Visible = False
            .Columns(column.condition8).Visible = False

            .Columns(column.chapterNmOrg).Visible = False
            .Columns(column.sectionNmOrg).Visible = False
            .Columns(column.paragraphNmOrg).Visible = False
            .SetActiveCell(0, 0)
        End With

        IsParticulSelect = False
        _isInitializeing = False
    End Sub

    ''' <summary>
    ''' Shared by both condition toggles; checking shows that toggle's popup, unchecking hides it,
    ''' and the button caption becomes "∧" when open and "∨" when closed.
    ''' </summary>
    Private Sub rbnCondition_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles rbnCondition1.CheckedChanged, rbnCondition2.CheckedChanged
        Dim rbn As RadioButton = TryCast(sender, RadioButton)


        If rbn.Checked Then
            showUctlDetail(sender)
        Else
            hideUctlDetail(sender)
        End If

        Dim strDown As String = "∨"
        Dim strUp As String = "∧"
        rbn.Text = IIf(rbn.Checked, strUp, strDown)
    End Sub

    ''' <summary>
    ''' Makes the two condition buttons act as toggles with at most one checked: clicking a checked
    ''' button unchecks it and returns, otherwise the other button found by name "rbnCondition1" or
    ''' "rbnCondition2" is unchecked before this one is checked. Each change goes through
    ''' rbnCondition_CheckedChanged, which shows or hides the popups.
    ''' </summary>
    Private Sub rbnCondition_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles rbnCondition1.Click, rbnCondition2.Click
        Dim rbn As RadioButton = TryCast(sender, RadioButton)

        If rbn.Checked Then
            rbn.Checked = False
            Return
        End If

        For ii As Integer = 1 To 2
            Dim ctrl As Control() = Me.Controls.Find("rbnCondition" & ii, True)
            If 0 < ctrl.Length Then
                Dim r As RadioButton = TryCast(ctrl(0), RadioButton)
                If Not rbn.Name.Equals(r.Name) Then
                    If r.Checked Then
                        r.Checked = False
                    End If
                End If
            End If
        Next

        rbn.Checked = True
    End Sub

    ''' <summary>
    ''' Picks the popup, its panel and its on-screen condition number (1 or 2) from the sender; any
    ''' other sender does nothing.
    ''' </summary>
    Private Sub showUctlDetail(ByVal sender As Object)
        Dim c As uctlVolumeCondition
        Dim flp As FlowLayoutPanel
        Dim selValue As Integer

        Dim rbn As RadioButton = TryCast(sender, RadioButton)

        Select Case True
            Case rbn Is rbnCondition1
                c = _uctlDetail1
                flp = Me.flpCondition1
                selValue = 1
            Case rbn Is rbnCondition2
                c = _uctlDetail2
                flp = Me.flpCondition2
                selValue = 2
            Case Else
                Exit Sub
        End Select

        uctlDetailPosChange(c, flp)

        With c
            ' Loads the stored selection for this on-screen slot each time the popup opens, so it
            ' always starts from what _tsConditionData holds.
            .Condition = Me.getDispCondition(selValue)
            .Visible = True
        End With

    End Sub

    Private Sub hideUctlDetail(ByVal sender As Object)
        Dim c As uctlVolumeCondition

        Dim rbn As RadioButton = TryCast(sender, RadioButton)

        Select Case True
            Case rbn Is rbnCondition1
                c = _uctlDetail1
            Case rbn Is rbnCondition2
                c = _uctlDetail2
            Case Else
                Exit Sub
        End Select

        With c
            .Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Unchecking the toggle hides the popup through CheckedChanged; only a popup reporting
    ''' IsChanged stores its conditions and notifies the parent.
    ''' </summary>
    Private Sub _uctlDetail1_CloseButtonClickedEvent(ByVal sender As Object, ByVal e As EventArgs) _
        Handles _uctlDetail1.CloseButtonClickedEvent
        rbnCondition1.Checked = False

        If _uctlDetail1.IsChanged Then
            raiseJyokenChange()
        End If
    End Sub

    Private Sub _uctlDetail2_CloseButtonClickedEvent(ByVal sender As Object, ByVal e As EventArgs) Handles _uctlDetail2.CloseButtonClickedEvent
        rbnCondition2.Checked = False

        If _uctlDetail2.IsChanged Then
            raiseJyokenChange()
        End If
    End Sub

    ''' <summary>
    ''' Stores both popups' conditions before raising the event, so handlers read up-to-date data
    ''' from _tsConditionData.
    ''' </summary>
    Private Sub raiseJyokenChange()
        saveDispConditions()

        RaiseEvent JyokenDtlChangedEvent(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Unchecking both toggles hides both popups through their CheckedChanged handler.
    ''' </summary>
    Private Sub hideuctlDetails()
        rbnCondition1.Checked = False
        rbnCondition2.Checked = False
    End Sub

    ''' <summary>
    ''' Places the popup just under the condition group box and aligned with its toggle panel. With
    ''' spcVolume at (0, 40), the index panel shown with SplitterDistance 100 and SplitterWidth 4,
    ''' grpCondition at X 10 with Bottom 60 and the panel at X 80, y = 40 + 100 + 4 + 60 - 7 = 197
    ''' and x = 0 + 10 + 80 + 6 = 96. With the index panel collapsed the splitter terms drop out and
    ''' y is 93.
    ''' </summary>
    Private Sub uctlDetailPosChange(ByVal ctrl As uctlVolumeCondition, ByVal flp As FlowLayoutPanel)
        Const ClassName As String = "uctlVolumeQuestionCount:uctlDetailPosChange:"
        Console.WriteLine(ClassName & Now.ToString)
        With ctrl
            Dim x, y As Integer

            y = 0
            y += Me.spcVolume.Location.Y
            If EnableIndex Then
                y += Me.spcVolume.SplitterDistance
                y += Me.spcVolume.SplitterWidth
            End If
            y += Me.grpCondition.Bottom
            y -= 7

            x = 0
            x += Me.spcVolume.Location.X
            x += Me.grpCondition.Location.X
            x += flp.Location.X
            x += 6

            .Location = New Point(x, y)
        End With
    End Sub

    Private Sub saveDispConditions()
        Console.WriteLine("uctlVolumeQuestionCount:saveDispConditions:" & Now.ToString)
        saveDispCondition(_uctlDetail1)
        saveDispCondition(_uctlDetail2)
    End Sub

    ''' <summary>
    ''' ConditionNo picks which of the eight slots 絞込み条件１ to ８ receives a clone of the popup's
    ''' table; 0 or any number outside 1 to 8 stores nothing, and a popup without a Condition is
    ''' skipped.
    ''' </summary>
    Private Sub saveDispCondition(ByVal uctlDetail As uctlVolumeCondition)
        If uctlDetail.Condition Is Nothing Then
            Exit Sub
        End If

        Select Case uctlDetail.ConditionNo
            Case 1
                _tsConditionData.絞込み条件１ = CType(uctlDetail.Condition.Clone, Hashtable)
            Case 2
                _tsConditionData.絞込み条件２ = CType(uctlDetail.Condition.Clone, Hashtable)
            Case 3
                _tsConditionData.絞込み条件３ = CType(uctlDetail.Condition.Clone, Hashtable)
            Case 4
                _tsConditionData.絞込み条件４ = CType(uctlDetail.Condition.Clone, Hashtable)
            Case 5
                _tsConditionData.絞込み条件５ = CType(uctlDetail.Condition.Clone, Hashtable)
            Case 6
                _tsConditionData.絞込み条件６ = CType(uctlDetail.Condition.Clone, Hashtable)
            Case 7
                _tsConditionData.絞込み条件７ = CType(uctlDetail.Condition.Clone, Hashtable)
            Case 8
                _tsConditionData.絞込み条件８ = CType(uctlDetail.Condition.Clone, Hashtable)
        End Select

    End Sub

    ''' <summary>
    ''' Popups are closed before the NARROWS-mode detail form opens; the change event and the
    ''' summary refresh happen only when ShowForm returns True.
    ''' </summary>
    Private Sub btnDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetail.Click
        Const ClassName As String = "uctlVolumeQuestionCount:btnDetail_Click:"
        Console.WriteLine(ClassName & Now.ToString)
        Dim frm As frmVolumeDetail

        frm = New frmVolumeDetail(TSConstants.conditionVolumeMode.NARROWS)
        hideuctlDetails()
        If Not frm.ShowForm Then
            Exit Sub
        End If

        RaiseEvent JyokenDtlChangedEvent(Me, New EventArgs)
        setConditionSummary()
    End Sub

    ''' <summary>
    ''' Entering the grid closes any open condition popup.
    ''' </summary>
    Private Sub spdList_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles spdList.Enter
        hideuctlDetails()
    End Sub

    ''' <summary>
    ''' Only the button column opens the question picker. A row whose count is 0 or less gets a
    ''' warning instead, because the picker's maximum is that count; on confirmation the button text
    ''' is updated with the number picked.
    ''' </summary>
    Private Sub spdList_ButtonClicked(ByVal sender As Object, ByVal e As EditorNotifyEventArgs) Handles spdList.ButtonClicked
        hideuctlDetails()
        Select Case e.Column
            Case column.button
                Dim dt As New DataTable
                Dim num As Integer
                With spdList.ActiveSheet
                    num = CInt(.GetValue(.ActiveRowIndex, column.count))
                End With
                If num <= 0 Then
                    MsgBoxWrn("個別に指定を行うためには、出題数を入力してください。")
                    Exit Sub
                End If
                ' The picker lists only the questions matching this row's type, index level and
                ' on-screen condition values.
                dt = getMondaiData(spdList.ActiveSheet.ActiveRowIndex)
                Dim frm As New frmQuestionSelect
                frm.DataSource = dt
                frm.MaximumValue = num
                If frm.ShowForm Then
                    lstButtonEdit(spdList.ActiveSheet.ActiveRowIndex, frm.SelectedCount)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Runs after any cell edit but acts only for the count column: it clamps the total, updates
    ''' the label, saves all counts, detaches the live-total KeyUp handler attached in
    ''' spdList_EditModeOn, and restores Up and Down to row movement for number cells.
    ''' </summary>
    Private Sub spdList_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdList.EditModeOff
        If Not spdList.ActiveSheet.ActiveColumnIndex.Equals(CType(column.count, Integer)) Then
            Exit Sub
        End If

        Dim total As Integer = 0
        With spdList.ActiveSheet
            Dim cnt As Integer
            Dim cntNow, newVal As Integer
            For ii As Integer = 0 To .RowCount - 1
                total += .GetValue(ii, column.count)
            Next

            ' The edited row absorbs the excess, down to 0. With MaxQNum 200, a total of 215 and
            ' the active row at 30, the row becomes 30 - (215 - 200) = 15 and the total becomes
            ' 200; at 10 the row becomes 0 and the total 205.
            If MaxQNum < total Then
                cnt = CInt(.GetValue(.ActiveRowIndex, column.count))
                newVal = Math.Max(0, cnt - (total - MaxQNum))
                .SetText(.ActiveRowIndex, column.count, newVal.ToString)
                total = total - cnt + newVal
            End If
        End With
        ' The label shows the clamped total, which can still exceed MaxQNum when the edited row
        ' alone cannot absorb the excess.
        setlblTotalCount(total)

        ' Every committed edit rewrites the whole count table in _tsConditionData through
        ' saveList.
        saveList()

        RemoveHandler spdList.EditingControl.KeyUp, AddressOf spdList_KeyUp

        Dim rowIndex As Integer
        rowIndex = spdList.ActiveSheet.ActiveRowIndex
        If Not TypeOf spdList.ActiveSheet.GetCellType(rowIndex, CInt(column.count)) Is NumberCellType Then
            Exit Sub
        End If
        Dim im As InputMap
        im = spdList.GetInputMap(InputMapMode.WhenAncestorOfFocused)
        im.Put(New Keystroke(Keys.Up, Keys.None), SpreadActions.MoveToPreviousRow)
        im.Put(New Keystroke(Keys.Down, Keys.None), SpreadActions.MoveToNextRow)

    End Sub

    ''' <summary>
    ''' While a count cell is edited, its editor gets a KeyUp handler that keeps the total label
    ''' live; for number cells, Up and Down are mapped to no action so they stay inside the editor
    ''' until spdList_EditModeOff maps them back.
    ''' </summary>
    Private Sub spdList_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles spdList.EditModeOn
        If Not spdList.ActiveSheet.ActiveColumnIndex.Equals(CType(column.count, Integer)) Then
            Exit Sub
        End If

        AddHandler spdList.EditingControl.KeyUp, AddressOf spdList_KeyUp

        Dim rowIndex As Integer
        rowIndex = spdList.ActiveSheet.ActiveRowIndex
        If Not TypeOf spdList.ActiveSheet.GetCellType(rowIndex, CInt(column.count)) Is NumberCellType Then
            Exit Sub
        End If

        Dim im As InputMap
        im = spdList.GetInputMap(InputMapMode.WhenAncestorOfFocused)
        im.Put(New Keystroke(Keys.Up, Keys.None), SpreadActions.None)
        im.Put(New Keystroke(Keys.Down, Keys.None), SpreadActions.None)

    End Sub

    ''' <summary>
    ''' 出題数セル編集中のキー入力（EditModeOnで追加）。編集中の値を含めた合計出題数を表示し直す。
    ''' </summary>
    Private Sub spdList_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim total As Integer = 0
        With spdList.ActiveSheet
            For ii As Integer = 0 To .RowCount - 1
                If ii = .ActiveRowIndex Then
                    total += NullToZero(CType(sender, Control).Text)
                Else
                    total += NullToZero(.GetValue(ii, column.count))
                End If
            Next
        End With
        setlblTotalCount(total)
    End Sub

    Private Sub rbnIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnChapter.Click, rbnSection.Click, rbnParagraph.Click
        Const ClassName As String = "uctlVolumeQuestionCount:rbnIndex_Click:"
        Console.WriteLine(ClassName & Now.ToString)
        hideuctlDetails()

        Dim rbn As RadioButton
        rbn = CType(sender, RadioButton)
        ' The stored level is paragraph when 目次項 is set, otherwise section when 目次節 is set,
        ' otherwise chapter; isStoredLevel is True only when the clicked button is that level's
        ' button.
        Dim isStoredLevel As Boolean = rbn Is If(_tsConditionData.目次項, rbnParagraph, If(_tsConditionData.目次節, rbnSection, rbnChapter))

        ' Changing the level regroups the rows, so individually picked questions are cleared.
        ' Cancelling leaves both the level and the picks unchanged. The stored level (the one
        ' loadIndexItem clicks) keeps the picks.
        If Not isStoredLevel AndAlso _tsConditionData.個別に問題が設定されているか Then
            If MsgBoxOKCancel("個別に指定された問題がクリアされますがよろしいですか？") = Windows.Forms.DialogResult.Cancel Then
                ' Mono checks a clicked button even with AutoCheck off; the click is undone here.
                rbn.Checked = False
                Exit Sub
            End If
        End If
        ' Reached only when the level changes without cancelling, or when it changes while no
        ' picks exist.
        If Not isStoredLevel Then _tsConditionData.個別設定問題クリア()

        ' The three level buttons are unchecked and the clicked one checked by hand, so exactly
        ' one is checked afterwards.
        rbnChapter.Checked = False
        rbnSection.Checked = False
        rbnParagraph.Checked = False
        rbn.Checked = True

        ' Passing the sender's name makes saveIndexItem store the clicked level even where the
        ' Checked state has not yet settled.
        saveIndexItem(CStr(sender.name))


        ' Rebuilding regroups the rows by the new level.
        setListDataMain()
    End Sub


#Region "リストを設定する"

    ''' <summary>
    ''' A level whose name in the test files is empty has its button hidden; the fallback labels 章,
    ''' 節 and 項 then only reach the column headers.
    ''' </summary>
    Private Sub initIndexItem()
        Const ClassName As String = "uctlVolumeQuestionCount:initIndexItem:"
        Console.WriteLine(ClassName & Now.ToString)

        Dim chapterName, paragraphName, sectionName As String

        chapterName = "章"
        sectionName = "節"
        paragraphName = "項"

        If String.IsNullOrEmpty(_tsMiniTest.ChapterName) Then
            rbnChapter.Visible = False
        Else
            chapterName = _tsMiniTest.ChapterName
            rbnChapter.Visible = True
        End If

        If String.IsNullOrEmpty(_tsMiniTest.SctionName) Then
            rbnSection.Visible = False
        Else
            sectionName = _tsMiniTest.SctionName
            rbnSection.Visible = True
        End If

        If String.IsNullOrEmpty(_tsMiniTest.ParagraphName) Then
            rbnParagraph.Visible = False
        Else
            paragraphName = _tsMiniTest.ParagraphName
            rbnParagraph.Visible = True
        End If

        rbnChapter.Text = chapterName
        rbnSection.Text = sectionName
        rbnParagraph.Text = paragraphName

        With spdList.ActiveSheet
            .ColumnHeader.Columns(column.chapter).Label = chapterName
            .ColumnHeader.Columns(column.section).Label = sectionName
            .ColumnHeader.Columns(column.paragraph).Label = paragraphName

            .ColumnHeader.Columns(column.chapterNm).Label = chapterName
            .ColumnHeader.Columns(column.sectionNm).Label = sectionName
            .ColumnHeader.Columns(column.paragraphNm).Label = paragraphName

        End With

    End Sub

    ''' <summary>
    ''' Without a first on-screen condition the panel is hidden and the popup gets no data and
    ''' ConditionNo 0, which makes every later lookup skip this slot. Otherwise the popup receives
    ''' the reshaped value table and its condition number, while its selection stays Nothing until
    ''' loaductlDetail1 or the popup opening fills it.
    ''' </summary>
    Private Sub inituctlDetail1()
        Const ClassName As String = "uctlVolumeQuestionCount:inituctlDetail1:"
        Console.WriteLine(ClassName & Now.ToString)
        Dim cd As ConditionData
        cd = _tsMiniTest.DispConditionData1


        Me.flpCondition1.Visible = True
        If cd Is Nothing OrElse cd.Data Is Nothing Then
            Me.flpCondition1.Visible = False
            With _uctlDetail1
                .DataSource = Nothing
                .Condition = Nothing
                .ConditionNo = 0
            End With
            Return
        End If

        ' The label text set here also becomes the header of the condition1Nm column in
        ' initConditionItem.
        lblCondition1.Text = cd.Name
        With _uctlDetail1
            .DataSource = editDispConditionData(cd.Data)
            .Condition = Nothing
            .ConditionNo = _tsMiniTest.DispConditionsNo1
        End With

    End Sub

    ''' <summary>
    ''' Reads the stored selection for on-screen slot 1; called from LoadCondition.
    ''' </summary>
    Private Sub loaductlDetail1()
        With _uctlDetail1
            .Condition = getDispCondition(1)
        End With
    End Sub

    ''' <summary>
    ''' Same setup as inituctlDetail1 for the second on-screen condition, with ConditionNo taken
    ''' from DispConditionsNo2.
    ''' </summary>
    Private Sub inituctlDetail2()
        Const ClassName As String = "uctlVolumeQuestionCount:inituctlDetail2:"
        Console.WriteLine(ClassName & Now.ToString)
        Dim cd As ConditionData
        cd = _tsMiniTest.DispConditionData2

        Me.flpCondition2.Visible = True
        If cd Is Nothing OrElse cd.Data Is Nothing Then
            Me.flpCondition2.Visible = False
            With _uctlDetail2
                .DataSource = Nothing
                .Condition = Nothing
                .ConditionNo = 0
            End With
            Return
        End If

        lblCondition2.Text = cd.Name
        With _uctlDetail2
            .DataSource = editDispConditionData(cd.Data)
            .Condition = Nothing
            .ConditionNo = _tsMiniTest.DispConditionsNo2
        End With

    End Sub

    Private Sub loaductlDetail2()
        With _uctlDetail2
            .Condition = getDispCondition(2)
        End With
    End Sub

    ''' <summary>
    ''' Turns a condition's value table into the popup's four columns chk, key, text and default,
    ''' ordered numerically by 番号. A row whose 既定値 is "1" starts checked; for example 既定値 "1" gives
    ''' chk True and "0" gives False. Nothing in gives Nothing out.
    ''' </summary>
    Private Function editDispConditionData(ByVal data As DataTable) As DataTable
        Const ClassName As String = "uctlVolumeQuestionCount:editDispConditionData:"
        Console.WriteLine(ClassName & Now.ToString)
        Dim newData As DataTable
        Dim dv As DataView
        Dim isChk As Boolean
        newData = New DataTable

        With newData
            .Columns.Add("chk", Type.GetType("System.Boolean"))
            .Columns.Add("key")
            .Columns.Add("text")
            .Columns.Add("default")
        End With

        If data Is Nothing Then
            Return Nothing
        End If
        dv = data.DefaultView
        dv.RowFilter = ""
        ' The computed integer column makes "10" sort after "2", which a text sort of 番号 would
        ' not; the column is added to the caller's table, not to a copy.
        data.Columns.Add("iSort", GetType(Integer), String.Format("Convert([{0}], 'System.Int32')", "番号"))
        dv.Sort = "iSort"

        For ii As Integer = 0 To dv.Count - 1
            isChk = CBool(IIf(dv.Item(ii)("既定値").ToString.Equals("1"), True, False))
            newData.Rows.Add(isChk, dv.Item(ii)("番号"), dv.Item(ii)("階層1"), dv.Item(ii)("既定値"))
        Next
        Return newData
    End Function

    ''' <summary>
    ''' Must follow inituctlDetail1 and inituctlDetail2, which set the label texts copied here.
    ''' </summary>
    Private Sub initConditionItem()
        Const ClassName As String = "uctlVolumeQuestionCount:initConditionItem:"
        Console.WriteLine(ClassName & Now.ToString)
        With spdList.ActiveSheet
            .ColumnHeader.Columns(column.condition1Nm).Label = lblCondition1.Text
            .ColumnHeader.Columns(column.condition2Nm).Label = lblCondition2.Text
        End With
    End Sub

    ''' <summary>
    ''' Clears all three level buttons, then checks and clicks the stored level: paragraph when 目次項
    ''' is set, else section, else chapter, with chapter also as the default when no flag is set.
    ''' When the index panel is hidden, nothing is checked.
    ''' </summary>
    Private Sub loadIndexItem()
        Const ClassName As String = "uctlVolumeQuestionCount:loadIndexItem:"
        Console.WriteLine(ClassName & Now.ToString)

        rbnParagraph.Checked = False
        rbnSection.Checked = False
        rbnChapter.Checked = False

        If EnableIndex Then
            If _tsConditionData.目次項 Then
                rbnParagraph.Checked = True
                ' PerformClick goes through rbnIndex_Click, which keeps the individual picks for
                ' the stored level and rebuilds the list.
                rbnParagraph.PerformClick()
            ElseIf _tsConditionData.目次節 Then
                rbnSection.Checked = True
                rbnSection.PerformClick()
            ElseIf _tsConditionData.目次章 Then
                rbnChapter.Checked = True
                rbnChapter.PerformClick()
            Else
                rbnChapter.Checked = True
                rbnChapter.PerformClick()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Flags are cumulative: chapter sets only 目次章, section sets 目次章 and 目次節, paragraph sets all
    ''' three. Later blocks overwrite earlier ones, so the deepest matching level wins; with section
    ''' checked the result is 目次章 True, 目次節 True, 目次項 False. With the index hidden the flags are
    ''' left as they were.
    ''' </summary>
    Private Sub saveIndexItem(Optional ByVal snderNm As String = "")
        Const ClassName As String = "uctlVolumeQuestionCount:saveIndexItem:"
        Console.WriteLine(ClassName & Now.ToString)

        With _tsConditionData
            If EnableIndex Then
                '三重ボタンが同時にクリックされた時のことを考えると
                '3項目すべてチェックがあるか 又は sender名がチェックされている時
                If rbnChapter.Checked OrElse rbnChapter.Name.Equals(snderNm) Then
                    .目次章 = True
                    .目次節 = False
                    .目次項 = False
                End If

                If rbnSection.Checked OrElse rbnSection.Name.Equals(snderNm) Then
                    .目次章 = True
                    .目次節 = True
                    .目次項 = False
                End If

                If rbnParagraph.Checked OrElse rbnParagraph.Name.Equals(snderNm) Then
                    .目次章 = True
                    .目次節 = True
                    .目次項 = True
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Lists the narrowing conditions, those not shown as on-screen dropdowns, whose selection is
    ''' mixed, then ConditionData9 judged by 条件使用履歴. Each part starts with a comma and the first
    ''' comma is removed, so ",A,B" becomes "A,B を選択中". An empty result leaves the label empty and
    ''' the detail button without the 選択中 mark.
    ''' </summary>
    Private Sub setConditionSummary()
        Console.WriteLine("uctlVolumeQuestionCount:setConditionSummary:" & Now.ToString)

        Dim sb As New StringBuilder
        Dim ans As String

        sb.Length = 0
        sb.Append(setConditionSummarySub(_tsMiniTest.ConditionData1, _tsConditionData.絞込み条件１))
        sb.Append(setConditionSummarySub(_tsMiniTest.ConditionData2, _tsConditionData.絞込み条件２))
        sb.Append(setConditionSummarySub(_tsMiniTest.ConditionData3, _tsConditionData.絞込み条件３))
        sb.Append(setConditionSummarySub(_tsMiniTest.ConditionData4, _tsConditionData.絞込み条件４))
        sb.Append(setConditionSummarySub(_tsMiniTest.ConditionData5, _tsConditionData.絞込み条件５))
        sb.Append(setConditionSummarySub(_tsMiniTest.ConditionData6, _tsConditionData.絞込み条件６))
        sb.Append(setConditionSummarySub(_tsMiniTest.ConditionData7, _tsConditionData.絞込み条件７))
        sb.Append(setConditionSummarySub(_tsMiniTest.ConditionData8, _tsConditionData.絞込み条件８))
        If _tsMiniTest.ConditionData9 IsNot Nothing AndAlso _tsMiniTest.ConditionData9.Data IsNot Nothing Then
            If Not chkConditionSelectState(_tsConditionData.条件使用履歴) Then
                sb.Append(",").Append(_tsMiniTest.ConditionData9.Name)
            End If
        End If

        If sb.ToString.Length = 0 Then
            ans = String.Empty
        Else
            ans = Replace(sb.ToString, ",", "", 1, 1) & " を選択中"
        End If
        lblConditionSummary.Text = ans
        lblConditionSummary.Visible = True
        lblConditionSummary.Visible = False
        If ans.Length.Equals(0) Then
            btnDetail.Text = "その他の条件"
        Else
            btnDetail.Text = "その他の条件[選択中]"
        End If
    End Sub

    ''' <summary>
    ''' Contributes ",Name" only for a condition that has data, is not an on-screen condition, and
    ''' whose selection is neither all checked nor all unchecked.
    ''' </summary>
    Private Function setConditionSummarySub(ByVal narrowData As ConditionData, ByVal conditionHt As Hashtable) As String
        If narrowData IsNot Nothing AndAlso Not narrowData.IsDispCondition Then
            If narrowData.Data IsNot Nothing Then
                If Not chkConditionSelectState(conditionHt) Then
                    Return "," & narrowData.Name
                End If
            End If
        End If

        Return String.Empty
    End Function

    ''' <summary>
    ''' Single place that writes the total label read by TotalQuestionCount.
    ''' </summary>
    Private Sub setlblTotalCount(ByVal cnt As Integer)
        lblTotalCount.Text = cnt.ToString
    End Sub

    ''' <summary>
    ''' MANY hides the index and INDEX shows it before the stored level is restored; any other mode
    ''' only hides it. The flags are then saved from the button states and the list rebuilt.
    ''' </summary>
    Private Sub setDispMode() Handles Me.setDispModeEvent
        Select Case DispMode
            Case TSConstants.conditionWay_volume.MANY
                EnableIndex = False
                loadIndexItem()
            Case TSConstants.conditionWay_volume.INDEX
                EnableIndex = True
                loadIndexItem()
            Case Else
                EnableIndex = False
        End Select
        hideuctlDetails()
        saveIndexItem()

        setListDataMain()

    End Sub

#End Region

#Region "DataSourceに対する直接操作"

    ''' <summary>
    ''' Builds the question list for one grid row from DataSource: the filter always has the row's
    ''' question type, adds chapter, section and paragraph numbers down to the checked level when
    ''' non-empty, and adds each on-screen condition value. For type 4 at section level with chapter
    ''' 2 and section 3 it reads "問題形式= 4 and 章番号=2 and 節番号=3". The filter and the 問題番号 sort stay
    ''' set on DataSource's default view afterwards.
    ''' </summary>
    Private Function getMondaiData(ByVal rowIndex As Integer) As DataTable
        Dim ans As DataTable
        Dim selectView As DataView
        Dim keisikiBangou As String
        Dim selectValue1 As String
        Dim selectValue2 As String
        Dim paragraphBangou, sectionBangou, chapterBangou As String


        With spdList.ActiveSheet
            keisikiBangou = CStr(.GetValue(rowIndex, column.typeNo))
            chapterBangou = ToStringEx(.GetValue(rowIndex, column.chapter))
            sectionBangou = ToStringEx(.GetValue(rowIndex, column.section))
            paragraphBangou = ToStringEx(.GetValue(rowIndex, column.paragraph))

            If 0 < _uctlDetail1.ConditionNo AndAlso _uctlDetail1.ConditionNo <= 9 Then
                ' Condition number n is read from grid column 12 + n, so 1 reads column 13
                ' (condition1) and 8 reads column 20 (condition8).
                selectValue1 = CStr(.GetValue(rowIndex, 12 + _uctlDetail1.ConditionNo))
            Else
                selectValue1 = String.Empty
            End If
            If 0 < _uctlDetail2.ConditionNo AndAlso _uctlDetail2.ConditionNo <= 9 Then
                selectValue2 = CStr(.GetValue(rowIndex, 12 + _uctlDetail2.ConditionNo))
            Else
                selectValue2 = String.Empty
            End If
        End With

        ans = New DataTable
        selectView = Me.DataSource.DefaultView

        Dim rowFileter As String
        ' Values are appended unquoted, so the filter compares them as numbers.
        rowFileter = "問題形式= " & keisikiBangou

        If EnableIndex Then
            If rbnChapter.Checked OrElse rbnSection.Checked OrElse rbnParagraph.Checked Then
                If 0 <> chapterBangou.Length Then
                    rowFileter = rowFileter & " and 章番号=" & chapterBangou
                End If
            End If
            If rbnSection.Checked OrElse rbnParagraph.Checked Then
                If 0 <> sectionBangou.Length Then
                    rowFileter = rowFileter & " and 節番号=" & sectionBangou
                End If
            End If
            If rbnParagraph.Checked Then
                If 0 <> paragraphBangou.Length Then
                    rowFileter = rowFileter & " and 項番号=" & paragraphBangou
                End If
            End If
        End If

        If 0 < _uctlDetail1.ConditionNo AndAlso _uctlDetail1.ConditionNo <= 9 Then
            If Not 0 = selectValue1.Length Then
                rowFileter = rowFileter & " and 絞込条件" & _uctlDetail1.ConditionNo & " =" & selectValue1
            End If

        End If
        If 0 < _uctlDetail2.ConditionNo AndAlso _uctlDetail2.ConditionNo <= 9 Then
            If Not 0 = selectValue2.Length Then
                rowFileter = rowFileter & " and 絞込条件" & _uctlDetail2.ConditionNo & " =" & selectValue2
            End If

        End If


        selectView.RowFilter = rowFileter
        selectView.Sort = "問題番号"


        With ans
            .Columns.Add("A")
            .Columns.Add("B")
            .Columns.Add("単語", GetType(String))
            .Columns.Add("番号", GetType(String))
            .Columns.Add("useHistory")
            .Columns.Add("問題", GetType(String))
            .Columns.Add("問題番号")
            .Columns.Add("E")
            .Columns.Add("読み上げ文")
            For ii As Integer = 0 To selectView.Count - 1
                ' The first column starts unchecked, useHistory becomes "済" only when the source
                ' value equals 1, and column E starts at 0.
                .Rows.Add(False, Nothing, selectView(ii)("単語"), selectView(ii)("番号"), _
                          IIf(selectView(ii)("useHistory").Equals(1), "済", ""), _
                          selectView(ii)("タグなし問題"), selectView(ii)("問題番号"), 0, selectView(ii)("読み上げ文"))
            Next
        End With

        Return ans
    End Function

#End Region

    ''' <summary>
    ''' Finds which of the eight conditions is shown in on-screen slot 1 or 2 by IsDispCondition and
    ''' DispConditionNo, checking 1 to 8 in order, and returns that slot's stored table; the first
    ''' match wins and no match returns Nothing.
    ''' </summary>
    Private Function getDispCondition(ByVal sellValue As Integer) As Hashtable
        Console.WriteLine("uctlVolumeQuestionCount:getDispCondition:" & Now.ToString)

        If _tsMiniTest.ConditionData1.IsDispCondition Then
            If _tsMiniTest.ConditionData1.DispConditionNo.Equals(sellValue) Then
                Return _tsConditionData.絞込み条件１
            End If
        End If

        If _tsMiniTest.ConditionData2.IsDispCondition Then
            If _tsMiniTest.ConditionData2.DispConditionNo.Equals(sellValue) Then
                Return _tsConditionData.絞込み条件２
            End If
        End If

        If _tsMiniTest.ConditionData3.IsDispCondition Then
            If _tsMiniTest.ConditionData3.DispConditionNo.Equals(sellValue) Then
                Return _tsConditionData.絞込み条件３
            End If
        End If

        If _tsMiniTest.ConditionData4.IsDispCondition Then
            If _tsMiniTest.ConditionData4.DispConditionNo.Equals(sellValue) Then
                Return _tsConditionData.絞込み条件４
            End If
        End If

        If _tsMiniTest.ConditionData5.IsDispCondition Then
            If _tsMiniTest.ConditionData5.DispConditionNo.Equals(sellValue) Then
                Return _tsConditionData.絞込み条件５
            End If
        End If

        If _tsMiniTest.ConditionData6.IsDispCondition Then
            If _tsMiniTest.ConditionData6.DispConditionNo.Equals(sellValue) Then
                Return _tsConditionData.絞込み条件６
            End If
        End If

        If _tsMiniTest.ConditionData7.IsDispCondition Then
            If _tsMiniTest.ConditionData7.DispConditionNo.Equals(sellValue) Then
                Return _tsConditionData.絞込み条件７
            End If
        End If

        If _tsMiniTest.ConditionData8.IsDispCondition Then
            If _tsMiniTest.ConditionData8.DispConditionNo.Equals(sellValue) Then
                Return _tsConditionData.絞込み条件８
            End If
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns True when the table is Nothing, empty, or all its values share one state, and False
    ''' when checked and unchecked values are mixed. A value counts as unchecked only when it equals
    ''' boxed Integer 0. For {a: 1, b: 0} the first entry sets the reference state to checked, the
    ''' second differs, Xor is True, and the function returns False.
    ''' </summary>
    Private Function chkConditionSelectState(ByVal conditionHash As Hashtable) As Boolean
        Console.WriteLine("uctlVolumeQuestionCount:chkConditionSelectState:" & Now.ToString)
        Dim ans As Boolean
        Dim retIsChecked, isChecked As Boolean
        Dim de As DictionaryEntry
        Dim isFirst As Boolean

        ans = False
        isFirst = True
        retIsChecked = True

        If conditionHash Is Nothing Then
            Return True
        End If

        For Each de In conditionHash

            isChecked = CBool(IIf(de.Value.Equals(0), False, True))
            If isFirst Then
                retIsChecked = isChecked
                isFirst = False
            Else
                If retIsChecked Xor isChecked Then
                    ans = True
                    Exit For
                End If
            End If
        Next

        Return Not ans
    End Function

    ''' <summary>
    ''' Returns True when the table is Nothing, empty, or every value equals 0, and stops with False
    ''' at the first non-zero value.
    ''' </summary>
    Private Function isConditionAllUnSelect(ByVal conditionHash As Hashtable) As Boolean
        Console.WriteLine("uctlVolumeQuestionCount:isConditionAllUnSelect:" & Now.ToString)
        Dim ans As Boolean = True
        Dim isChecked As Boolean
        Dim minIsChecked As Boolean = False

        Dim de As DictionaryEntry
        Dim isFirst As Boolean

        ans = True
        isFirst = True

        If conditionHash Is Nothing Then
            Return True
        End If

        For Each de In conditionHash
            isChecked = CBool(IIf(de.Value.Equals(0), False, True))
            If minIsChecked Or isChecked Then
                ans = False
                Exit For
            End If
        Next

        Return ans
    End Function

    ''' <summary>
    ''' Order matters: rows are created by setListDataSub before lstItemNumSetting sets each row's
    ''' maximum, and setKobetuData prunes the picks before lstItemButtonSetting counts them. With no
    ''' DataSource or with 出題数指定方法 NULL the grid is left empty and the total shows 0.
    ''' </summary>
    Private Sub setListDataMain() Handles Me.setDataSourceEvent
        Console.WriteLine("uctlVolumeQuestionCount:setListDataMain:" & Now.ToString)


        lstDispConditionVisibleChange()
        lstIndexVisibleChange()

        With spdList.ActiveSheet
            .RowCount = 0
            setlblTotalCount(0)
            If Me.DataSource Is Nothing Then
                Exit Sub
            End If

            If _tsConditionData.出題数指定方法 = TSConstants.conditionWay_volume.NULL Then
                Exit Sub
            End If

        End With

        setListDataSub()

        lstItemNumSetting()

        setKobetuData()

        lstItemButtonSetting()

        If EnableIndex Then
            lstIndexItemEdit()
        End If
    End Sub

    ''' <summary>
    ''' Refills DTMONDAI from the per-group counts of DataSource sorted by chapter, section,
    ''' paragraph and type, then adds one grid row per DTMONDAI row with its index numbers, type
    ''' name, available count, condition values, on-screen condition names and requested count. The
    ''' total label is set to the sum of the requested counts.
    ''' </summary>
    Private Sub setListDataSub()
        Const ClassName As String = "uctlVolumeQuestionCount:setListDataSub:"
        Console.WriteLine(ClassName & Now.ToString)
        Dim dt As DataTable
        dt = _dsVolume.Tables("DTMONDAI")
        dt.Clear()

        Dim selView As DataView
        selView = New TSMiniTestDataControler().GetShutsudaiCount(Me.DataSource).DefaultView

        selView.RowFilter = ""
        selView.Sort = "章番号,節番号,項番号,問題形式"
        For Ii As Integer = 0 To selView.Count - 1
            Dim newRow As DataRow
            newRow = dt.NewRow
            newRow(0) = selView.Item(Ii)("章番号")
            newRow(1) = selView.Item(Ii)("節番号")
            newRow(2) = selView.Item(Ii)("項番号")
            newRow(3) = selView.Item(Ii)("問題形式")
            newRow(4) = String.Empty '章番号（オリジナル表示）
            newRow(5) = String.Empty '節番号（オリジナル表示）
            newRow(6) = String.Empty '項番号（オリジナル表示）
            newRow(7) = String.Empty '問題形式番号
            newRow(8) = String.Empty '問題名称
            newRow(9) = selView.Item(Ii)("絞込条件1")  '条件番号１
            newRow(10) = selView.Item(Ii)("絞込条件2")  '条件番号2
            newRow(11) = selView.Item(Ii)("絞込条件3")  '条件番号3
            newRow(12) = selView.Item(Ii)("絞込条件4")  '条件番号4
            newRow(13) = selView.Item(Ii)("絞込条件5")  '条件番号5
            newRow(14) = selView.Item(Ii)("絞込条件6")  '条件番号6
            newRow(15) = selView.Item(Ii)("絞込条件7")  '条件番号7
            newRow(16) = selView.Item(Ii)("絞込条件8")  '条件番号8
            newRow(17) = String.Empty '代表１
            newRow(18) = selView.Item(Ii)("Count")     '出題可能数
            newRow(19) = selView.Item(Ii)("出題数")    '出題数
            dt.Rows.Add(newRow)
        Next

        Console.WriteLine("uctlVolumeQuestionCount:setListDataSub:1:" & Now.ToString)

        With spdList.ActiveSheet
            Dim rowCount As Integer = 0
            Dim daihyo1Value, daihyo2Value As Integer
            Dim dh1, dh2 As String
            Dim total As Integer = 0
            Dim shutsudaiCount As Integer


            Dim ht As Hashtable
            ht = _tsConditionData.出題数指定

            For Each r As DataRow In _dsVolume.Tables("DTMONDAI").Rows
                .AddRows(rowCount, 1)

                .SetValue(rowCount, column.chapter, r("章番号"))
                .SetValue(rowCount, column.section, r("節番号"))
                .SetValue(rowCount, column.paragraph, r("項番号"))
                .SetValue(rowCount, column.typeNo, r("問題形式"))
                .SetValue(rowCount, column.countAll, r("count"))

                ' Each relation should give at most one display row; only the first child is used.
                For Each overrideRow As DataRow In r.GetChildRows("DTMONDAI_DTCHAPTER")
                    .SetValue(rowCount, column.chapterNmOrg, overrideRow("表示内容"))
                    Exit For
                Next
                For Each overrideRow As DataRow In r.GetChildRows("DTMONDAI_DTSECTION")
                    .SetValue(rowCount, column.sectionNmOrg, overrideRow("表示内容"))
                    Exit For
                Next
                For Each overrideRow As DataRow In r.GetChildRows("DTMONDAI_DTPARAGRAPH")
                    .SetValue(rowCount, column.paragraphNmOrg, overrideRow("表示内容"))
                    Exit For
                Next
                For Each keisikiRow As DataRow In r.GetChildRows("DTMONDAI_DTKEISIKI")
                    .SetValue(rowCount, column.type, keisikiRow("名前"))
                    Exit For
                Next

                .SetValue(rowCount, column.condition1, r("絞込条件1"))
                .SetValue(rowCount, column.condition2, r("絞込条件2"))
                .SetValue(rowCount, column.condition3, r("絞込条件3"))
                .SetValue(rowCount, column.condition4, r("絞込条件4"))
                .SetValue(rowCount, column.condition5, r("絞込条件5"))
                .SetValue(rowCount, column.condition6, r("絞込条件6"))
                .SetValue(rowCount, column.condition7, r("絞込条件7"))
                .SetValue(rowCount, column.condition8, r("絞込条件8"))
                ' A popup with ConditionNo 0 uses -99 as its value, so the name lookup finds no
                ' entry and the name cell stays empty.
                If _uctlDetail1.ConditionNo.Equals(0) Then
                    daihyo1Value = -99
                Else
                    daihyo1Value = NullToZero(ToStringEx(.GetValue(rowCount, 12 + _uctlDetail1.ConditionNo).ToString))
                End If
                If _uctlDetail2.ConditionNo.Equals(0) Then
                    daihyo2Value = -99
                Else
                    daihyo2Value = NullToZero(ToStringEx(.GetValue(rowCount, 12 + _uctlDetail2.ConditionNo).ToString))
                End If

                dh1 = String.Empty
                If _daihyo1.Contains(daihyo1Value) Then
                    dh1 = CStr(_daihyo1(daihyo1Value))
                End If
                .SetValue(rowCount, column.condition1Nm, dh1)

                dh2 = String.Empty
                If _daihyo2.Contains(daihyo2Value) Then
                    dh2 = CStr(_daihyo2(daihyo2Value))
                End If
                .SetValue(rowCount, column.condition2Nm, dh2)


                shutsudaiCount = CInt(r("出題数"))
                total += shutsudaiCount
                .SetValue(rowCount, column.count, shutsudaiCount)
                rowCount += 1
            Next

            Console.WriteLine("uctlVolumeQuestionCount:setListDataSub:2:" & Now.ToString)
            setlblTotalCount(total)

        End With
    End Sub

    ''' <summary>
    ''' Keeps an individual pick only if its question number is still in DataSource: for picks {3,
    ''' 5} and DataSource questions {3, 4} only 3 survives. Question numbers at or beyond the bit
    ''' array's length are ignored, and bit 0 always ends up False because the copy loop starts at
    ''' 1.
    ''' </summary>
    Private Sub setKobetuData()
        Dim bc As BitArray
        bc = _tsConditionData.個別に設定

        Dim bc2 As New BitArray(bc.Length, False)

        Dim bcOut As New BitArray(bc.Length, False)

        Dim qNo As Integer
        For Each r As DataRow In Me.DataSource.Rows
            qNo = CInt(r("問題番号"))
            If qNo < bc2.Length Then
                bc2.Item(qNo) = True
            End If
        Next

        For ii As Integer = 1 To bc.Length - 1
            bcOut.Item(ii) = bc.Item(ii) And bc2.Item(ii)
        Next

        _tsConditionData.個別に設定 = CType(bcOut.Clone, BitArray)

    End Sub

    ''' <summary>
    ''' Builds a new dataset: index rows with 項番号 "0" and 節番号 "0" go to DTCHAPTER, rows with 項番号 "0"
    ''' and another 節番号 go to DTSECTION, and all others to DTPARAGRAPH, so (2, 1, 0) is a section.
    ''' Question types follow sorted by 番号. An empty index returns before the question types are
    ''' loaded.
    ''' </summary>
    Private Sub makeDs()
        _dsVolume = New TSDSVolumeList
        Dim DtMondai As DataTable
        DtMondai = _dsVolume.Tables("DTMONDAI")
        _tsMiniTest = TSMiniTestFiles.GetInstance

        Dim dtChapter As DataTable
        dtChapter = _dsVolume.Tables("DTCHAPTER")
        Dim dtSection As DataTable
        dtSection = _dsVolume.Tables("DTSECTION")
        Dim dtParagraph As DataTable
        dtParagraph = _dsVolume.Tables("DTPARAGRAPH")


        Dim indexView As DataView
        ' The index table is copied first so that sorting its view leaves the source's default
        ' view alone; the question-type view is sorted in place.
        indexView = _tsMiniTest.IndexData.Data.Copy.DefaultView

        If indexView.Count <= 0 Then
            Console.WriteLine("データ無")
            Return
        End If

        indexView.RowFilter = ""
        indexView.Sort = "章番号,節番号,項番号"
        For ii As Integer = 0 To indexView.Count - 1
            If indexView.Item(ii).Item("項番号").ToString.Equals("0") Then
                If indexView.Item(ii).Item("節番号").ToString.Equals("0") Then
                    dtChapter.ImportRow(indexView.Item(ii).Row)
                Else
                    dtSection.ImportRow(indexView.Item(ii).Row)
                End If
            Else
                dtParagraph.ImportRow(indexView.Item(ii).Row)
            End If
        Next


        Dim dtKeisiki As DataTable
        dtKeisiki = _dsVolume.Tables("DTKEISIKI")

        Dim keisikiView As DataView
        keisikiView = _tsMiniTest.QuestionTypeData.Data.DefaultView

        keisikiView.RowFilter = ""
        keisikiView.Sort = "番号"
        For ii As Integer = 0 To keisikiView.Count - 1
            dtKeisiki.ImportRow(keisikiView.Item(ii).Row)
        Next

    End Sub

    ''' <summary>
    ''' DBNull, Nothing and the empty string all count as empty.
    ''' </summary>
    Private Function IsNearlyEmpty(ByVal o As Object) As Boolean
        If TypeOf (o) Is System.DBNull Then
            Return True
        ElseIf o Is Nothing Then
            Return True
        ElseIf TypeOf (o) Is String AndAlso o.ToString = String.Empty Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Empty values become the empty string so they can be measured and concatenated without a null
    ''' check.
    ''' </summary>
    Private Function ToStringEx(ByVal o As Object) As String
        If IsNearlyEmpty(o) Then
            Return String.Empty
        End If

        Return o.ToString
    End Function

#Region "代表条件用Hashtable生成"

    Private Sub createDaihyoHashtable()
        Dim miniTestData As ConditionData
        _daihyo1 = New Hashtable
        miniTestData = _tsMiniTest.DispConditionData1
        createDaihyoHashtableSub(miniTestData, _daihyo1)

        _daihyo2 = New Hashtable
        miniTestData = _tsMiniTest.DispConditionData2
        createDaihyoHashtableSub(miniTestData, _daihyo2)
    End Sub

    ''' <summary>
    ''' Hashtable.Add throws on a duplicate key, so two value rows sharing the same 番号 stop the
    ''' build.
    ''' </summary>
    Private Sub createDaihyoHashtableSub(ByVal miniTestData As ConditionData, ByRef daihyo As Hashtable)
        Dim dtDaihyo As DataTable


        If miniTestData Is Nothing OrElse miniTestData.Data Is Nothing Then
            Exit Sub
        End If

        dtDaihyo = miniTestData.Data

        For Each dr As DataRow In dtDaihyo.Rows
            daihyo.Add(NullToZero(dr("番号")), ToStringEx(dr("階層1")))
        Next
    End Sub

#End Region

#Region "リスト初期設定"

    ''' <summary>
    ''' Column 10 is countAll, so each row's count cell is limited to 0 up to the questions
    ''' available in that group, e.g. 0 to 7 for a group of 7. The cell type is cloned per row so
    ''' one row's limit does not change the others.
    ''' </summary>
    Private Sub lstItemNumSetting()
        Const ClassName As String = "uctlVolumeQuestionCount:lstItemNumSetting:S:"
        Console.WriteLine(ClassName & Now.ToString)
        Dim maxNum As Integer
        Dim numberCell1, numberCell2 As NumberCellType
        With spdList.ActiveSheet
            For ii As Integer = 0 To .RowCount - 1
                maxNum = CInt(.GetValue(ii, 10))
                numberCell2 = CType(.GetCellType(ii, column.count), NumberCellType)
                numberCell1 = CType(numberCell2.Clone(), NumberCellType)
                numberCell1.MaximumValue = maxNum
                numberCell1.MinimumValue = 0
                .Cells(ii, column.count).CellType = numberCell1
            Next
        End With

        Console.WriteLine("uctlVolumeQuestionCount:lstItemNumSetting:E:" & Now.ToString)
    End Sub

    ''' <summary>
    ''' Button captions are recounted only when any individual picks exist; otherwise every row
    ''' keeps its default caption.
    ''' </summary>
    Private Sub lstItemButtonSetting()
        Const ClassName As String = "uctlVolumeQuestionCount:lstItemButtonSetting:S:"
        Console.WriteLine(ClassName & Now.ToString)
        Dim num As Integer
        With spdList.ActiveSheet
            Me.IsParticulSelect = False
            If _tsConditionData.個別に問題が設定されているか Then
                For ii As Integer = 0 To .RowCount - 1
                    num = getSelectMondaiSuu(ii)
                    lstButtonEdit(ii, num)
                Next
            End If

        End With
        Console.WriteLine("uctlVolumeQuestionCount:lstItemButtonSetting:E:" & Now.ToString)
    End Sub

    ''' <summary>
    ''' Counts how many questions in the row's group have their bit set in 個別に設定; numbers beyond the
    ''' bit array's length are not counted.
    ''' </summary>
    Private Function getSelectMondaiSuu(ByVal rowIndex As Integer) As Integer
        Const ClassName As String = "uctlVolumeQuestionCount:getSelectMondaiSuu:S:"
        Console.WriteLine(ClassName & Now.ToString)

        Dim selectedMondai As DataTable
        Dim qFilter As BitArray

        Dim selectedNum As Integer
        Dim qNo As Integer

        selectedMondai = getMondaiData(rowIndex)
        qFilter = _tsConditionData.個別に設定
        selectedNum = 0
        For Each r As DataRow In selectedMondai.Rows
            qNo = CInt(r("問題番号"))
            If qNo < qFilter.Length Then
                If qFilter(qNo) Then
                    selectedNum += 1
                End If
            End If

        Next

        Console.WriteLine("uctlVolumeQuestionCount:getSelectMondaiSuu:E:" & Now.ToString)
        Return selectedNum
    End Function

    ''' <summary>
    ''' The cell type is cloned per row so the caption changes only this row: a positive count shows
    ''' "n問選択中" and marks IsParticulSelect, zero or less shows "問題を選択".
    ''' </summary>
    Private Sub lstButtonEdit(ByVal rowIndex As Integer, ByVal Num As Integer)
        Dim cellButton, cellButton2 As ButtonCellType
        With spdList.ActiveSheet
            cellButton = CType(.GetCellType(rowIndex, column.button), ButtonCellType)
            cellButton2 = CType(cellButton.Clone, ButtonCellType)
            If 0 < Num Then
                Me.IsParticulSelect = True
                cellButton2.Text = String.Format("{0}問選択中", Num)
            Else
                cellButton2.Text = "問題を選択"
            End If
            .Cells(rowIndex, column.button).CellType = cellButton2
        End With
    End Sub

    Private Sub lstDispConditionVisibleInit()
        With spdList.ActiveSheet
            .Columns(column.condition1Nm).Visible = False
            .Columns(column.condition2Nm).Visible = False
        End With
    End Sub

    ''' <summary>
    ''' A condition name column is shown only when its on-screen condition has at least one non-zero
    ''' value stored.
    ''' </summary>
    Private Sub lstDispConditionVisibleChange()
        Dim ht1Flg, ht2Flg As Boolean
        lstDispConditionVisibleInit()
        ht1Flg = isConditionAllUnSelect(getDispCondition(1))
        ht2Flg = isConditionAllUnSelect(getDispCondition(2))

        With spdList.ActiveSheet
            .Columns(column.condition1Nm).Visible = Not ht1Flg
            .Columns(column.condition2Nm).Visible = Not ht2Flg
        End With

    End Sub

    Private Sub lstIndexVisibleInit()
        With spdList.ActiveSheet
            .Columns(column.chapter).Visible = False
            .Columns(column.section).Visible = False
            .Columns(column.paragraph).Visible = False

            .Columns(column.chapterNm).Visible = False
            .Columns(column.sectionNm).Visible = False
            .Columns(column.paragraphNm).Visible = False
        End With
    End Sub

    ''' <summary>
    ''' The numeric index columns stay hidden; the name columns appear cumulatively, chapter for any
    ''' checked level, section for section or paragraph, paragraph only for paragraph, and none when
    ''' the index panel is hidden.
    ''' </summary>
    Private Sub lstIndexVisibleChange()
        With spdList.ActiveSheet
            lstIndexVisibleInit()

            .Columns(column.chapterNm).Visible = _
                EnableIndex AndAlso (rbnChapter.Checked OrElse rbnSection.Checked OrElse rbnParagraph.Checked)
            .Columns(column.sectionNm).Visible = _
                EnableIndex AndAlso (rbnSection.Checked OrElse rbnParagraph.Checked)
            .Columns(column.paragraphNm).Visible = _
                EnableIndex AndAlso (rbnParagraph.Checked)

        End With
    End Sub

#End Region

    ''' <summary>
    ''' Only the deepest checked level shows number and name, higher levels show the number with a
    ''' dot. At paragraph level with chapter 2, section 3, paragraph 1 named "X", the cells read
    ''' "2.", "3." and "1.X". With no level checked nothing changes.
    ''' </summary>
    Private Sub lstIndexItemEdit()
        Const ClassName As String = "uctlVolumeQuestionCount:lstIndexItemEdit:S:"
        Dim chapter As String
        Dim sectionBangou, chapterBangou As String
        Dim paragraphBangou As String
        Dim paragraph As String
        Dim section As String
        Dim chapterRi, sectionRi, paragraphRi As String

        Console.WriteLine(ClassName & Now.ToString)

        Select Case True
            Case rbnChapter.Checked
                With spdList.ActiveSheet
                    For ii As Integer = 0 To .RowCount - 1
                        chapter = ToStringEx(.GetValue(ii, column.chapter))
                        chapterRi = ToStringEx(.GetValue(ii, column.chapterNmOrg))
                        .SetValue(ii, column.chapterNm, String.Format("{0}.{1}", chapter, chapterRi))
                    Next
                End With
            Case rbnSection.Checked
                With spdList.ActiveSheet
                    For ii As Integer = 0 To .RowCount - 1
                        chapter = ToStringEx(.GetValue(ii, column.chapter))
                        .SetValue(ii, column.chapterNm, String.Format("{0}.", chapter))
                        section = ToStringEx(.GetValue(ii, column.section))
                        sectionRi = ToStringEx(.GetValue(ii, column.sectionNmOrg))
                        .SetValue(ii, column.sectionNm, String.Format("{0}.{1}", section, sectionRi))
                    Next
                End With
            Case rbnParagraph.Checked
                With spdList.ActiveSheet
                    For ii As Integer = 0 To .RowCount - 1
                        chapter = ToStringEx(.GetValue(ii, column.chapter))
                        .SetValue(ii, column.chapterNm, String.Format("{0}.", chapter))
                        section = ToStringEx(.GetValue(ii, column.section))
                        .SetValue(ii, column.sectionNm, String.Format("{0}.", section))
                        paragraph = ToStringEx(.GetValue(ii, column.paragraph))
                        paragraphRi = ToStringEx(.GetValue(ii, column.paragraphNmOrg))
                        .SetValue(ii, column.paragraphNm, String.Format("{0}.{1}", paragraph, paragraphRi))
                    Next
                End With
        End Select

        Console.WriteLine("uctlVolumeQuestionCount:lstIndexItemEdit:E:" & Now.ToString)

    End Sub

    Private Sub loadList()


    End Sub

    ''' <summary>
    ''' Stores each row's count in 出題数指定 under "type,chapter,section,paragraph,cond1,cond2", e.g.
    ''' "4,2,3,1,," with no on-screen conditions. Two rows producing the same key make Hashtable.Add
    ''' throw.
    ''' </summary>
    Private Sub saveList()
        Console.WriteLine("uctlVolumeQuestionCount:saveList:" & Now.ToString)
        Dim ht As Hashtable
        Dim key As String
        Dim daihyo1, daihyo2 As String
        Dim paragraphBangou, sectionBangou, chapterBangou As String
        Dim count As Integer
        ht = New Hashtable
        With spdList.ActiveSheet
            For ii As Integer = 0 To .RowCount - 1
                chapterBangou = .GetValue(ii, column.chapter).ToString
                sectionBangou = .GetValue(ii, column.section).ToString
                paragraphBangou = .GetValue(ii, column.paragraph).ToString

                key = .GetValue(ii, column.typeNo).ToString

                If _uctlDetail1.ConditionNo.Equals(0) Then
                    daihyo1 = String.Empty
                Else
                    daihyo1 = ToStringEx(.GetValue(ii, 12 + _uctlDetail1.ConditionNo).ToString)
                End If

                If _uctlDetail2.ConditionNo.Equals(0) Then
                    daihyo2 = String.Empty
                Else
                    daihyo2 = ToStringEx(.GetValue(ii, 12 + _uctlDetail2.ConditionNo).ToString)
                End If

                count = CInt(.GetValue(ii, column.count))
                key = String.Format("{0},{1},{2},{3},{4},{5}", key, chapterBangou, sectionBangou, paragraphBangou, daihyo1, daihyo2)
                ht.Add(key, count)

            Next

        End With
        _tsConditionData.出題数指定 = CType(ht.Clone, Hashtable)
    End Sub

    ''' <summary>
    ''' Builds the dataset and condition-name tables, then labels, popups, column headers and column
    ''' visibility; the condition headers depend on the popup setup having set the labels. Layout is
    ''' suspended for the whole sequence.
    ''' </summary>
    Public Sub InitForm()
        Const ClassName As String = "uctlVolumeQuestionCount:InitForm:"
        Console.WriteLine(ClassName & Now.ToString)
        Me.SuspendLayout()
        Me.spdList.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        makeDs()
        createDaihyoHashtable()
        initIndexItem()
        inituctlDetail1()
        inituctlDetail2()
        initConditionItem()
        lstIndexVisibleChange()
        lstIndexItemEdit()
        lstDispConditionVisibleChange()

        setConditionSummary()

        Me.spdList.SetCursor(FarPoint.Win.Spread.CursorType.DefaultArrow, Cursors.Default)
        Me.spdList.SetCursor(FarPoint.Win.Spread.CursorType.Cell, Cursors.Default)
        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Restoring the stored level clicks its button, which rebuilds the list; the popups then load
    ''' their stored selections.
    ''' </summary>
    Public Sub LoadCondition()
        Console.WriteLine("uctlVolumeQuestionCount:LoadCondition:" & Now.ToString)
        loadIndexItem()
        loaductlDetail1()
        loaductlDetail2()
        loadList()
    End Sub

    ''' <summary>
    ''' Writes the level flags, both popup selections and all row counts to _tsConditionData.
    ''' </summary>
    Public Sub SaveCondition()
        Console.WriteLine("uctlVolumeQuestionCount:SaveCondition:" & Now.ToString)
        saveIndexItem()
        saveDispConditions()

        saveList()
    End Sub

    ''' <summary>
    ''' Column indexes of the grid: chapter is 0, countAll 10, count 11, button 12 and condition1 to
    ''' condition8 13 to 20, which is why code reads column 10 for the available count and 12 + n
    ''' for condition n.
    ''' </summary>
    Private Enum column As Integer
        chapter
        section
        paragraph
        chapterNm
        sectionNm
        paragraphNm
        typeNo
        type
        condition1Nm
        condition2Nm

        countAll
        count
        button

        condition1
        condition2
        condition3
        condition4
        condition5
        condition6
        condition7
        condition8

        chapterNmOrg
        sectionNmOrg
        paragraphNmOrg
    End Enum

End Class
