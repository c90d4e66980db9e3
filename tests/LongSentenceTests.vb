Imports System.Reflection
Imports fenrorex.minoLio
Imports fenrorex.telmeRa
Imports Xunit

''' <summary>
''' 長文テスト: LongSentenceFillingPreviwe makes the test from the sample book's passage (長文穴埋め問題),
''' frmTestEditor previews it, frmOutputDialog writes its RTF, TSSaveOpenMiniTest saves and reopens it.
''' </summary>
Public Class LongSentenceTests

    ''' <summary>
    ''' Takes public and non-public instance members alike, so Member can read private fields and
    ''' properties such as _editor, tabTest and dgvEditor.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ''' <summary>
    ''' The wizard's result for the sample book: passage chapter (1 = My Town, 2 = A Letter), the
    ''' checked 品詞 conditions (1 動詞 verb, 2 名詞 noun, 3 前置詞・冠詞 preposition,article) and the
    ''' number of blanks asked, in the easy or the detail count.
    ''' </summary>
    Private Sub Wizard(ByVal purpose As TSConstants.TestType.Id, ByVal chapter As Integer, ByVal conditions As Integer(), ByVal count As Integer)
        ' Each call rewrites the shared singletons (the settings, TSCommon.purposeType,
        ' TSConditionData and the loaded book) to the sample book. Every test that calls Wizard
        ' therefore starts from these values, whatever an earlier test left there.
        EditorData.Install()
        TSPageSetting.GetInstance.ReadCondition(TSConstants.SettingFilePathType.印刷設定)
        TSCommonSetting.GetInstance.ReadCondition(TSConstants.CommonSettingFilePathType.利用者設定)
        TSCommon.purposeType = purpose
        Dim cond As TSConditionData = TSConditionData.GetInstance
        cond.科目 = TSConstants.Subject.Id.英語
        cond.書籍コード = "0001"
        cond.書籍バージョン = "001"
        cond.書籍インストール先 = TSConstants.runMode.インストール状況
        ' If the sample book's files for 英語, code 0001, version 001 fail to load, the test stops
        ' here.
        Assert.True(TSMiniTestFiles.GetInstance.LoadFiles(cond.科目, "0001", "001", True))
        ' initCondition runs after the book is loaded and before the choices below are written.
        ' Any value it sets for those fields is therefore replaced by the test's own value.
        Call New TSConditionDataCtrl().initCondition()
        cond.目的 = purpose
        cond.出題範囲指定方法 = TSConstants.conditionWay_range.目次指定
        ' Each 目次 key gets a string: "1,True" for the chosen chapter and "0,False" for the other.
        ' Chapter 2 gives {"1.0.0" → "0,False", "2.0.0" → "1,True"}.
        cond.目次 = New Hashtable From {{"1.0.0", If(chapter = 1, "1,True", "0,False")}, {"2.0.0", If(chapter = 2, "1,True", "0,False")}}
        cond.絞込み条件１ = New Hashtable
        ' Every condition number from 1 to 3 gets an entry: 1 when it is checked and 0 when it is
        ' not. For conditions {1, 3} the table is {1 → 1, 2 → 0, 3 → 1}.
        For Each no As Integer In {1, 2, 3}
            cond.絞込み条件１.Add(no, If(conditions.Contains(no), 1, 0))
        Next
        cond.出題数指定方法 = TSConstants.conditionWay_volume.All
        ' The asked count goes into both totals, so the same number applies whichever of the two
        ' modes purpose selects.
        cond.総出題数 = count
        cond.簡単モード総出題数 = count
        cond.クラス数 = 1
        ' The templates lie beside the program; under the test host that is the test's folder.
        LongSentenceFillingPreviwe.TEMPLATE_CANDIDATE = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "template_candidate.rtf")
        LongSentenceFillingPreviwe.TEMPLATE_ANSWER = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "template_answer.rtf")
    End Sub

    ''' <summary>
    ''' Looks for a property first and falls back to a field of that name. If there is neither,
    ''' GetField returns Nothing and the GetValue call throws, which fails the test.
    ''' </summary>
    Private Function Member(Of T)(ByVal owner As Object, ByVal name As String) As T
        Dim p As PropertyInfo = owner.GetType().GetProperty(name, Flags)
        Return CType(If(p IsNot Nothing, p.GetValue(owner), owner.GetType().GetField(name, Flags).GetValue(owner)), T)
    End Function

    ''' <summary>
    ''' Scans rows top to bottom and returns at the first pixel that is not fully transparent and
    ''' has brightness under 0.5. An image that is all transparent or all light returns False.
    ''' </summary>
    Private Function HasInk(ByVal b As Bitmap) As Boolean
        For y As Integer = 0 To b.Height - 1
            For x As Integer = 0 To b.Width - 1
                Dim c As Color = b.GetPixel(x, y)
                If c.A > 0 AndAlso c.GetBrightness() < 0.5 Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Loads the RTF into a RichTextBox and reads back its plain text. Assertions then compare
    ''' visible text rather than RTF control words.
    ''' </summary>
    Private Function RtfText(ByVal rtf As String) As String
        Using box As New RichTextBox
            box.Rtf = rtf
            Return box.Text
        End Using
    End Function

    ''' <summary>Every blank of the passage asked, in its order, numbered, and its answer in the key.</summary>
    Private Sub AssertTest(ByVal q As QuestionResult, ByVal f As Frames, ByVal count As Integer, ByVal words As String())
        ' Exactly count blanks must be asked, and each blank's word must be one of the words
        ' allowed for the chosen conditions.
        Assert.Equal(count, q.voidList.Count)
        Assert.All(q.voidList, Sub(b) Assert.Contains(b.word, words))
        ' The seq values as stored must equal the same values sorted ascending, so voidList
        ' follows the passage's order.
        Assert.Equal(q.voidList.OrderBy(Function(b) b.seq).Select(Function(b) b.seq), q.voidList.Select(Function(b) b.seq))
        Assert.Contains("(　" & StrConv(count, VbStrConv.Wide) & "　)", q.question)
        Assert.DoesNotContain("(　" & StrConv(count + 1, VbStrConv.Wide) & "　)", q.question)
        Dim answer As String = RtfText(f.answerFrame)
        Dim key As String = RtfText(f.correctAnswerFrame)
        For n As Integer = 1 To count
            ' The label is the character of the katakana string at the blank's index in
            ' candidateList. A blank that is the third candidate has index 2 and takes the third
            ' character. An index of ten or more would make Substring throw.
            Dim label As String = "アイウエオカキクケコ".Substring(q.candidateList.IndexOf(q.voidList(n - 1)), 1)
            ' Blank n must appear three times: its label and word in the candidate frame, an empty
            ' numbered line in the answer frame, and its label between the underlines in the key.
            Assert.Contains(label & "　" & q.voidList(n - 1).word, f.candidateFrame)
            Assert.Contains("（" & n & "）＿＿＿＿", answer)
            Assert.Contains("（" & n & "）＿＿" & label & "＿＿", key)
        Next
    End Sub

    ''' <summary>
    ''' Two wizard results. The first is chapter 1 with verbs and nouns, 6 blanks, in らくらく mode. The
    ''' second is chapter 2 with verbs and prepositions or articles, 4 blanks, in こだわり mode. Each
    ''' words string lists every word that may be chosen.
    ''' </summary>
    <Theory>
    <InlineData(TSConstants.TestType.Id.長文テスト_らくらく作成, 1, "1,2", 6, "lives,walks,play,likes,goes,tom,town,park,father,Tom")>
    <InlineData(TSConstants.TestType.Id.長文テスト_こだわり作成, 2, "1,3", 4, "was,visited,ate,for,in,a")>
    Public Sub MakesTheTestFromThePassageAndPreviewsIt(ByVal purpose As TSConstants.TestType.Id, ByVal chapter As Integer, ByVal conditions As String, ByVal count As Integer, ByVal words As String)
        ' The conditions string is split and parsed, so "1,2" becomes {1, 2}.
        Wizard(purpose, chapter, conditions.Split(","c).Select(AddressOf Integer.Parse).ToArray(), count)
        ' Modal answers any message box with OK and records its text. The Empty check at the end
        ' then fails the test if any box appeared.
        Using m As New Modal
            Dim mdi As New frmMainMDI
            ' ShowNewPreview builds the test from the conditions Wizard wrote. The shared
            ' LongSentenceFillingPreviwe instance is then read for the question and frames it
            ' produced.
            Assert.True(mdi.ShowNewPreview())
            Dim lf As LongSentenceFillingPreviwe = LongSentenceFillingPreviwe.GetInstance
            AssertTest(lf.OutputLongSentenceFillingQuestion, lf.OutputLongSentenceFillingFrames, count, words.Split(","c))

            ' _editor is not public, so it is read by reflection through Member.
            Dim editor As frmTestEditor = Member(Of frmTestEditor)(mdi, "_editor")
            ' Assert.Single checks that the editor has exactly one tab and returns that tab.
            Dim tab As TabPage = Assert.Single(Member(Of TabControl)(editor, "tabTest").TabPages.Cast(Of TabPage)())
            Assert.Equal("長文穴埋め問題", tab.Text)
            ' The passage, ＜解答候補＞, the choices, the answer frame, then the key: each row's image shows text.
            Dim images As List(Of Bitmap) = Member(Of DataGridView)(tab.Controls(0), "dgvEditor").Rows.Cast(Of DataGridViewRow)() _
                .Select(Function(r) TryCast(r.Cells(3).Value, Bitmap)).Where(Function(b) b IsNot Nothing AndAlso b.Height > 40).ToList()
            ' Only cell 3 values that are Bitmaps taller than 40 pixels are kept, so shorter
            ' images are left out. At least two such images must exist, and every one must contain
            ' dark pixels.
            Assert.True(images.Count >= 2)
            Assert.All(images, Sub(b) Assert.True(HasInk(b)))
            Assert.Empty(m.Messages)
            ' The MDI form is created outside any Using block, so it is disposed here explicitly,
            ' while Modal is still active.
            mdi.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub OutputWritesThePassageTheChoicesTheAnswerFrameAndTheKey()
        ' Chapter 1 with verbs and nouns, three blanks, in らくらく mode.
        Wizard(TSConstants.TestType.Id.長文テスト_らくらく作成, 1, {1, 2}, 3)
        Using m As New Modal
            Dim mdi As New frmMainMDI
            Assert.True(mdi.ShowNewPreview())
            Dim editor As frmTestEditor = Member(Of frmTestEditor)(mdi, "_editor")
            Dim lf As LongSentenceFillingPreviwe = LongSentenceFillingPreviwe.GetInstance
            Dim rtf As String = Nothing
            ' Registered before the dialog exists. When frmOutputDialog is shown, Modal runs this
            ' action from the message loop. The action calls the private GetRtfString with pattern
            ' 1's page setting and 1, keeps the result and closes the dialog.
            m.OnForm(Of frmOutputDialog)(
                Sub(d)
                    rtf = CStr(GetType(frmOutputDialog).GetMethod("GetRtfString", Flags).Invoke(d, {editor.PageSetting(1), 1}))
                    d.Close()
                End Sub)
            Dim dlg As New frmOutputDialog
            ' rtf is read only after this call returns. The assertions below therefore depend on
            ' the Modal action having run while the dialog was open.
            dlg.ShowOutpuDialog(lf.OutputLongSentenceFillingQuestion, lf.OutputLongSentenceFillingFrames, editor.OutputLongSentenceFillingNewLineData, editor.ClassName, editor.SelectedPattern, editor.PageSetting)
            ' The result must be an RTF document whose header declares ANSI with code page 932.
            Assert.StartsWith("{\rtf1\ansi\ansicpg932", rtf)
            Dim text As String = RtfText(rtf)
            Dim q As QuestionResult = lf.OutputLongSentenceFillingQuestion
            ' Only the question text before its first line feed is required to appear in the
            ' output.
            Assert.Contains(q.question.Split(vbLf(0))(0), text)
            Assert.Contains("＜解答候補＞", text)
            Assert.Contains(lf.OutputLongSentenceFillingFrames.candidateFrame.Trim(), text)
            Assert.Contains(RtfText(lf.OutputLongSentenceFillingFrames.answerFrame).Trim(), text)
            Assert.Contains(RtfText(lf.OutputLongSentenceFillingFrames.correctAnswerFrame).Trim(), text)
            ' the key's frame closes the file: no brace is left over as text
            Assert.DoesNotContain("}", text)
            Assert.Empty(m.Messages)
            mdi.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub SaveThenOpenBringsTheSameTestBack()
        ' Chapter 2 with all three conditions checked, five blanks, in こだわり mode.
        Wizard(TSConstants.TestType.Id.長文テスト_こだわり作成, 2, {1, 2, 3}, 5)
        Dim lf As LongSentenceFillingPreviwe = LongSentenceFillingPreviwe.GetInstance
        Using m As New Modal
            ' CreateTest makes the test without opening a preview, so the question and frames are
            ' read straight from lf.
            Assert.True(lf.CreateTest())
            Dim q As QuestionResult = lf.OutputLongSentenceFillingQuestion
            Dim f As Frames = lf.OutputLongSentenceFillingFrames
            ' In this method the local name io hides the IO namespace, because Visual Basic names
            ' are case-insensitive. The file check at the end therefore writes System.IO in full.
            Dim io As TSSaveOpenMiniTest = TSSaveOpenMiniTest.GetInstance
            ' The save list is loaded before Save and again after it. The last row of the reloaded
            ' list is taken as the entry just written.
            io.GetSaveList(TSConstants.Subject.Id.英語)
            Assert.True(io.Save("letter", q, f, New List(Of LongSentenceNewLines), lf.ClassName))
            io.GetSaveList(TSConstants.Subject.Id.英語)
            Dim row As DataRow = io.SaveList.Rows.Cast(Of DataRow)().Last()
            Assert.Equal("letter", row("保存名"))
            ' 出題数 is compared as the string "5", the five blanks the wizard asked for.
            Assert.Equal("5", row("出題数"))

            ' After Open, the shared frmTestEditor must hold what was saved: the same question
            ' text, the candidate words in the same order, and both frames.
            Assert.True(io.Open(row))
            Dim opened As frmTestEditor = frmTestEditor.GetInstance
            Assert.Equal(q.question, opened.OutputLongSentenceFillingQuestionData.question)
            Assert.Equal(q.candidateList.Select(Function(b) b.word), opened.OutputLongSentenceFillingQuestionData.candidateList.Select(Function(b) b.word))
            Assert.Equal(f.answerFrame, opened.OutputLongSentenceFillingFramesData.answerFrame)
            Assert.Equal(f.correctAnswerFrame, opened.OutputLongSentenceFillingFramesData.correctAnswerFrame)

            ' 出力 of the opened test writes it, not the test the wizard made last
            TSConditionData.GetInstance.目次 = New Hashtable From {{"1.0.0", "1,True"}, {"2.0.0", "0,False"}}
            ' CreateTest runs again before the saved row is reopened, so lf now holds a different
            ' test from the one that is opened.
            Assert.True(lf.CreateTest())
            Assert.True(io.Open(row))
            Dim mdi As New frmMainMDI
            ' The private OpenSaveData is invoked by reflection with no arguments. The output that
            ' follows must then come from the reopened test.
            mdi.GetType().GetMethod("OpenSaveData", Flags).Invoke(mdi, Nothing)
            Dim rtf As String = Nothing
            m.OnForm(Of frmOutputDialog)(
                Sub(d)
                    rtf = CStr(GetType(frmOutputDialog).GetMethod("GetRtfString", Flags).Invoke(d, {Member(Of frmTestEditor)(mdi, "_editor").PageSetting(1), 1}))
                    d.Close()
                End Sub)
            ' The private toolbar handler is invoked with a null sender. It opens frmOutputDialog,
            ' where the queued action captures the RTF of pattern 1.
            mdi.GetType().GetMethod("OutputToolStripButton_Click", Flags).Invoke(mdi, {Nothing, EventArgs.Empty})
            Assert.Contains(q.question.Split(vbLf(0))(0), RtfText(rtf))
            Assert.Contains(RtfText(f.correctAnswerFrame).Trim(), RtfText(rtf))
            Assert.Empty(m.Messages)
            mdi.Dispose()

            ' 削除 takes the test's files with it
            io.Delete(row)
            Assert.Empty(System.IO.Directory.GetFiles(TSCommon.ApplicationDataFolderPath, "*_save*.xml", System.IO.SearchOption.AllDirectories))
        End Using
    End Sub

    <Fact>
    Public Sub TheKeyLabelsABlankPastTheFortySixthWordOfThePassage()
        ' A single blank with seq 50 must give the key one line, numbered 1 and labelled with the
        ' first katakana, however far into the passage the word stands.
        Dim blanks As New List(Of BlanksList) From {New BlanksList With {.seq = 50, .word = "goes"}}
        ' The answer template is read from the test's base folder, the same folder Wizard points
        ' the templates at.
        Dim key As String = RtfText(LongSentenceFillingPreviwe.GetInstance.createCorrectAnswerFrame(blanks, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "template_answer.rtf")))
        Assert.Contains("（1）＿＿ア＿＿", key)
    End Sub

    <Fact>
    Public Sub BlanksAreTheAskedNumberOfMarksWhoseWordsAreChosen()
        ' The passage has four marks: Tom (noun, noConvert), Lives (verb), Town (place and noun)
        ' and the (article). The words in, by and sea carry no mark, so they can never become
        ' blanks.
        Const passage As String = "<Q words=""noun"" noConvert=""true"">Tom</Q> <Q words=""verb"">Lives</Q> in <Q words=""place,noun"">Town</Q> by <Q words=""article"">the</Q> sea."
        Dim lf As LongSentenceFillingPreviwe = LongSentenceFillingPreviwe.GetInstance
        ' noConvert keeps the word as written; any other is lowercased
        Assert.Equal({"Tom", "town"}, lf.getRandamBlanks(passage, {"noun"}, -1).Select(Function(b) b.word))
        Assert.Equal({"Tom", "lives", "town", "the"}, lf.getRandamBlanks(passage, {}, -1).Select(Function(b) b.word))
        ' Three marks match noun or verb and two are asked for. The pick may vary, so only the
        ' count, membership and rising seq are checked.
        Dim two As List(Of BlanksList) = lf.getRandamBlanks(passage, {"noun", "verb"}, 2)
        Assert.Equal(2, two.Count)
        Assert.All(two, Sub(b) Assert.Contains(b.word, {"Tom", "lives", "town"}))
        Assert.True(two(0).seq < two(1).seq)
        ' The passage has a single article, so asking for two must throw.
        Assert.ThrowsAny(Of Exception)(Function() lf.getRandamBlanks(passage, {"article"}, 2))

        ' the wizard's cap: the marks of the chosen passage whose words are in the checked conditions' 属性値
        Wizard(TSConstants.TestType.Id.長文テスト_らくらく作成, 1, {1, 2}, 1)
        ' With verbs and nouns checked, chapter 1 allows 9 blanks. With prepositions and articles
        ' alone, it allows 3.
        Assert.Equal(9, lf.getQuestionCount())
        Wizard(TSConstants.TestType.Id.長文テスト_らくらく作成, 1, {3}, 1)
        Assert.Equal(3, lf.getQuestionCount())
    End Sub

End Class
