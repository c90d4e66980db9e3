Imports Xunit
Imports fenrorex.minoLio
Imports fenrorex.telmeRa

''' <summary>
''' The wizard (frmWizard, its pages and states) as the main window opens it, on the
''' sample book 「サンプル英文法ドリル」 (nine questions: 空所補充 4, 四択 5; 難易度 基本/標準/発展).
''' </summary>
Public Class WizardTests

    ''' <summary>
    ''' NonPublic is included so that Part, Press and the reflective WndProc, BeginEdit and EndEdit
    ''' calls can reach members the wizard and the grid keep private.
    ''' </summary>
    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>A part the wizard keeps to itself: a page, a control on it, the current state.</summary>
    Private Shared Function Part(ByVal o As Object, ByVal ParamArray path() As String) As Object
        ' Each name is resolved on the current object: first as a property, then as a field. A
        ' name that is neither makes GetField return Nothing and the call throws. The result is
        ' typed Object, so callers rely on late binding for members such as Checked or
        ' PerformClick.
        For Each name As String In path
            Dim p As Reflection.PropertyInfo = o.GetType().GetProperty(name, Flags)
            o = If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(name, Flags).GetValue(o))
        Next
        Return o
    End Function

    Private Shared Function Find(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        ' Searches all descendants and takes the first control with that name. Indexing (0) throws
        ' when none is found, so a misspelt name fails the test at once.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Clicks a grid cell as the mouse does (buttons press, check boxes toggle).</summary>
    Private Shared Sub Press(ByVal spd As FarPoint.Win.Spread.FpSpread, ByVal row As Integer, ByVal col As Integer)
        ' The target cell is made active first. Then the grid's non-public Press is invoked by
        ' reflection with the row, the column and the fixed values 0 and 10.
        spd.ActiveSheet.SetActiveCell(row, col)
        spd.GetType().GetMethod("Press", Flags).Invoke(spd, New Object() {row, col, 0, 10})
    End Sub

    ''' <summary>新規: the wizard at the book page with the sample book (テスト, こだわり作成), shown without blocking.</summary>
    Private Shared Function Open() As frmWizard
        ' JumpTab is set before Show, and Show (not ShowDialog) returns at once, so the test keeps
        ' driving the open wizard.
        Dim w As New frmWizard With {.JumpTab = TSConstants.wizardTabIndex.目的選択タブ}
        w.Show()
        Return w
    End Function

    ''' <summary>Book → 次へ → ページ範囲で指定, first row from–to → 次へ.</summary>
    Private Shared Function ThroughPages(ByVal from As String, ByVal [to] As String) As frmWizard
        Dim w As frmWizard = Open()
        ' The first 次へ moves from the book page to the range page, where the page-range controls
        ' live.
        Find(Of Button)(w, "btnNext").PerformClick()
        Part(w, "_uctlRange", "rbnPage").Checked = True
        Dim pages As Object = Part(w, "_uctlRange", "_uctlRangeFromTo3")
        ' The page control is indexed late-bound. Index 1 is the first row for both the start
        ' value and EndNum.
        pages(1) = from
        pages.EndNum(1) = [to]
        ' This 次へ is where the range is checked. With from greater than to, the wizard stays on
        ' the range page, as NextRefusesAPageRangeThatEndsBeforeItStarts expects.
        Find(Of Button)(w, "btnNext").PerformClick()
        Return w
    End Function

    ''' <summary>Book → 次へ → 目次で指定 (all) → 次へ: the volume page, of a new wizard or of one shown at the book page.</summary>
    Private Shared Function ToVolume(Optional ByVal w As frmWizard = Nothing) As frmWizard
        ' Passing an existing wizard lets a wizard already shown through ShowForm be driven from
        ' inside an OnForm handler, as the volume-page test does.
        If w Is Nothing Then w = Open()
        Find(Of Button)(w, "btnNext").PerformClick()
        Part(w, "_uctlRange", "rbnIndex").Checked = True
        ' Select-all on the index tree puts every chapter in range, so the volume page starts from
        ' all nine sample questions.
        Part(w, "_uctlRange", "_uctlRangeTree1", "btnSelectAll").PerformClick()
        Find(Of Button)(w, "btnNext").PerformClick()
        Return w
    End Function

    ''' <summary>… → 総出題数 5 → 次へ: the option page.</summary>
    Private Shared Function ToOption() As frmWizard
        Dim w As frmWizard = ToVolume()
        Part(w, "_uctlVolume", "rbtAll").PerformClick()
        ' 5 is set straight into the total box. It stays under the nine questions available, so 作成
        ' on the option page has a complete condition.
        Part(w, "_uctlVolume", "_uctlVolumeTotalCount", "txtNum").Value = 5
        Find(Of Button)(w, "btnNext").PerformClick()
        Return w
    End Function

    ''' <summary>Book (らくらく作成) → 次へ → the whole range: the easy page.</summary>
    Private Shared Function ToEasy() As frmWizard
        Dim w As frmWizard = Open()
        ' rbnEasy switches the purpose to らくらく作成, which sends 次へ to the easy page instead of the
        ' range page.
        Part(w, "_uctlBook", "rbnEasy").PerformClick()
        Find(Of Button)(w, "btnNext").PerformClick()
        Part(w, "_uctlEasy", "UctlRangeTree1", "btnSelectAll").PerformClick()
        Part(w, "_uctlEasy", "btnRange").PerformClick()
        Return w
    End Function

    <Fact>
    Public Sub EasyCreateFromTheBookPageClosesWithThePreviewStatus()
        EditorData.Install()
        Using m As New Modal(DialogResult.OK), w As frmWizard = ToEasy()
            ' _state's text names the current page state. "[Easy]" confirms that the book page's
            ' 次へ followed the easy path.
            Assert.Equal("[Easy]", Part(w, "_state").ToString)
            Dim easy As Object = Part(w, "_uctlEasy")
            Part(easy, "rbtAll").Checked = True
            Part(easy, "txtTotalNum").Value = 4
            Find(Of Button)(w, "btnMake").PerformClick()
            ' Modal answers every message with OK, so the confirmation is accepted and the wizard
            ' closes itself, which the IsDisposed check relies on.
            Assert.Contains("テストを作成します。よろしいですか？", m.Messages)
            Assert.True(w.IsDisposed)
            Assert.Equal(TSConstants.wizardEndStatus.プレビュー表示, w.RetStatus)
            ' The purpose and the easy-mode total are read back from the shared condition
            ' singleton, not from the wizard, after it has closed.
            Assert.Equal(TSConstants.TestType.Id.ミニテスト_らくらく作成, TSConditionData.GetInstance.目的)
            Assert.Equal(4, TSConditionData.GetInstance.簡単モード総出題数)
        End Using
    End Sub

    <Fact>
    Public Sub TheLastNumberTypedIntoThePatternBoxIsTheOneTheTestIsMadeWith()
        EditorData.Install()
        Using m As New Modal(DialogResult.OK), w As frmWizard = ToEasy()
            Dim easy As Object = Part(w, "_uctlEasy")
            Part(easy, "rbtAll").Checked = True
            Part(easy, "txtTotalNum").Value = 4
            ' as a user types 3, Tab, then 1, Tab into the box: a key (WM_CHAR) into its edit box, then the focus moves on
            Dim edit As TextBox = CType(Part(easy, "txtNum"), Control).Controls.OfType(Of TextBox)().Single()
            ' Two rounds, typing "3" then "1". The assertion at the end expects only the last
            ' committed value.
            For Each typed As Char In "31"
                edit.Focus()
                ' SelectAll makes the typed character replace the previous number instead of
                ' appending to it, so the second round leaves 1 rather than 31.
                edit.SelectAll()
                GetType(Control).GetMethod("WndProc", Flags).Invoke(edit, {Message.Create(edit.Handle, &H102, New IntPtr(AscW(typed)), IntPtr.Zero)})
                ' Moving focus to txtTotalNum stands in for the Tab key: the box loses focus after
                ' each character.
                Part(easy, "txtTotalNum").Focus()
            Next
            Find(Of Button)(w, "btnMake").PerformClick()
            ' クラス数 receives the pattern box's value. 1 means the later entry replaced the earlier
            ' 3.
            Assert.Equal(1, TSConditionData.GetInstance.クラス数)
        End Using
    End Sub

    <Fact>
    Public Sub DetailedRangeVolumeAndOptionCloseWithThePreviewStatusAndComeBackForTheSameBook()
        ' Install returns the data folder, so the saved condition file can be looked for under it.
        Dim appData As String = EditorData.Install()
        Using m As New Modal(DialogResult.OK), w As frmWizard = ToOption()
            Find(Of Button)(w, "btnMake").PerformClick()
            Assert.Equal(TSConstants.wizardEndStatus.プレビュー表示, w.RetStatus)
        End Using
        ' The file sits under the subject, the "0001" and "001" folders and number 2, the same
        ' arguments SaveCondition and LoadCondition take in
        ' TheConditionFileKeepsTheTablesWithTheirKeyTypes.
        Assert.True(IO.File.Exists(IO.Path.Combine(appData, "英語", "0001", "001", "condition_2.xml")))

        Dim ctrl As New TSConditionDataCtrl
        ' initCondition runs between the two wizards. The checks that follow expect the 目次 range
        ' choice, the all-at-once volume choice and the total of 5 from the first wizard in the
        ' reopened one.
        ctrl.initCondition()
        Using m As New Modal(DialogResult.OK), w As frmWizard = Open()
            Find(Of Button)(w, "btnNext").PerformClick()
            Assert.True(CBool(Part(w, "_uctlRange", "rbnIndex").Checked))
            Find(Of Button)(w, "btnNext").PerformClick()
            Assert.True(CBool(Part(w, "_uctlVolume", "rbtAll").Checked))
            Assert.Equal(5, TSConditionData.GetInstance.総出題数)
            ' 戻る and the navigation buttons move between the pages
            Find(Of Button)(w, "btnReturn").PerformClick()
            Assert.Equal("[Range]", Part(w, "_state").ToString)
            Find(Of Button)(w, "btnBook").PerformClick()
            Assert.Equal("[Book]", Part(w, "_state").ToString)
        End Using
    End Sub

    ' The first two rows, clicked one by one or dragged over as one range (row, count pairs).
    <Theory>
    <InlineData(New Integer() {0, 1, 1, 1})>
    <InlineData(New Integer() {0, 2})>
    Public Sub NarrowingByConditionsLowersTheMaximumAndKeepsThePurpose(ByVal selections As Integer())
        EditorData.Install()
        Using m As New Modal(DialogResult.OK), w As frmWizard = ToVolume()
            Part(w, "_uctlVolume", "rbtAll").PerformClick()
            Dim total As Object = Part(w, "_uctlVolume", "_uctlVolumeTotalCount")
            ' 9 is every question of the sample book, because ToVolume selected the whole index.
            Assert.Equal("9", Part(total, "lblTotalCount").Text)
            ' OnForm registers the handler to run when frmVolumeDetail appears. It must be set up
            ' before btnDetail is pressed, because the dialog blocks that click until it closes.
            m.OnForm(Of frmVolumeDetail)(Sub(f)
                                             Find(Of RadioButton)(f, "rbnDetail1").Checked = True
                                             Dim sheet As FarPoint.Win.Spread.SheetView = Find(Of FarPoint.Win.Spread.FpSpread)(f, "spdList").ActiveSheet
                                             ' Clearing first means only the rows listed in the
                                             ' theory data end up selected.
                                             sheet.ClearSelection()
                                             For i As Integer = 0 To selections.Length - 1 Step 2
                                                 ' Each pair is a start row and a row count, with -1
                                                 ' for the columns to select whole rows. {0,1,1,1}
                                                 ' selects rows 0 and 1 separately, and {0,2} selects
                                                 ' them as one range; both must give the same result.
                                                 sheet.AddSelection(selections(i), -1, selections(i + 1), -1)
                                             Next
                                             Find(Of Button)(f, "btnOK").PerformClick()
                                         End Sub)
            Part(total, "btnDetail").PerformClick()
            Dim narrowed As Hashtable = TSConditionData.GetInstance.絞込み条件１
            ' The selected rows come back as 1 under keys 1 and 2, and the third row as 0 under
            ' key 3.
            Assert.Equal(New Object() {1, 1, 0}, New Object() {narrowed(1), narrowed(2), narrowed(3)})
            ' Narrowing leaves 7 of the 9 questions, so the unselected row held 2.
            Assert.Equal("7", Part(total, "lblTotalCount").Text)
            ' The dialog disabled the wizard (under Mono) without unchecking its purpose
            Assert.Equal(TSConstants.TestType.Id.ミニテスト_こだわり作成, Part(w, "_uctlBook").SelectedObject)
        End Using
    End Sub

    ' 目次で指定: two items of one section, after a section of an earlier chapter, are both kept
    ' (the sample 目次 has one section a chapter, so 1.2.0 stands for a second one).
    <Fact>
    Public Sub TheRangeKeepsBothItemsOfASectionThatFollowsAnEarlierChaptersSection()
        EditorData.Install()
        TSCommon.purposeType = TSConstants.TestType.Id.miniTestNomal
        Assert.True(TSMiniTestFiles.GetInstance.LoadFiles(TSConstants.Subject.Id.english, "0001", "001", True))
        With TSConditionData.GetInstance
            .出題範囲指定方法 = TSConstants.conditionWay_range.index
            .目次 = New Hashtable From {{"1.1.0", "0,False"}, {"1.2.0", "1,True"}, {"2.1.1", "1,True"}, {"2.1.2", "1,True"}}
        End With
        Dim kept As DataTable = New TSMiniTestDataControler().NarrowDownToRangesData(TSMiniTestFiles.GetInstance.MondaiData.Data)
        Assert.Equal({6, 7, 8, 9, 10}, kept.AsEnumerable.Select(Function(r) CInt(r("問題番号"))).OrderBy(Function(n) n).ToArray)
    End Sub

    <Fact>
    Public Sub QuestionsPickedOneByOneAreStoredForTheRow()
        EditorData.Install()
        Using m As New Modal(DialogResult.OK), w As frmWizard = ToVolume()
            ' rbtSpread switches the volume page to per-row counts, which brings up the grid with
            ' its count and picking columns.
            Part(w, "_uctlVolume", "rbtSpread").PerformClick()
            Dim spd As FarPoint.Win.Spread.FpSpread = CType(Part(w, "_uctlVolume", "_uctlVolumeQuestionCount", "spdList"), FarPoint.Win.Spread.FpSpread)
            ' Column 11 holds the first row's count. Setting 2 there gives the picking dialog a
            ' number of questions to choose.
            spd.ActiveSheet.SetValue(0, 11, 2)
            Dim listed As Integer = 0
            m.OnForm(Of frmQuestionSelect)(Sub(f)
                                               Dim list As FarPoint.Win.Spread.FpSpread = Find(Of FarPoint.Win.Spread.FpSpread)(f, "spdList")
                                               ' The dialog lists 4 questions for the first row.
                                               ' This is recorded inside the handler, because the
                                               ' dialog is gone once OK is pressed.
                                               listed = list.ActiveSheet.RowCount
                                               ' Press toggles the check boxes of rows 0 and 2,
                                               ' picking two questions out of the four.
                                               Press(list, 0, 0)
                                               Press(list, 2, 0)
                                               Find(Of Button)(f, "btnOK").PerformClick()
                                           End Sub)
            ' Column 12 of the first row is a button cell. Pressing it opens frmQuestionSelect,
            ' which runs the handler registered above.
            Press(spd, 0, 12)
            Assert.Equal(4, listed)
            ' 個別に設定 is a BitArray with one bit per question. Exactly two set bits match the two
            ' rows pressed in the dialog.
            Assert.Equal(2, TSConditionData.GetInstance.個別に設定.Cast(Of Boolean).Count(Function(b) b))
            ' The button cell's text reports how many questions were picked, here 2.
            Assert.Equal("2問選択中", CType(spd.ActiveSheet.GetCellType(0, 12), FarPoint.Win.Spread.CellType.ButtonCellType).Text)
        End Using
    End Sub

    ''' <summary>With the second row's count at other, types 2 into the first row's count cell.</summary>
    Private Shared Sub TypeFirstCount(ByVal spd As FarPoint.Win.Spread.FpSpread, ByVal column As Integer, ByVal other As Integer)
        ' The second row's count is put in place first, so the edited row is judged against a
        ' total that already includes it.
        spd.ActiveSheet.SetValue(1, column, other)
        spd.ActiveSheet.SetActiveCell(0, column)
        ' Messages are pumped after moving the active cell, before editing starts.
        Application.DoEvents()
        ' The value goes through the grid's own BeginEdit, editor text and EndEdit, so the page
        ' reacts to an edit rather than to a plain SetValue.
        spd.GetType().GetMethod("BeginEdit", Flags).Invoke(spd, Nothing)
        spd.EditingControl.Text = "2"
        spd.GetType().GetMethod("EndEdit", Flags).Invoke(spd, New Object() {True})
    End Sub

    ' Counts that already pass the maximum (9 on the volume page, 200 on the easy page): the edited
    ' row gives up what it has, down to 0, and the total shows what is left over.
    <Fact>
    Public Sub AnEditedCountStopsAtZeroWhenTheOtherCountsAlreadyPassTheMaximum()
        EditorData.Install()
        Using m As New Modal(DialogResult.OK), w As frmWizard = ToVolume()
            Part(w, "_uctlVolume", "rbtSpread").PerformClick()
            Dim counts As Object = Part(w, "_uctlVolume", "_uctlVolumeQuestionCount")
            TypeFirstCount(CType(Part(counts, "spdList"), FarPoint.Win.Spread.FpSpread), 11, 12)
            ' The typed 2 is cut to 0 because 12 alone is already over 9.
            Assert.Equal(0, CInt(Part(counts, "spdList").ActiveSheet.GetValue(0, 11)))
            ' The total shows 12 + 0, so the label reports the sum even when it is over the
            ' maximum.
            Assert.Equal("12", Part(counts, "lblTotalCount").Text)
        End Using
        Using m As New Modal(DialogResult.OK), w As frmWizard = ToEasy()
            Dim easy As Object = Part(w, "_uctlEasy")
            Part(easy, "rbtSpread").Checked = True
            ' On the easy page the count column is 3, and 203 is already over its maximum of 200.
            TypeFirstCount(CType(Part(easy, "spdList"), FarPoint.Win.Spread.FpSpread), 3, 203)
            Assert.Equal(0, CInt(Part(easy, "spdList").ActiveSheet.GetValue(0, 3)))
            Assert.Equal("203", Part(easy, "lblTotalCount").Text)
        End Using
    End Sub

    ' The questions picked one by one stay when a change of level is cancelled, and when 条件設定に戻る
    ' opens the wizard again at the volume page, which asks nothing.
    <Fact>
    Public Sub TheWizardOpenedAgainAtTheVolumePageKeepsTheQuestionsPickedOneByOne()
        EditorData.Install()
        ' Modal answers Cancel to any message beginning 個別に指定 and OK to everything else. The
        ' wizard is created without a JumpTab, as the main window does.
        Using m As New Modal(Function(t) If(t.StartsWith("個別に指定"), DialogResult.Cancel, DialogResult.OK)), w As New frmWizard
            ' As in the main window: one wizard, shown at the book page, then at the volume page again
            m.OnForm(Of frmWizard)(Sub(f)
                                       ToVolume(f)
                                       Part(f, "_uctlVolume", "rbtSpread2").PerformClick()
                                       Dim spd As FarPoint.Win.Spread.FpSpread = CType(Part(f, "_uctlVolume", "_uctlVolumeQuestionCount", "spdList"), FarPoint.Win.Spread.FpSpread)
                                       ' A count of 1 in column 11 lets exactly one question be
                                       ' picked in the nested dialog.
                                       spd.ActiveSheet.SetValue(0, 11, 1)
                                       ' This handler is nested, because frmQuestionSelect appears
                                       ' while the outer handler is still running.
                                       m.OnForm(Of frmQuestionSelect)(Sub(d)
                                                                          Press(Find(Of FarPoint.Win.Spread.FpSpread)(d, "spdList"), 0, 0)
                                                                          Find(Of Button)(d, "btnOK").PerformClick()
                                                                      End Sub)
                                       Press(spd, 0, 12)
                                       ' The rbnSection click is answered with Cancel if it asks a
                                       ' 個別に指定 question. The final check that 目次節 is False expects
                                       ' the section choice not to have taken hold.
                                       Part(f, "_uctlVolume", "_uctlVolumeQuestionCount", "rbnSection").PerformClick()
                                       Find(Of Button)(f, "btnNext").PerformClick()
                                       Find(Of Button)(f, "btnMake").PerformClick()
                                   End Sub)
            ' ShowForm returns the end status, which must be the preview status that 作成 sets.
            Assert.Equal(TSConstants.wizardEndStatus.プレビュー表示, w.ShowForm())
            ' The message count is taken before reopening, so the next check can prove that
            ' reopening at the volume page shows no message.
            Dim asked As Integer = m.Messages.Count
            ' The same wizard instance is shown again, this time at the volume page, as 条件設定に戻る
            ' does.
            w.JumpTab = TSConstants.wizardTabIndex.問題数指定タブ
            w.Show()
            Dim list As FarPoint.Win.Spread.FpSpread = CType(Part(w, "_uctlVolume", "_uctlVolumeQuestionCount", "spdList"), FarPoint.Win.Spread.FpSpread)
            Dim picked As String = CType(list.ActiveSheet.GetCellType(0, 12), FarPoint.Win.Spread.CellType.ButtonCellType).Text
            Assert.Equal(asked, m.Messages.Count)
            ' After reopening, the one picked question is still set in 個別に設定 and the button cell
            ' still reports it.
            Assert.Equal(1, TSConditionData.GetInstance.個別に設定.Cast(Of Boolean).Count(Function(b) b))
            Assert.Equal("1問選択中", picked)
            Assert.False(TSConditionData.GetInstance.目次節)
        End Using
    End Sub

    <Fact>
    Public Sub MakeWarnsAndStaysOpenWhileAConditionIsMissing()
        EditorData.Install()
        Using m As New Modal(DialogResult.OK), w As frmWizard = ToOption()
            ' Zeroing the total after the option page is reached leaves the condition incomplete
            ' without going back through the pages.
            TSConditionData.GetInstance.総出題数 = 0
            Find(Of Button)(w, "btnMake").PerformClick()
            Assert.Equal("テスト作成に必要な情報が全て入力されていません。", m.Messages.Single())
            Assert.False(w.IsDisposed)
            ' The status stays キャンセル because 作成 did not go through, and the wizard is not
            ' disposed.
            Assert.Equal(TSConstants.wizardEndStatus.キャンセル, w.RetStatus)
        End Using
    End Sub

    <Fact>
    Public Sub NextRefusesAPageRangeThatEndsBeforeItStarts()
        EditorData.Install()
        ' 15 to 10 ends before it starts, so 次へ is refused with a single message.
        Using m As New Modal(DialogResult.OK), w As frmWizard = ThroughPages("15", "10")
            Assert.Equal("開始値は終了値より小さい値を設定してください。", m.Messages.Single())
            Assert.Equal("[Range]", Part(w, "_state").ToString)
        End Using
    End Sub

    <Fact>
    Public Sub APageRangeInTheFirstRowAloneNarrowsToThosePages()
        EditorData.Install()
        Using m As New Modal(DialogResult.OK), w As frmWizard = ThroughPages("13", "15")
            ' rbtAll shows the all-at-once total for the narrowed range.
            Part(w, "_uctlVolume", "rbtAll").PerformClick()
            ' pages 13–15 hold questions 6–10; the blank rows 2–5 add none
            Assert.Equal("5", Part(w, "_uctlVolume", "_uctlVolumeTotalCount", "lblTotalCount").Text)
        End Using
    End Sub

    <Fact>
    Public Sub ThePrebuiltTestPageListsTheBooksDocumentsWhenTheWizardJumpsToIt()
        EditorData.Install()
        ' As in the main window: the wizard first opens at the book page, then is shown again at another tab
        Using m As New Modal(DialogResult.OK), w As New frmWizard
            ' The first showing is closed at once. It only reproduces the main window's first
            ' opening at the book page before the jump.
            m.OnForm(Of frmWizard)(Sub(f) f.Close())
            ' ShowForm blocks until the handler closes the form.
            w.ShowForm()
            TSCommon.purposeType = TSConstants.TestType.Id.Kisei
            TSConditionData.GetInstance.目的 = TSConstants.TestType.Id.Kisei
            ' The purpose and the jump target are both set before the second showing, which opens
            ' at the Range2 page.
            w.JumpTab = TSConstants.wizardTabIndex.range2
            Dim chapters As New List(Of String)
            m.OnForm(Of frmWizard)(Sub(f)
                                       Dim tree As TreeView = CType(Part(f, "_uctlRange2", "trvIndex"), TreeView)
                                       For Each n As TreeNode In tree.Nodes
                                           ' Each document is recorded as chapter text, node Name
                                           ' and node text. The Name carries the document's file
                                           ' name.
                                           chapters.AddRange(From c As TreeNode In n.Nodes Select n.Text & ":" & c.Name & ":" & c.Text)
                                       Next
                                       Part(f, "_uctlRange2", "btnSelectAll").PerformClick()
                                       ' With both documents selected by select-all, btnOpen
                                       ' refuses, and that refusal is the one message asserted
                                       ' below.
                                       Find(Of Button)(f, "btnOpen").PerformClick()
                                       f.Close()
                                   End Sub)
            w.ShowForm()
            Assert.Equal(New String() {"Lesson 1:lesson1_test.rtf:Lesson 1 確認テスト", "Lesson 2:lesson2_test.rtf:Lesson 2 確認テスト"}, chapters.ToArray())
            Assert.Equal("一度に複数のファイルを開くことはできません。", m.Messages.Single())
            ' The body-text page (Range3) is the same page in its 本文データ state
            Assert.IsType(Of HonbunDataState)(Part(w, "_uctlRange3", "_state"))
        End Using
    End Sub

    ''' <summary>Records the help page each wizard step asks for.</summary>
    Private Class HelpAsked
        Implements IWizardContext
        ''' <summary>
        ''' Only the id passed to OpenHelpWindow is recorded. Every other member of the context does
        ''' nothing, and InputCheck always passes.
        ''' </summary>
        Public Id As String
        Public Sub OpenHelpWindow(ByVal contensId As String) Implements IWizardContext.OpenHelpWindow
            Id = contensId
        End Sub
        Public Sub ChageState(ByVal state As IWizardState) Implements IWizardContext.ChageState : End Sub
        Public Sub ChangeTabPage(ByVal newTabindex As TSConstants.wizardTabIndex) Implements IWizardContext.ChangeTabPage : End Sub
        Public Sub SetExplanation(ByVal Title As String, ByVal Explanation As String) Implements IWizardContext.SetExplanation : End Sub
        Public Sub SetFormCaption(ByVal caption As String) Implements IWizardContext.SetFormCaption : End Sub
        Public Sub SetWizBtnCtrl(ByVal btnVisible As IwizBtnVisble) Implements IWizardContext.SetWizBtnCtrl : End Sub
        Public Sub SetNavBtnTag(ByVal tagList As InavBtnTag) Implements IWizardContext.SetNavBtnTag : End Sub
        Public Sub stepVisibleCtrl(ByVal visibleList As InavBtnVisible) Implements IWizardContext.stepVisibleCtrl : End Sub
        Public Function InputCheck() As Boolean Implements IWizardContext.InputCheck
            Return True
        End Function
        Public Sub ReadMiniTestdata() Implements IWizardContext.ReadMiniTestdata : End Sub
        Public Sub InitMiniTest() Implements IWizardContext.InitMiniTest : End Sub
        Public Sub NarrowDownMiniTestdata() Implements IWizardContext.NarrowDownMiniTestdata : End Sub
        Public Sub EasyPageInit() Implements IWizardContext.EasyPageInit : End Sub
        Public Sub RangePageInit() Implements IWizardContext.RangePageInit : End Sub
        Public Sub VolumePageInit() Implements IWizardContext.VolumePageInit : End Sub
        Public Sub OptionPageInit() Implements IWizardContext.OptionPageInit : End Sub
        Public Sub SetExistingData() Implements IWizardContext.SetExistingData : End Sub
        Public Sub SetSentenceData() Implements IWizardContext.SetSentenceData : End Sub
    End Class

    <Fact>
    Public Sub HelpAsksForThePageOfTheStepAndPurpose()
        Dim asked As New HelpAsked
        ' The helper sets the global purpose before asking the state for help, because the same
        ' state gives different pages for different purposes.
        Dim id = Function(state As IWizardState, purpose As TSConstants.TestType.Id) As String
                     TSCommon.purposeType = purpose
                     state.DoOpenHelp(asked)
                     Return asked.Id
                 End Function
        Assert.Equal("02040101", id(TSWizardBook.GetInstance, TSConstants.TestType.Id.miniTestNomal))
        ' TSWizardEasy is asked twice with different purposes and must give two different ids.
        Assert.Equal("02040201", id(TSWizardEasy.GetInstance, TSConstants.TestType.Id.miniTestEasy))
        Assert.Equal("02080101", id(TSWizardEasy.GetInstance, TSConstants.TestType.Id.longSentenceEasy))
        Assert.Equal("02090201", id(TSWizardRange.GetInstance, TSConstants.TestType.Id.listeningNormal))
        Assert.Equal("02040302", id(TSWizardVolume.GetInstance, TSConstants.TestType.Id.miniTestNomal))
        Assert.Equal("02080203", id(TSWizardOption.GetInstance, TSConstants.TestType.Id.longSentenceNormal))
        Assert.Equal("02040401", id(TSWizardRange2.GetInstance, TSConstants.TestType.Id.Kisei))
        Assert.Equal("02040501", id(TSWizardRange3.GetInstance, TSConstants.TestType.Id.Honbun))
    End Sub

    <Fact>
    Public Sub MakeRangeHtKeepsSavedValuesForKeysStillInTheBookAndDefaultsTheRest()
        ' makeRangeHt is private, so it is reached by reflection with the merged table as its
        ' return value.
        Dim makeRangeHt As Reflection.MethodInfo = GetType(frmWizard).GetMethod("makeRangeHt", Flags)
        Dim dt As New DataTable
        dt.Columns.Add("番号", GetType(Integer))
        dt.Columns.Add("既定値", GetType(Object))
        ' Row 1 has a default of 0, row 2 a default of 3, and row 3 has no default at all
        ' (DBNull).
        dt.Rows.Add(1, 0)
        dt.Rows.Add(2, 3)
        dt.Rows.Add(3, DBNull.Value)
        Using w As New frmWizard
            ' The saved table {1:5, 9:2} is merged with the three rows. Key 1 keeps its saved 5,
            ' key 2 takes its default 3, and key 3 gets 0 for DBNull.
            Dim merged As Hashtable = CType(makeRangeHt.Invoke(w, New Object() {New Hashtable From {{1, 5}, {9, 2}}, dt}), Hashtable)
            Assert.Equal(New Object() {5, 3, 0}, New Object() {merged(1), merged(2), merged(3)})
            ' Key 9 is not a 番号 in the table, so it is dropped.
            Assert.False(merged.ContainsKey(9))
            Dim saved As New Hashtable
            ' With no table, the saved Hashtable instance itself is returned, not a copy.
            Assert.Same(saved, makeRangeHt.Invoke(w, New Object() {saved, Nothing}))
        End Using
    End Sub

    <Fact>
    Public Sub TheConditionFileKeepsTheTablesWithTheirKeyTypes()
        EditorData.Install()
        Dim ctrl As New TSConditionDataCtrl
        ' clearCondition then initCondition start the singleton from a known state before the
        ' values below are set.
        ctrl.clearCondition()
        ctrl.initCondition()
        With TSConditionData.GetInstance
            .出題範囲指定方法 = TSConstants.conditionWay_range.index
            .目次("1.1.1") = "1,True"
            .絞込み条件１ = New Hashtable From {{1, 1}, {2, 0}}
            .個別に設定 = New BitArray(New Boolean() {False, True, False, True})
            .クラス数 = 3
        End With
        Assert.True(ctrl.SaveCondition(TSConstants.Subject.Id.英語, "0001", "001", 2))
        ' initCondition runs between saving and loading, so the values checked afterwards come
        ' from the file.
        ctrl.initCondition()
        Assert.True(ctrl.LoadCondition(TSConstants.Subject.Id.英語, "0001", "001", 2))
        With TSConditionData.GetInstance
            Assert.Equal(TSConstants.conditionWay_range.index, .出題範囲指定方法)
            Assert.Equal("1,True", .目次("1.1.1"))
            ' Looking up the Integer key 2 and getting a boxed Integer 0 shows that both key and
            ' value types survive the file. A string key would not be found and would give
            ' Nothing.
            Assert.Equal(Of Object)(0, .絞込み条件１(2))
            ' 個別に設定 comes back with the same bits in the same order.
            Assert.Equal(New Boolean() {False, True, False, True}, .個別に設定.Cast(Of Boolean).ToArray())
            Assert.Equal(3, .クラス数)
        End With
    End Sub

End Class
