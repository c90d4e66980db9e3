Imports System.Reflection
Imports fenrorex.minoLio
Imports fenrorex.telmeRa
Imports Xunit

''' <summary>
''' The preview editor (frmTestEditor, one uctlEditor per pattern) after 作成, and its jobs:
''' add, swap, edit, delete, comment, drag, zoom, re-create, back to the conditions; and the vertical
''' editor (frmTestEditorVirtical) for 国語.
''' </summary>
Public Class PreviewEditorTests

    ''' <summary>
    ''' Public and non-public instance members alike. Member adds DeclaredOnly to these flags for
    ''' each type as it walks up the base types.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public
    ''' <summary>
    ''' These are values of grid column 0 that mark a row's kind: SyomonNo a question row,
    ''' SyomonAnswer its answer row, DaimonNo a 大問 header and NewPage a page break.
    ''' </summary>
    Private Const SyomonNo As Integer = 5
    Private Const SyomonAnswer As Integer = 7
    Private Const DaimonNo As Integer = 4
    Private Const NewPage As Integer = 23

    ''' <summary>
    ''' The sample book's mini test as the wizard leaves it (こだわり作成, 単元で指定, 総出題数 8, two
    ''' patterns that may share questions), generated and previewed by the MDI. With a Modal, the
    ''' main window first opens its wizard at the book page, as at start, and the Modal closes it.
    ''' A given book changes the book's questions before the test is made.
    ''' </summary>
    Private Shared Function Preview(Optional ByVal subject As TSConstants.Subject.Id = TSConstants.Subject.Id.英語, Optional ByVal start As Modal = Nothing, Optional ByVal book As Action(Of DataTable) = Nothing) As frmMainMDI
        ' A 国語 subject installs the 国語社会 edition data; any other subject installs the 英語 edition.
        EditorData.Install(If(subject = TSConstants.Subject.Id.国語, TSConstants.Edition.Id.国語社会, TSConstants.Edition.Id.英語))
        TSPageSetting.GetInstance.ReadCondition(TSConstants.SettingFilePathType.印刷設定)
        TSCommonSetting.GetInstance.ReadCondition(TSConstants.CommonSettingFilePathType.利用者設定)
        Dim mdi As New frmMainMDI
        ' The Load and Shown handlers are removed before Show, so showing the form does not run
        ' them. The wizard opens below only when start is given.
        RemoveHandler mdi.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), mdi, "frmMainMDI_Load"), EventHandler)
        RemoveHandler mdi.Shown, CType([Delegate].CreateDelegate(GetType(EventHandler), mdi, "frmMainMDI_Shown"), EventHandler)
        mdi.Show()
        If start IsNot Nothing Then
            ' A new frmWizard is set into the private _wizard property, and the Modal's action
            ' closes it when ShowWizard shows it.
            GetType(frmMainMDI).GetProperty("_wizard", Flags).SetValue(mdi, New frmWizard)
            start.OnForm(Of frmWizard)(Sub(w) w.Close())
            mdi.ShowWizard()
        End If
        TSCommon.purposeType = TSConstants.TestType.Id.単語_ミニテスト
        Dim cond As TSConditionData = TSConditionData.GetInstance
        cond.科目 = subject
        cond.書籍コード = "0001"
        cond.書籍バージョン = "001"
        cond.書籍インストール先 = TSConstants.runMode.インストール状況
        cond.目的 = TSConstants.TestType.Id.単語_ミニテスト
        Assert.True(TSMiniTestFiles.GetInstance.LoadFiles(subject, "0001", "001", True))
        ' book edits the loaded question table in place, before initCondition runs and before the
        ' test is made, so the generated test sees the change.
        If book IsNot Nothing Then book(TSMiniTestFiles.GetInstance.MondaiData.Data)
        ' initCondition runs before the fields below are set, so those fields keep the test's
        ' values.
        Call New TSConditionDataCtrl().initCondition()
        cond.出題範囲指定方法 = TSConstants.conditionWay_range.範囲1指定
        cond.出題数指定方法 = TSConstants.conditionWay_volume.All
        ' 国語 asks for 6 questions and any other subject for 8. There are two classes, each
        ' previewed as its own pattern, and questions may repeat between them.
        cond.総出題数 = If(subject = TSConstants.Subject.Id.国語, 6, 8)
        cond.クラス数 = 2
        cond.テスト間の重複 = True
        ' ShowNewPreview must succeed. The returned MDI holds the editor that the tests read.
        Assert.True(mdi.ShowNewPreview())
        Return mdi
    End Function

    ''' <summary>
    ''' Searches the object's own type first, then each base type, for a declared property and then
    ''' a field of that name. DeclaredOnly finds private members that base types declare. If nothing
    ''' matches up to Object, t becomes Nothing and the next GetProperty call throws.
    ''' </summary>
    Private Shared Function Member(ByVal obj As Object, ByVal name As String) As Object
        Dim t As Type = obj.GetType()
        Do
            Dim p As PropertyInfo = t.GetProperty(name, Flags Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(obj)
            Dim f As FieldInfo = t.GetField(name, Flags Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(obj)
            t = t.BaseType
        Loop
    End Function

    ''' <summary>
    ''' Invokes a non-public uctlEditor method by name, such as a grid event handler, with the given
    ''' arguments.
    ''' </summary>
    Private Shared Sub [Call](ByVal obj As Object, ByVal name As String, ByVal ParamArray args As Object())
        GetType(uctlEditor).GetMethod(name, Flags).Invoke(obj, args)
    End Sub

    Private Shared Function Editor(ByVal mdi As frmMainMDI, ByVal pattern As Integer) As uctlEditor
        ' _uctlEditor is indexed by pattern number, so Editor(mdi, 1) is element 1 of the array.
        Return CType(Member(Member(mdi, "_editor"), "_uctlEditor"), uctlEditor())(pattern)
    End Function

    Private Shared Function Grid(ByVal ed As uctlEditor) As DataGridView
        Return CType(Member(ed, "dgvEditor"), DataGridView)
    End Function

    ''' <summary>The row of a question (or, with type DaimonNo, of a 大問 header) in the grid.</summary>
    Private Shared Function RowOf(ByVal ed As uctlEditor, ByVal mondaiNo As Integer, Optional ByVal type As Integer = SyomonNo) As Integer
        ' Column 0 holds the row kind. The number is read from column 6 on question rows and from
        ' column 9 on other kinds. First throws if no row matches.
        Return Grid(ed).Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells(0).Value = type AndAlso CInt(r.Cells(If(type = SyomonNo, 6, 9)).Value) = mondaiNo).Index
    End Function

    ''' <summary>A left click on a grid row, as the user opens the edit menu.</summary>
    Private Shared Sub Click(ByVal ed As uctlEditor, ByVal row As Integer)
        ' The click point is 5 pixels right and 2 down from the top-left corner of the row's
        ' column 3 cell, so it falls inside that cell.
        Dim rect As Rectangle = Grid(ed).GetCellDisplayRectangle(3, row, False)
        ' The MouseDown handler is called directly, with the grid as sender and one left click.
        [Call](ed, "dgvEditor_MouseDown", Grid(ed), New MouseEventArgs(MouseButtons.Left, 1, rect.X + 5, rect.Y + 2, 0))
    End Sub

    Private Shared Sub MenuClick(ByVal ed As uctlEditor, ByVal name As String)
        ' The button is found anywhere inside the editor's edit-menu control. Single fails unless
        ' exactly one button has that name.
        CType(CType(Member(ed, "uctlEditMenu"), Control).Controls.Find(name, True).Single(), Button).PerformClick()
    End Sub

    ''' <summary>問題番号 of a pattern in display order (大問, 小問).</summary>
    Private Shared Function Order(ByVal ed As uctlEditor) As List(Of Integer)
        ' An empty filter returns every row, sorted by 大問番号 and then 小問番号.
        Return ed.Syomon_dt.Select("", "大問番号, 小問番号").Select(Function(r) CInt(r("問題番号"))).ToList()
    End Function

    Private Shared Function Find(ByVal f As Form, ByVal name As String) As Control
        Return f.Controls.Find(name, True).Single()
    End Function

    Private Shared Function Tool(ByVal mdi As frmMainMDI, ByVal name As String) As ToolStripItem
        Return CType(Member(mdi, name), ToolStripItem)
    End Function

    ''' <summary>A question of the pattern in the same 大問 as a question of the book that the pattern lacks (the candidate of 追加/入れ替え).</summary>
    Private Shared Function Missing(ByVal ed As uctlEditor, ByRef sameDaimon As Integer) As Integer
        Dim used As List(Of Integer) = Order(ed)
        ' Takes the first book question that is not in the pattern. First throws if the pattern
        ' already holds every question of the book.
        Dim lacking As DataRow = TSMiniTestFiles.GetInstance.MondaiData.Data.Select().First(Function(r) Not used.Contains(CInt(r("問題番号"))))
        ' sameDaimon is a pattern question whose 設問形式番号 equals the missing question's 問題指示文.
        ' Clicking it therefore targets the 大問 where the missing question belongs.
        sameDaimon = ed.Syomon_dt.Select().First(Function(r) r("設問形式番号").ToString = lacking("問題指示文").ToString)("問題番号")
        Return CInt(lacking("問題番号"))
    End Function

    ' The question image drops an underline nested in another; the text after it keeps its own.
    <Fact>
    Public Sub ANestedUnderlineFollowedByTwoMoreIsCleanedForTheQuestionImage()
        ' RemoveTag runs on a task with a 5-second wait, so a call that never ends fails the test
        ' instead of hanging it.
        Dim cleaned As Task(Of String) = Task.Run(Function() New TSRemoveTag("<U>", "</U>").RemoveTag("<U>a<U>b</U>c</U>d<U>e</U>f<U>g</U>"))
        Assert.True(cleaned.Wait(5000))
        ' The inner pair around b is dropped, leaving abc in one pair. The separate pairs around e
        ' and g are kept.
        Assert.Equal("<U>abc</U>d<U>e</U>f<U>g</U>", cleaned.Result)
    End Sub

    <Fact>
    Public Sub CreatePreviewsOneTabPerPatternWithTheChosenQuestions()
        Using m As New Modal
            Dim mdi As frmMainMDI = Preview()
            Dim tabs As TabControl = CType(Member(Member(mdi, "_editor"), "tabTest"), TabControl)
            ' クラス数 2 gives two tabs, one for each pattern.
            Assert.Equal({"パターン1", "パターン2"}, tabs.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
            For p As Integer = 1 To 2
                ' Each pattern has all eight questions in its table and eight question rows in its
                ' grid.
                Assert.Equal(8, Editor(mdi, p).Syomon_dt.Rows.Count)
                Assert.Equal(8, Grid(Editor(mdi, p)).Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Cells(0).Value = SyomonNo))
            Next
            ' Renew is enabled once a preview is open.
            Assert.True(Tool(mdi, "RenewToolStripButton").Enabled)
            Assert.Empty(m.Messages)
            mdi.Dispose()
        End Using
    End Sub

    ' Under one instruction, the 空所補充 questions show an answer blank and the 四択 ones none.
    <Fact>
    Public Sub EachAnswerRowShowsTheBlankOfItsOwnQuestion()
        Using m As New Modal
            ' Every book question gets 問題指示文 1, which puts all of them under the same instruction.
            Dim mdi As frmMainMDI = Preview(book:=Sub(questions)
                                                      For Each r As DataRow In questions.Rows
                                                          r("問題指示文") = 1
                                                      Next
                                                  End Sub)
            Dim answers As List(Of DataGridViewRow) = Grid(Editor(mdi, 1)).Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells(0).Value = SyomonAnswer).ToList()
            ' Column 12 must be zero on some answer rows and non-zero on others, so both kinds of
            ' question are present.
            Assert.Contains(answers, Function(r) CInt(r.Cells(12).Value) = 0)
            Assert.Contains(answers, Function(r) CInt(r.Cells(12).Value) <> 0)
            For Each row As DataGridViewRow In answers
                Dim img As Bitmap = CType(row.Cells(3).Value, Bitmap)
                ' An image counts as drawn if any pixel is visible and darker than half
                ' brightness. It must be drawn exactly when column 12 is non-zero.
                Dim drawn As Boolean = Enumerable.Range(0, img.Width).Any(Function(x) Enumerable.Range(0, img.Height).Any(Function(y) img.GetPixel(x, y).A > 0 AndAlso img.GetPixel(x, y).GetBrightness() < 0.5F))
                Assert.Equal(CInt(row.Cells(12).Value) <> 0, drawn)
            Next
            mdi.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub AddPutsThePickedQuestionIntoTheClickedDaimon()
        Using m As New Modal
            Dim mdi As frmMainMDI = Preview()
            Dim ed As uctlEditor = Editor(mdi, 1)
            ' Missing sets this through ByRef to a question of the 大問 where the missing question
            ' belongs.
            Dim clicked As Integer
            Dim added As Integer = Missing(ed, clicked)
            ' The selection dialog must list exactly one candidate, the question the pattern
            ' lacks. The action selects it and presses OK.
            m.OnForm(Of frmQuestionSelect2)(Sub(d)
                                                Dim list As DataGridView = CType(Find(d, "dgvList"), DataGridView)
                                                Assert.Equal(1, list.Rows.Count)
                                                list.Rows(0).Selected = True
                                                CType(Find(d, "btnOK"), Button).PerformClick()
                                            End Sub)
            ' The click opens the edit menu on that question, and its add button opens the dialog
            ' handled above.
            Click(ed, RowOf(ed, clicked))
            MenuClick(ed, "btnAdd")
            ' The eight questions plus the added one make nine.
            Assert.Equal(9, Order(ed).Count)
            Dim row As DataRow = ed.Syomon_dt.Select("問題番号 = " & added).Single()
            ' The added question takes the 大問番号 of the clicked question.
            Assert.Equal(ed.Syomon_dt.Select("問題番号 = " & clicked).Single()("大問番号"), row("大問番号"))
            Assert.True(RowOf(ed, added) > 0)           ' and it stands in the grid
            mdi.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub SwapReplacesTheClickedQuestion()
        Using m As New Modal
            Dim mdi As frmMainMDI = Preview()
            ' Selecting the second tab makes pattern 2 the current pattern before its editor is
            ' used.
            CType(Member(Member(mdi, "_editor"), "tabTest"), TabControl).SelectedIndex = 1
            Dim ed As uctlEditor = Editor(mdi, 2)
            Dim clicked As Integer
            Dim swapped As Integer = Missing(ed, clicked)
            ' The clicked question's index in display order, where the replacement must appear.
            Dim position As Integer = Order(ed).IndexOf(clicked)
            m.OnForm(Of frmQuestionSelect2)(Sub(d)
                                                CType(Find(d, "dgvList"), DataGridView).Rows(0).Selected = True
                                                CType(Find(d, "btnOK"), Button).PerformClick()
                                            End Sub)
            Click(ed, RowOf(ed, clicked))
            MenuClick(ed, "btnSwich")
            ' The replacement takes the clicked question's index, the clicked question is gone,
            ' and there are still eight questions.
            Assert.Equal(swapped, Order(ed)(position))
            Assert.DoesNotContain(clicked, Order(ed))
            Assert.Equal(8, Order(ed).Count)
            mdi.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub EditQuestionChangesTheTextAndMarksTheQuestionEdited()
        Using m As New Modal
            Dim mdi As frmMainMDI = Preview()
            Dim ed As uctlEditor = Editor(mdi, 1)
            ' The first question in display order is the one edited.
            Dim target As Integer = Order(ed)(0)
            m.OnForm(Of frmEditQuestion)(Sub(d)
                                             ' Only the text after the edit is typed in; OK then
                                             ' applies it.
                                             Find(d, "txtQuestionAfter").Text = "Edited (　　　) question."
                                             CType(Find(d, "btnOK"), Button).PerformClick()
                                         End Sub)
            Click(ed, RowOf(ed, target))
            MenuClick(ed, "btnEditQuestion")
            Dim row As DataRow = ed.Syomon_dt.Select("問題番号 = " & target).Single()
            Assert.Equal("Edited (　　　) question.", row("問題"))
            ' 編集フラグ is set to 1 on the edited question.
            Assert.Equal(1, CInt(row("編集フラグ")))
            ' the edit mark stands beside the question
            Assert.NotNull(Grid(ed).Rows(RowOf(ed, target)).Cells(2).Value)
            mdi.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub DeleteAsksAndRemovesTheClickedQuestion()
        ' Modal answers OK to the confirmation, so the delete goes ahead.
        Using m As New Modal(DialogResult.OK)
            Dim mdi As frmMainMDI = Preview()
            Dim ed As uctlEditor = Editor(mdi, 1)
            Dim target As Integer = Order(ed)(1)
            Click(ed, RowOf(ed, target))
            MenuClick(ed, "btnDelete")
            ' Exactly one box must appear, and it is the delete confirmation.
            Assert.StartsWith("選択した問題を削除します。", m.Messages.Single())
            Assert.DoesNotContain(target, Order(ed))
            ' Seven question rows remain in the grid out of the eight.
            Assert.Equal(7, Grid(ed).Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Cells(0).Value = SyomonNo))
            mdi.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub CommentEditChangesTheDaimonInstructionAndTheClassLine()
        Using m As New Modal
            Dim mdi As frmMainMDI = Preview()
            Dim ed As uctlEditor = Editor(mdi, 1)
            m.OnForm(Of frmEditComment)(Sub(d)
                                            Find(d, "txtComment").Text = "新しい指示文"
                                            CType(Find(d, "btnOK"), Button).PerformClick()
                                        End Sub)
            ' Clicking the header row of 大問 1 makes the comment edit apply to that 大問's
            ' instruction, and its 編集フラグ becomes 1.
            Click(ed, RowOf(ed, 1, DaimonNo))
            MenuClick(ed, "btnEditComment")
            Dim daimon As DataRow = ed.Daimon_dt.Select("大問番号 = 1").Single()
            Assert.Equal("新しい指示文", daimon("問題指示文"))
            Assert.Equal(1, CInt(daimon("編集フラグ")))

            m.OnForm(Of frmEditComment)(Sub(d)
                                            Find(d, "txtComment").Text = "1年A組"
                                            CType(Find(d, "btnOK"), Button).PerformClick()
                                        End Sub)
            ' The first row of kind 3 is the class line, and editing it sets the class name.
            Click(ed, Grid(ed).Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value = 3).Index)
            MenuClick(ed, "btnEditComment")
            Assert.Equal("1年A組", ed.ClassName)
            ' The new name also reaches frmTestEditor's ClassName for pattern 1.
            Assert.Equal("1年A組", CType(Member(mdi, "_editor"), frmTestEditor).ClassName(1))
            mdi.Dispose()
        End Using
    End Sub

    ''' <summary>Press on a question's row, the drag enters the grid over another row, drop.</summary>
    Private Shared Sub Drag(ByVal ed As uctlEditor, ByVal fromRow As Integer, ByVal toRow As Integer)
        Dim dgv As DataGridView = Grid(ed)
        ' The source row is pressed first, the way a real drag starts.
        Click(ed, fromRow)
        Dim rect As Rectangle = dgv.GetCellDisplayRectangle(3, toRow, False)
        ' DragEventArgs takes screen coordinates, so the point inside the target cell is converted
        ' with PointToScreen.
        Dim screen As Point = dgv.PointToScreen(New Point(rect.X + 5, rect.Y + 2))
        ' The data object carries the source row index, and Move is both the allowed and the
        ' chosen effect.
        Dim e As New DragEventArgs(New DataObject(fromRow), 0, screen.X, screen.Y, DragDropEffects.Move, DragDropEffects.Move)
        ' The three handlers run in the order a drag raises them, all with the same arguments.
        [Call](ed, "dgvEditor_DragEnter", dgv, e)
        [Call](ed, "dgvEditor_DragOver", dgv, e)
        [Call](ed, "dgvEditor_DragDrop", dgv, e)
    End Sub

    <Fact>
    Public Sub DragMovesAQuestionWithinItsDaimonOnly()
        Using m As New Modal
            Dim mdi As frmMainMDI = Preview()
            Dim ed As uctlEditor = Editor(mdi, 1)
            ' Question numbers of 大問 1 in 小問 order, and the first question of 大問 2.
            Dim first As List(Of Integer) = ed.Syomon_dt.Select("大問番号 = 1", "小問番号").Select(Function(r) CInt(r("問題番号"))).ToList()
            Dim other As Integer = CInt(ed.Syomon_dt.Select("大問番号 = 2", "小問番号")(0)("問題番号"))
            ' down onto the next question: the two change places
            Drag(ed, RowOf(ed, first(0)), RowOf(ed, first(1)))
            Dim moved As List(Of Integer) = ed.Syomon_dt.Select("大問番号 = 1", "小問番号").Select(Function(r) CInt(r("問題番号"))).ToList()
            ' Only the first two positions change; from the third position on, the order stays the
            ' same.
            Assert.Equal(first(1), moved(0))
            Assert.Equal(first(0), moved(1))
            Assert.Equal(first.Skip(2), moved.Skip(2))
            ' onto a question of another 大問: nothing moves
            Dim before As List(Of Integer) = Order(ed)
            Drag(ed, RowOf(ed, moved(0)), RowOf(ed, other))
            ' The full display order is unchanged after the drag across 大問.
            Assert.Equal(before, Order(ed))
            mdi.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub ZoomFromTheMenuAndTheToolbarScalesTheSelectedPattern()
        Using m As New Modal
            Dim mdi As frmMainMDI = Preview()
            Dim ed As uctlEditor = Editor(mdi, 1)
            Dim width As Integer = Grid(ed).Width
            ' The 50% menu item halves ZoomRatio, the grid width follows to within 2 pixels, and
            ' the toolbar's matching item is checked.
            Tool(mdi, "Zoom50ToolStripMenuItem").PerformClick()
            Assert.Equal(0.5F, ed.ZoomRatio)
            Assert.InRange(Grid(ed).Width, width \ 2 - 2, width \ 2 + 2)
            Assert.True(CType(Tool(mdi, "Zoom50ToolStripMenuItem2"), ToolStripMenuItem).Checked)
            ' The toolbar's 200% item sets the ratio to 2 and the width to double, within 4
            ' pixels. Pattern 2 stays at 1.0.
            Tool(mdi, "Zoom200ToolStripMenuItem2").PerformClick()
            Assert.Equal(2.0F, ed.ZoomRatio)
            Assert.InRange(Grid(ed).Width, width * 2 - 4, width * 2 + 4)
            Assert.Equal(1.0F, Editor(mdi, 2).ZoomRatio)
            ' the marks follow the tab
            CType(Member(Member(mdi, "_editor"), "tabTest"), TabControl).SelectedIndex = 1
            ' Pattern 2 was never zoomed, so its 100% item is the checked one.
            Assert.True(CType(Tool(mdi, "Zoom100ToolStripMenuItem"), ToolStripMenuItem).Checked)
            mdi.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub RenewAsksAndMakesANewTestWithTheSameConditions()
        ' Modal answers OK to the renewal question.
        Using m As New Modal(DialogResult.OK)
            Dim mdi As frmMainMDI = Preview()
            Dim old As frmTestEditor = CType(Member(mdi, "_editor"), frmTestEditor)
            Tool(mdi, "RenewToolStripButton").PerformClick()
            Assert.Equal("表示中のテストを閉じ、再作成しますか？", m.Messages.Single())
            ' The old editor is disposed and replaced by a new one, whose pattern 2 again has
            ' eight questions.
            Assert.True(old.IsDisposed)
            Assert.NotSame(old, Member(mdi, "_editor"))
            Assert.Equal(8, Editor(mdi, 2).Syomon_dt.Rows.Count)
            mdi.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub GoBackClosesThePreviewAndOpensTheWizardAtThePurposesPage()
        Using m As New Modal(DialogResult.OK)
            ' Passing m makes Preview open the wizard once at start, and Modal closes it.
            Dim mdi As frmMainMDI = Preview(start:=m)
            Dim old As frmTestEditor = CType(Member(mdi, "_editor"), frmTestEditor)
            ' Both start at values the assertions reject, so the test passes only if the wizard
            ' action ran.
            Dim page As TSConstants.wizardTabIndex = -1
            Dim volumeShown As Boolean = False
            m.OnForm(Of frmWizard)(Sub(w)
                                       page = w.JumpTab
                                       volumeShown = Find(w, "_uctlVolume").Visible
                                       w.Close()
                                   End Sub)
            Tool(mdi, "GoBackToolStripButton").PerformClick()
            ' The first message box is the confirmation to leave the preview.
            Assert.StartsWith("プレビュー画面を終了し、条件設定に戻ります。", m.Messages(0))
            Assert.True(old.IsDisposed)
            ' The wizard reopens on the 問題数指定 tab, with its volume control visible.
            Assert.Equal(TSConstants.wizardTabIndex.問題数指定タブ, page)
            Assert.True(volumeShown)
            mdi.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub APageBreakFallsBetweenQuestionsAndFlagsTheLastQuestionOfThePage()
        Using m As New Modal
            Dim mdi As frmMainMDI = Preview()
            Dim ed As uctlEditor = Editor(mdi, 1)
            Dim rows As List(Of DataGridViewRow) = Grid(ed).Rows.Cast(Of DataGridViewRow).ToList()
            ' Indexes of every page-break row; with eight questions at least one must exist.
            Dim breaks As List(Of Integer) = rows.Where(Function(r) r.Cells(0).Value = NewPage).Select(Function(r) r.Index).ToList()
            Assert.NotEmpty(breaks)
            For Each b As Integer In breaks
                ' the question before the break ends on its answer row; the next page starts with a question or a header
                Dim before As DataGridViewRow = rows.Take(b).Last(Function(r) r.Cells(0).Value < 20)
                Dim after As DataGridViewRow = rows.Skip(b).First(Function(r) r.Cells(0).Value < 20)
                Assert.NotEqual(SyomonNo, CInt(before.Cells(0).Value))
                Assert.True({1, 3, DaimonNo, SyomonNo, 10}.Contains(CInt(after.Cells(0).Value)))
            Next
            ' Questions whose 改ページフラグ is 1; at least one must exist.
            Dim flagged As List(Of Integer) = ed.Syomon_dt.Select("改ページフラグ = 1").Select(Function(r) CInt(r("問題番号"))).ToList()
            Assert.NotEmpty(flagged)
            For Each no As Integer In flagged
                ' After such a question, the first row that is a question, a page break or kind 10
                ' must be the page break.
                Dim next1 As DataGridViewRow = rows.Skip(RowOf(ed, no) + 1).First(Function(r) r.Cells(0).Value = SyomonNo OrElse r.Cells(0).Value = NewPage OrElse r.Cells(0).Value = 10)
                Assert.Equal(NewPage, CInt(next1.Cells(0).Value))
            Next
            mdi.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub AQuestionAlsoInTheOtherPatternIsMarked()
        Using m As New Modal
            Dim mdi As frmMainMDI = Preview()
            Dim ed As uctlEditor = Editor(mdi, 1)
            ' The display order of pattern 2, compared against pattern 1.
            Dim other As List(Of Integer) = Order(Editor(mdi, 2))
            For Each no As Integer In Order(ed)
                ' A value in column 2 is the mark. It must be set exactly when the question is
                ' also in pattern 2.
                Dim marked As Boolean = Grid(ed).Rows(RowOf(ed, no)).Cells(2).Value IsNot Nothing
                Assert.Equal(other.Contains(no), marked)
            Next
            mdi.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub JapaneseOpensTheVerticalEditorWhoseTabsAndCloseReachTheMainWindow()
        Using m As New Modal
            Dim mdi As frmMainMDI = Preview(TSConstants.Subject.Id.国語)
            ' For 国語 no horizontal editor is created; the vertical editor holds the patterns.
            Assert.Null(Member(mdi, "_editor"))
            Dim vertical As frmTestEditorVirtical = CType(Member(mdi, "_editorVirtical"), frmTestEditorVirtical)
            Dim editors As uctlEditorVirtical() = CType(Member(vertical, "_uctlEditor"), uctlEditorVirtical())
            ' The editor array has three elements, and pattern 2 holds the six questions asked.
            Assert.Equal(3, editors.Length)
            Assert.Equal(6, editors(2).Syomon_dt.Rows.Count)
            Assert.Empty(m.Messages)
            ' The first tab is selected, so the 75% item scales pattern 1's editor.
            Tool(mdi, "Zoom75ToolStripMenuItem").PerformClick()
            Assert.Equal(0.75F, editors(1).ZoomRatio)
            CType(Member(vertical, "tabTest"), TabControl).SelectedIndex = 1
            Assert.True(CType(Tool(mdi, "Zoom100ToolStripMenuItem"), ToolStripMenuItem).Checked)
            ' Closing the vertical editor disposes it and disables Renew in the main window.
            vertical.Close()
            Assert.True(vertical.IsDisposed)
            Assert.False(Tool(mdi, "RenewToolStripButton").Enabled)
            mdi.Dispose()
        End Using
    End Sub

End Class
