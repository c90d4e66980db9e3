Imports Xunit
Imports Microsoft.Win32
Imports fenrorex.minoLio
Imports fenrorex.telmeRa

''' <summary>
''' The editor's start (settings, subject folders, edition check, book list, setting files) and
''' the main window's own jobs: exit, tool bar, About, the gaiji item.
''' </summary>
Public Class StartupTests

    ''' <summary>
    ''' Only the start of the exit message is stored, because the tests match it with StartsWith.
    ''' </summary>
    Private Const ExitQuestion As String = "テストエディターを終了します。"

    ''' <summary>
    ''' The main window as the program starts it, minus Load: Load's single-instance check counts
    ''' processes by name, and other test hosts may be running. Shown then runs the start-up and
    ''' opens the wizard, which the modal helper closes.
    ''' </summary>
    Private Shared Function Start(ByVal m As Modal) As frmMainMDI
        Dim f As New frmMainMDI
        ' The handler is private, so reflection finds it. CreateDelegate builds a delegate with
        ' the same target and method as the attached one, which is what RemoveHandler needs in
        ' order to detach it.
        Dim load As Reflection.MethodInfo = GetType(frmMainMDI).GetMethod("frmMainMDI_Load", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        RemoveHandler f.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), f, load), EventHandler)
        ' This is registered before Show, because Show runs the start-up that opens the wizard.
        m.OnForm(Of frmWizard)(Sub(w) w.Close())
        f.Show()
        Return f
    End Function

    Private Shared Function Item(ByVal f As frmMainMDI, ByVal name As String) As ToolStripItem
        ' Only the drop-down items of each top-level menu are searched. Single throws if the name
        ' is missing or duplicated, so a renamed item fails at once.
        Return f.MainMenuStrip.Items.OfType(Of ToolStripMenuItem)().SelectMany(Function(menu) menu.DropDownItems.Cast(Of ToolStripItem)()).Single(Function(i) i.Name = name)
    End Function

    ''' <summary>Sets the "don't ask again" flags of the user's setting.xml, so no gaiji question comes at start.</summary>
    Private Shared Sub DontAskGaiji(ByVal appData As String)
        Dim path As String = IO.Path.Combine(appData, "setting.xml")
        ' This is a plain text replacement. A flag that is not written exactly as "<外字一>false" or
        ' "<外字二>false" stays unchanged.
        IO.File.WriteAllText(path, IO.File.ReadAllText(path).Replace("<外字一>false", "<外字一>true").Replace("<外字二>false", "<外字二>true"))
    End Sub

    <Fact>
    Public Sub StartReadsTheUserSettingsCreatesTheEditionsSubjectFoldersAndOpensTheWizard()
        ' The asserts below expect the 国語 and 社会 folders and the jpnSoc edition name in the window
        ' title for this edition.
        Dim appData As String = EditorData.Install(TSConstants.Edition.Id.Web振り分け)
        DontAskGaiji(appData)
        Dim wizardOpened As Boolean = False
        Using m As New Modal(DialogResult.OK)
            ' This wizard callback is registered on the same helper before Start adds the one that
            ' closes the wizard.
            m.OnForm(Of frmWizard)(Sub(w) wizardOpened = True)
            Using f As frmMainMDI = Start(m)
                Assert.True(wizardOpened)
                ' Because DontAskGaiji set both flags, no message about 外字 is expected, and the
                ' first flag reads back as true.
                Assert.DoesNotContain(m.Messages, Function(t) t.Contains("外字"))
                Assert.True(TSCommonSetting.GetInstance._obj_DontAskAgain1)
                Assert.True(IO.Directory.Exists(IO.Path.Combine(appData, "国語")))
                Assert.True(IO.Directory.Exists(IO.Path.Combine(appData, "社会")))
                Assert.Contains(CStr(TSConstants.Edition.Name(TSConstants.Edition.Id.jpnSoc)), f.Text)
                ' The restart log is read as Shift_JIS so that its Japanese end-of-start line can
                ' match.
                Dim log As String = IO.File.ReadAllText(IO.Path.Combine(appData, "再起動ログ.log"), Text.Encoding.GetEncoding("Shift_JIS"))
                Assert.Contains("テストエディター起動処理を終了します。", log)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AnUnknownEditionIsRefusedAndTheStartStops()
        EditorData.Install()
        ' Edition 9 is not a known edition. GetAppSetting is first checked on its own to show that
        ' it returns False.
        EditorData.SetSetting("EditionId", 9)
        Assert.False(New TSAppConfig().GetAppSetting())
        Using m As New Modal(DialogResult.OK)
            Dim f As frmMainMDI = Start(m)
            ' The expected order is the settings failure first, then the exit question. Answering
            ' OK leaves the window disposed.
            Assert.StartsWith("システム設定ファイルの取得に失敗しました。", m.Messages(0))
            Assert.StartsWith(ExitQuestion, m.Messages(1))
            Assert.True(f.IsDisposed)
        End Using
    End Sub

    ' Each NEW TREASURE edition keeps its data in the folder of its own name.
    <Theory>
    <InlineData(TSConstants.Edition.Id.nt, TSConstants.ApplicationInfo.Id.nt)>
    <InlineData(TSConstants.Edition.Id.nt3rd, TSConstants.ApplicationInfo.Id.nt3rd)>
    Public Sub EachEditionKeepsItsDataInItsOwnFolder(ByVal edition As TSConstants.Edition.Id, ByVal folder As String)
        ' Install returns the data folder, and its last path segment should equal the edition's
        ' application id.
        Assert.Equal(folder, IO.Path.GetFileName(EditorData.Install(edition)))
    End Sub

    <Fact>
    Public Sub TheBookListIsReadThroughTheCsvFallback()
        EditorData.Install()
        ' The sample install has exactly one book, so Single fails if the fallback reads none or
        ' several.
        Dim books As DataTable = New TSMaterialListLoader(TSConstants.Subject.Id.英語).LoadFiles("教材一覧.asc")
        Assert.Equal("サンプル英文法ドリル", CStr(books.Rows.Cast(Of DataRow)().Single()("名称")))
    End Sub

    <Fact>
    Public Sub TheUserKeepsItsOwnSettingFileAndAReadOnlyOriginalIsCopiedWritable()
        Dim appData As String = EditorData.Install()
        Dim user As String = IO.Path.Combine(appData, "setting.xml")
        IO.File.AppendAllText(user, "<!-- edited -->")
        ' The setting path should be the user's copy, and the appended marker shows that the copy
        ' was not overwritten.
        Assert.Equal(user, TSCommon.GetSettingFilePath(TSConstants.settingFileType.ログイン情報))
        Assert.EndsWith("<!-- edited -->", IO.File.ReadAllText(user))

        ' Under the test host StartupPath is the host's folder, so the copy is driven from a read-only original here.
        Dim original As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pageSetting.xml"), original)
        ' The original is made read-only to show that checkFile's copy does not keep that
        ' attribute.
        IO.File.SetAttributes(original, IO.FileAttributes.ReadOnly)
        Dim userPage As String = IO.Path.Combine(appData, "pageSetting.xml")
        IO.File.Delete(userPage)
        TSCommon.checkFile(original, userPage)
        Assert.Equal(IO.File.ReadAllText(original), IO.File.ReadAllText(userPage))
        Assert.False(IO.File.GetAttributes(userPage).HasFlag(IO.FileAttributes.ReadOnly))
        ' The attribute is reset before the delete, because File.Delete fails on a read-only file.
        IO.File.SetAttributes(original, IO.FileAttributes.Normal)
        IO.File.Delete(original)
    End Sub

    <Fact>
    Public Sub ExitAsksFirstAndCancelKeepsTheWindow()
        DontAskGaiji(EditorData.Install())
        Dim answer As DialogResult = DialogResult.Cancel
        ' The answer is read from the variable for each message, so setting it later switches the
        ' exit reply from Cancel to OK.
        Using m As New Modal(Function(t) If(t.StartsWith(ExitQuestion), answer, DialogResult.OK))
            Dim f As frmMainMDI = Start(m)
            Item(f, "ExitToolStripMenuItem").PerformClick()
            Assert.Contains(m.Messages, Function(t) t.StartsWith(ExitQuestion))
            Assert.False(f.IsDisposed)
            Assert.True(f.Visible)
            answer = DialogResult.OK
            Item(f, "ExitToolStripMenuItem").PerformClick()
            Assert.True(f.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub TheToolBarItemHidesAndShowsTheToolBar()
        DontAskGaiji(EditorData.Install())
        Using m As New Modal(DialogResult.OK), f As frmMainMDI = Start(m)
            ' Indexing Controls by key finds the direct child named tsMenu.
            Dim bar As Control = f.Controls("tsMenu")
            Assert.True(bar.Visible)
            Item(f, "ToolBarToolStripMenuItem").PerformClick()
            Assert.False(bar.Visible)
            Item(f, "ToolBarToolStripMenuItem").PerformClick()
            Assert.True(bar.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramsTitleVersionCopyrightAndDescription()
        DontAskGaiji(EditorData.Install())
        ' My.Application.Info describes the entry assembly, or the program itself where there is none (the test host).
        Dim program As Reflection.Assembly = If(Reflection.Assembly.GetEntryAssembly(), GetType(frmAbout).Assembly)
        ' The lambda returns Nothing if the attribute is absent, and SingleOrDefault throws if it
        ' occurs more than once.
        Dim attr = Function(t As Type) program.GetCustomAttributes(t, False).SingleOrDefault()
        Dim shown As New List(Of String)
        Using m As New Modal(DialogResult.OK), f As frmMainMDI = Start(m)
            m.OnForm(Of frmAbout)(Sub(a)
                                      ' The texts are captured while the About form is still open,
                                      ' before the callback closes it.
                                      shown.AddRange({a.Text, a.Controls("LabelVersion").Text, a.Controls("LabelCopyright").Text, a.Controls("TextBoxDescription").Text})
                                      a.Close()
                                  End Sub)
            Item(f, "AboutToolStripMenuItem").PerformClick()
        End Using
        Assert.Equal({"バージョン情報 " & CType(attr(GetType(Reflection.AssemblyTitleAttribute)), Reflection.AssemblyTitleAttribute).Title,
                      "バージョン " & program.GetName().Version.ToString(),
                      CType(attr(GetType(Reflection.AssemblyCopyrightAttribute)), Reflection.AssemblyCopyrightAttribute).Copyright,
                      CType(attr(GetType(Reflection.AssemblyDescriptionAttribute)), Reflection.AssemblyDescriptionAttribute).Description}, shown)
    End Sub

    <Fact>
    Public Sub TheGaijiItemAsksAgainRegistersAndIsThenDisabled()
        DontAskGaiji(EditorData.Install(TSConstants.Edition.Id.Web振り分け))
        Dim faces As String() = {"ＭＳ 明朝", "ＭＳ ゴシック"}
        ' CreateSubKey opens the per-user EUDC key for code page 932, or creates it if absent.
        Dim eudc As Func(Of RegistryKey) = Function() Registry.CurrentUser.CreateSubKey("EUDC\932")
        Dim before As Object()
        Using key As RegistryKey = eudc()
            ' The existing values are saved first, so the Finally block can restore exactly what
            ' was there and remove any that did not exist.
            before = faces.Select(Function(n) key.GetValue(n)).ToArray()
            For Each n As String In faces
                ' Removing both face entries makes the gaiji look unregistered, so the item starts
                ' enabled. Passing False avoids an error when a value is absent.
                key.DeleteValue(n, False)
            Next
        End Using
        Try
            Using m As New Modal(DialogResult.Yes), f As frmMainMDI = Start(m)
                Dim gaiji As ToolStripItem = Item(f, "GaijiInstallToolStripMenuItem")
                Assert.True(gaiji.Enabled)
                gaiji.PerformClick()
                ' One registration message is expected per face, two in all, each answered Yes.
                Assert.Equal(2, m.Messages.Where(Function(t) t.Contains("を外字辞書に登録します。")).Count())
                Assert.True(New TSGaiji().NewGaijiRegisted())
                Assert.False(gaiji.Enabled)
            End Using
        Finally
            Using key As RegistryKey = eudc()
                For i As Integer = 0 To faces.Length - 1
                    If before(i) Is Nothing Then key.DeleteValue(faces(i), False) Else key.SetValue(faces(i), before(i))
                Next
            End Using
        End Try
    End Sub

End Class
