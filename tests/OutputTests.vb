Imports Xunit
Imports Microsoft.Win32
Imports fenrorex.minoLio
Imports fenrorex.telmeRa

''' <summary>
''' 出力・印刷: the RTF that frmOutputDialog and OutPutRTF build for the sample test, written
''' through the word processor the registry names, and the word-processor lookup itself.
''' Mono reads MONO_REGISTRY_PATH only at the first registry use in a process, so these tests can't
''' switch registries: they write their own entries and put back what was there.
''' </summary>
Public Class OutputTests

    ''' <summary>Points progId at server while a test runs, as an installed program registers itself.</summary>
    Private Class Registration
        Implements IDisposable
        ''' <summary>
        ''' _clsid is a new GUID in braces and upper case, so each Registration writes its own CLSID
        ''' subtree and deletes only that subtree.
        ''' </summary>
        Private ReadOnly _progId As String
        Private ReadOnly _clsid As String = Guid.NewGuid().ToString("B").ToUpper()
        ''' <summary>
        ''' Keeps the default value the progId's CLSID key held before, or Nothing if it had none,
        ''' so Dispose can put it back.
        ''' </summary>
        Private ReadOnly _old As Object

        Public Sub New(ByVal progId As String, ByVal server As String)
            _progId = progId
            ' CreateSubKey opens the key, or creates it if it is absent. The old default value is
            ' read before the new CLSID overwrites it.
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Classes\" & progId & "\CLSID")
                _old = key.GetValue(String.Empty)
                key.SetValue(String.Empty, _clsid)
            End Using
            ' The server command line goes into the default value of LocalServer32 under the new
            ' CLSID, the key a lookup reaches from the progId.
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Classes\CLSID\" & _clsid & "\LocalServer32")
                key.SetValue(String.Empty, server)
            End Using
        End Sub

        ''' <summary>
        ''' The new CLSID tree is removed first. Then the whole progId key is deleted if nothing was
        ''' there before, or the old CLSID is written back. Passing False keeps DeleteSubKeyTree
        ''' from throwing when a key is already gone.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Registry.LocalMachine.DeleteSubKeyTree("Software\Classes\CLSID\" & _clsid, False)
            If _old Is Nothing Then
                Registry.LocalMachine.DeleteSubKeyTree("Software\Classes\" & _progId, False)
            Else
                Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Classes\" & _progId & "\CLSID")
                    key.SetValue(String.Empty, _old)
                End Using
            End If
        End Sub
    End Class

    ''' <summary>The sample book's mini test with all nine questions in one pattern, made as the wizard's 作成 makes it.</summary>
    Private Shared Function MakeSampleTest(ByVal subject As TSConstants.Subject.Id) As TSMiniTestCreator
        ' Fixes the shared state to the sample 英語 book in miniTestEasy mode: nine questions, one
        ' class, in book order, without the range shown.
        EditorData.Install()
        TSCommon.purposeType = TSConstants.TestType.Id.miniTestEasy
        Dim cond As TSConditionData = TSConditionData.GetInstance
        cond.科目 = TSConstants.Subject.Id.英語
        cond.書籍コード = "0001"
        cond.書籍バージョン = "001"
        cond.書籍名 = "サンプル英文法ドリル"
        cond.書籍インストール先 = TSConstants.runMode.インストール状況
        cond.目的 = TSConstants.TestType.Id.miniTestEasy
        cond.出題範囲指定方法 = TSConstants.conditionWay_range.範囲1指定
        cond.出題数指定方法 = TSConstants.conditionWay_volume.All
        cond.簡単モード総出題数 = 9
        cond.クラス数 = 1
        cond.問題を掲載順に並べる = True
        cond.出題範囲を表示する = False
        ' If the book's files fail to load, the test stops here.
        Assert.True(TSMiniTestFiles.GetInstance.LoadFiles(cond.科目, cond.書籍コード, cond.書籍バージョン, True))
        ' The shipped 各種設定: book name, name line and answers shown, Word.
        TSCommonSetting.GetInstance.ReadCondition(TSConstants.CommonSettingFilePathType.user)
        Dim creator As TSMiniTestCreator = TSMiniTestCreator.GetInstance
        ' The test must be created. creator is the shared instance, and Output later reads its
        ' question data and class name.
        Assert.True(creator.CreateMiniTest())
        ' 科目 is changed only after creation, so the questions stay those of the 英語 book. A 国語
        ' subject affects only the later output steps that read 科目.
        cond.科目 = subject
        Return creator
    End Function

    ''' <summary>OK is pressed from the message loop, outside Modal's tick, so Modal can answer the boxes it opens.</summary>
    Private Shared Sub ClickOK(ByVal d As frmOutputDialog)
        ' The button is searched for through the whole control tree of the dialog. Single fails
        ' unless exactly one btnOK exists.
        d.BeginInvoke(New Action(AddressOf CType(d.Controls.Find("btnOK", True).Single(), Button).PerformClick))
    End Sub

    ''' <summary>出力 of pattern 1 to fileName through the dialog, answering its save dialog.</summary>
    Private Shared Function Output(ByVal creator As TSMiniTestCreator, ByVal fileName As String, ByVal m As Modal) As Boolean
        ' Normal font size, line spacing and all four margins on A4 paper. The setting is placed
        ' at index 1 of the array passed below, with index 0 left as Nothing.
        Dim page As New TSPageSetting_CurrentPattern
        page.SetProperty(TSConstants.Layout.FontSize.Id.NORMAL, TSConstants.Layout.LineSpace.Id.NORMAL, TSConstants.Layout.MarginSize.Id.NORMAL,
                         TSConstants.Layout.MarginSize.Id.NORMAL, TSConstants.Layout.MarginSize.Id.NORMAL, TSConstants.Layout.MarginSize.Id.NORMAL, TSConstants.Layout.PaperSize.Id.A4)
        ' Reads a private instance field of FileDialog by name from the given object. It is used
        ' for the combo box and the button of Mono's save dialog.
        Dim field = Function(name As String, o As Object) GetType(FileDialog).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(o)
        m.OnForm(Of frmOutputDialog)(
            Sub(d)
                ' Mono's save dialog is a CommonDialog.DialogForm: type the path and press Save.
                Dim save As New Timer With {.Interval = 50}
                ' The timer polls every 50 ms until a visible DialogForm is open. It then disposes
                ' itself, so the path is typed and Save pressed only once.
                AddHandler save.Tick, Sub()
                                          Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.GetType().Name = "DialogForm")
                                          If f Is Nothing Then Return
                                          save.Dispose()
                                          ' The DialogForm's private owner field holds the
                                          ' FileDialog behind it, and that object's fields hold
                                          ' the file-name box and the Save button.
                                          Dim sfd As Object = f.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                                          CType(field("fileNameComboBox", sfd), ComboBox).Text = fileName
                                          CType(field("openSaveButton", sfd), Button).PerformClick()
                                      End Sub
                save.Start()
                ' The timer is started before OK is pressed, so it is already polling when the
                ' save dialog opens.
                ClickOK(d)
            End Sub)
        ' Pattern 1 of the created test is output. The Modal action above drives the dialog while
        ' this call waits, and its Boolean result is returned.
        Return New frmOutputDialog().ShowOutpuDialog(creator.OutputMondaiData, creator.OutputSetusmonData, creator.ClassName, 1, {Nothing, page})
    End Function

    Private Shared Function ReadRtf(ByVal path As String) As String
        ' The RTF is read as Shift-JIS and its file deleted at once, so temporary output does not
        ' pile up across tests.
        Dim rtf As String = IO.File.ReadAllText(path, Text.Encoding.GetEncoding("shift_jis"))
        IO.File.Delete(path)
        Return rtf
    End Function

    <Fact>
    Public Sub OutputWritesTheSampleTestThroughWordWithItsAnswersOnAnA4Page()
        Dim creator As TSMiniTestCreator = MakeSampleTest(TSConstants.Subject.Id.英語)
        ' A GUID file name keeps runs apart. The .docx path is the name typed into the save
        ' dialog.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".docx")
        ' The registered server is /bin/true, which starts and exits at once. Modal answers Yes to
        ' any message box during output.
        Using word As New Registration("Word.Application", "/bin/true /Automation"), m As New Modal(DialogResult.Yes)
            Assert.True(Output(creator, path, m))
            ' No message box may appear while the output runs.
            Assert.Empty(m.Messages)
        End Using
        ' The Word stand-in saves the RTF it opened, so the file holds the program's own RTF.
        Dim rtf As String = ReadRtf(path)
        Dim text As String = New RichTextBox With {.Rtf = rtf}.Text
        Assert.Contains("サンプル英文法ドリル　（サンプル塾）", text)
        Assert.Contains("【1】 次の（　）に入る語を書きなさい。", text)
        Assert.Contains("【2】 （　）に入る最も適切なものを選びなさい。", text)
        Assert.Contains("   1. I (　　　) to school every day.", text)
        Assert.Contains("■■　解答　■■", text)
        ' The answer section must contain go after some single-digit number and a dot, indented by
        ' three spaces.
        Assert.Matches("   \d\. go", text)
        ' In RTF, \paperw and \paperh give the page size in twips and \margt gives the top margin.
        ' The values come from the A4, normal-margin page setting passed in Output.
        Assert.Contains("\paperw11910\paperh16845\margt570", rtf)
        ' \stextflow0 is RTF's horizontal text flow. The 国語 test expects \stextflow1 instead.
        Assert.Contains("\stextflow0", rtf)
    End Sub

    <Fact>
    Public Sub DirectPrintingDrawsTheQueuedTestPageByPage()
        Dim creator As TSMiniTestCreator = MakeSampleTest(TSConstants.Subject.Id.英語)
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".rtf")
        ' Output is used here only to produce the RTF file at path, which printing then reads.
        Using word As New Registration("Word.Application", "/bin/true /Automation"), m As New Modal(DialogResult.Yes)
            Assert.True(Output(creator, path, m))
        End Using
        ' Print mode queues such a file, and ProcNoWordProcesserPrint prints the queue; a short page makes the test run over.
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim d As New frmOutputDialog
        ' The file is added directly to the private _listTempPath list, the queue that print mode
        ' fills.
        CType(GetType(frmOutputDialog).GetField("_listTempPath", flags).GetValue(d), List(Of String)).Add(path)
        Dim doc As Printing.PrintDocument = CType(GetType(frmOutputDialog).GetProperty("PrintDocument1", flags).GetValue(d), Printing.PrintDocument)
        Dim preview As New Printing.PreviewPrintController
        ' PreviewPrintController renders pages to images instead of sending them to a printer, so
        ' the pages can be counted and inspected.
        doc.PrintController = preview
        ' This paper is smaller than the A4 layout of the file, so the test has to run over onto
        ' more pages.
        doc.DefaultPageSettings.PaperSize = New Printing.PaperSize("A5", 583, 827)
        GetType(frmOutputDialog).GetMethod("ProcNoWordProcesserPrint", flags).Invoke(d, {1})
        ' the first file of a run is printed as loaded, in its own font size, not the control's default
        Dim loaded As New RichTextBox
        loaded.LoadFile(path, RichTextBoxStreamType.RichText)
        IO.File.Delete(path)
        Dim printed As RichTextBox = CType(GetType(frmOutputDialog).GetField("_richTextBoxCtrl", flags).GetValue(d), RichTextBox)
        ' The RichTextBox the dialog printed from must hold the same text as the file loaded
        ' directly. Its first character must also have the same font size.
        Assert.Equal(loaded.Text, printed.Text)
        loaded.Select(0, 1)
        printed.Select(0, 1)
        Assert.Equal(loaded.SelectionFont.Size, printed.SelectionFont.Size)
        Dim pages As Printing.PreviewPageInfo() = preview.GetPreviewPageInfo()
        ' At least two pages must be printed, and each page image must have a pixel darker than
        ' half brightness, so no page is blank.
        Assert.True(pages.Length >= 2)
        For Each page As Printing.PreviewPageInfo In pages
            Dim b As New Bitmap(page.Image)
            ' i walks every pixel row by row: x = i Mod Width and y = i \ Width. For width 100, i
            ' = 250 is pixel (50, 2).
            Assert.True(Enumerable.Range(0, b.Width * b.Height).Any(Function(i) b.GetPixel(i Mod b.Width, i \ b.Width).GetBrightness() < 0.5))
        Next
    End Sub

    <Fact>
    Public Sub For国語TheTextRunsVerticallyOnALandscapePage()
        ' The same sample test, but 科目 is set to 国語 after creation, so only the output steps see
        ' 国語.
        Dim creator As TSMiniTestCreator = MakeSampleTest(TSConstants.Subject.Id.国語)
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".docx")
        Using word As New Registration("Word.Application", "/bin/true /Automation"), m As New Modal(DialogResult.Yes)
            Assert.True(Output(creator, path, m))
        End Using
        Dim rtf As String = ReadRtf(path)
        ' Under 国語 the 大問 heading uses a kanji numeral instead of a digit.
        Assert.Contains("【一】次の（　）に入る語を書きなさい。", New RichTextBox With {.Rtf = rtf}.Text)
        ' In RTF, \stextflow1 makes the text flow vertically and \lndscpsxn makes the section
        ' landscape.
        Assert.Contains("\stextflow1", rtf)
        Assert.Contains("\lndscpsxn", rtf)
    End Sub

    <Fact>
    Public Sub WithoutWordOrIchitaroOutputFallsBackToWordPadAndAnRtfFile()
        Dim creator As TSMiniTestCreator = MakeSampleTest(TSConstants.Subject.Id.英語)
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".rtf")
        ' Word.Application points at a server path that does not exist and WordPad.Document.1 at
        ' /bin/true, so output has to take the WordPad fallback.
        Using word As New Registration("Word.Application", "/nonexistent/winword.exe /Automation"),
              pad As New Registration("WordPad.Document.1", "/bin/true"), m As New Modal(DialogResult.Yes)
            Assert.True(Output(creator, path, m))
            ' Single requires exactly one message box, the one announcing the WordPad fallback.
            Assert.Contains("回避手段として，プレビュー画面の表示データをWordPadで開きます。", m.Messages.Single())
        End Using
        ' The RTF file is still written to path and holds the test's text.
        Assert.Contains("【1】 次の（　）に入る語を書きなさい。", New RichTextBox With {.Rtf = ReadRtf(path)}.Text)
    End Sub

    <Fact>
    Public Sub Printing国語WithoutAWordProcessorStopsWithAMessage()
        Dim creator As TSMiniTestCreator = MakeSampleTest(TSConstants.Subject.Id.国語)
        ' The only word processor registered in this test points at a missing path, and this test
        ' registers no WordPad entry. Modal answers OK.
        Using word As New Registration("Word.Application", "/nonexistent/winword.exe /Automation"), m As New Modal(DialogResult.OK)
            ' ClickOK is the dialog's action, so OK is pressed as soon as the print dialog opens.
            m.OnForm(Of frmOutputDialog)(AddressOf ClickOK)
            ' ShowPrinDialog must return False, and exactly one message box must appear, the one
            ' saying the chosen word processor is not installed.
            Assert.False(New frmOutputDialog().ShowPrinDialog(creator.OutputMondaiData, creator.OutputSetusmonData, creator.ClassName, 1, {Nothing, New TSPageSetting_CurrentPattern}))
            Assert.StartsWith("各種設定画面で選択されたワープロソフトがインストールされていません。", m.Messages.Single())
        End Using
    End Sub

    <Fact>
    Public Sub TheWordProcessorIsFoundThroughItsRegisteredServerAndIsMissingWithoutOne()
        ' A progId built from a new GUID has no registry entry, so both lookups first return the
        ' empty string.
        Dim progId As String = "OutputTests." & Guid.NewGuid().ToString("N")
        Assert.Equal("", TSCommon.WordApplicasionPath(progId))
        Assert.Equal("", TSCommon.WordPadPath(progId))
        ' Word and Ichitaro register "exe" /Automation, WordPad the quoted exe alone.
        Using reg As New Registration(progId, """/opt/word processor/wp.exe"" /Automation")
            Assert.Equal("/opt/word processor/wp.exe", TSCommon.WordApplicasionPath(progId))
        End Using
        ' A quoted path with no arguments must come back unquoted.
        Using reg As New Registration(progId, """/opt/word processor/wordpad.exe""")
            Assert.Equal("/opt/word processor/wordpad.exe", TSCommon.WordPadPath(progId))
        End Using
        ' Dispose has deleted the new progId key, so the lookup is empty again.
        Assert.Equal("", TSCommon.WordApplicasionPath(progId))
    End Sub

End Class
