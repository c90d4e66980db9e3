Imports System.Net
Imports System.Reflection
Imports fenrorex.minoLio
Imports fenrorex.telmeRa
Imports Xunit

''' <summary>
''' 音声試聴: frmMainMDI.SetData downloads the questions' audio with the EdgeAuth cookie into the
''' work folder. frmAudioFileConditionSettingDialog joins the files into listen.mp3.
''' </summary>
Public Class AudioTests

    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>A loopback server the test starts: answers "q….mp3" with its own name's bytes, other names with 404, and keeps each request's name and cookie.</summary>
    Private Class AudioServer
        Implements IDisposable
        Public ReadOnly Url As String
        Public ReadOnly Requests As New List(Of String)
        Private ReadOnly _listener As New HttpListener

        Public Sub New()
            Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            Url = "http://127.0.0.1:" & CType(probe.LocalEndpoint, IPEndPoint).Port & "/"
            probe.Stop()
            _listener.Prefixes.Add(Url)
            _listener.Start()
            _listener.BeginGetContext(AddressOf Answer, Nothing)
        End Sub

        Private Sub Answer(ByVal ar As IAsyncResult)
            If Not _listener.IsListening Then Return
            Dim ctx As HttpListenerContext = _listener.EndGetContext(ar)
            _listener.BeginGetContext(AddressOf Answer, Nothing)
            Dim name As String = ctx.Request.Url.AbsolutePath.TrimStart("/"c)
            SyncLock Requests
                Requests.Add(name & " " & ctx.Request.Headers("Cookie"))
            End SyncLock
            If name.StartsWith("q") Then
                Dim body As Byte() = Text.Encoding.ASCII.GetBytes(name)
                ctx.Response.OutputStream.Write(body, 0, body.Length)
            Else
                ctx.Response.StatusCode = 404
            End If
            ctx.Response.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _listener.Close()
        End Sub
    End Class

    ''' <summary>
    ''' A three-question listening test made from the sample book as the wizard's らくらく作成 leaves
    ''' it, every URL pointed at the server (at fileName if given), previewed by the MDI.
    ''' </summary>
    Private Function ListeningPreview(ByVal server As AudioServer, Optional ByVal fileName As String = Nothing) As frmMainMDI
        EditorData.Install()
        TSPageSetting.GetInstance.ReadCondition(TSConstants.SettingFilePathType.印刷設定)
        TSCommonSetting.GetInstance.ReadCondition(TSConstants.CommonSettingFilePathType.利用者設定)
        TSCommon.purposeType = TSConstants.TestType.Id.リスニングテスト_らくらく作成
        Dim cond As TSConditionData = TSConditionData.GetInstance
        cond.科目 = TSConstants.Subject.Id.英語
        cond.書籍コード = "0001"
        cond.書籍バージョン = "001"
        cond.書籍インストール先 = TSConstants.runMode.インストール状況
        cond.目的 = TSConstants.TestType.Id.リスニングテスト_らくらく作成
        Dim files As TSMiniTestFiles = TSMiniTestFiles.GetInstance
        Assert.True(files.LoadFiles(cond.科目, "0001", "001", True))
        For Each row As DataRow In files.MondaiData.Data.Rows
            row("URL") = server.Url & If(fileName, "q" & row("問題番号") & ".mp3")
        Next
        Call New TSConditionDataCtrl().initCondition()
        cond.出題範囲指定方法 = TSConstants.conditionWay_range.範囲1指定
        cond.出題数指定方法 = TSConstants.conditionWay_volume.All
        cond.簡単モード総出題数 = 3
        Dim mdi As New frmMainMDI
        Assert.True(mdi.ShowNewPreview())
        Return mdi
    End Function

    ''' <summary>Clicks 音声試聴 and returns the files SetData gave the player.</summary>
    Private Function Play(ByVal mdi As frmMainMDI) As List(Of String)
        GetType(frmMainMDI).GetMethod("AudioPlayToolStripButton_Click", Flags).Invoke(mdi, {Nothing, EventArgs.Empty})
        Return CType(GetType(frmMainMDI).GetField("lstFileFullPath", Flags).GetValue(mdi), List(Of String))
    End Function

    Private Function Member(Of T)(ByVal owner As Object, ByVal name As String) As T
        Return CType(owner.GetType().GetProperty(name, Flags).GetValue(owner), T)
    End Function

    <Fact>
    Public Sub PlayDownloadsEveryQuestionWithTheTokenCookieAndReusesTheFiles()
        Using server As New AudioServer, m As New Modal
            Dim mdi As frmMainMDI = ListeningPreview(server)
            Dim played As List(Of String) = Play(mdi)
            Assert.Empty(m.Messages)
            Assert.Equal(3, played.Count)
            For Each path As String In played
                Assert.Equal(IO.Path.Combine(TSCommon.ApplicationDataFolderPath, "AudioWork"), IO.Path.GetDirectoryName(path))
                Assert.Equal(IO.Path.GetFileName(path), IO.File.ReadAllText(path))
            Next
            ' every request, also those after the loop has disposed its WebClient, carries the token cookie
            Assert.Equal(3, server.Requests.Count)
            Assert.All(server.Requests, Sub(r) Assert.Matches("^q\d+\.mp3 __token__=exp=\d+~acl=/\*~hmac=[0-9a-f]{64}$", r))
            Assert.True(Member(Of ToolStripItem)(mdi, "AudioStopToolStripButton").Enabled)

            GetType(frmMainMDI).GetMethod("AudioStopToolStripButton_Click", Flags).Invoke(mdi, {Nothing, EventArgs.Empty})
            Assert.True(Member(Of ToolStripItem)(mdi, "AudioPlayToolStripButton").Enabled)
            Assert.Equal(played, Play(mdi))
            Assert.Equal(3, server.Requests.Count)
            mdi.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub PlayOfAFileTheServerDoesNotHaveShowsTheErrorAndDoesNotPlay()
        Using server As New AudioServer, m As New Modal
            Dim mdi As frmMainMDI = ListeningPreview(server, "none.mp3")
            Play(mdi)
            Assert.StartsWith("出力する音声データがありません。", Assert.Single(m.Messages))
            Assert.False(Member(Of ToolStripItem)(mdi, "AudioStopToolStripButton").Enabled)
            mdi.Dispose()
        End Using
    End Sub

    ' 出力 writes listen.mp3: each sentence once, or twice with audio_repeat_pause silences between
    ' (the dialog opens with audio_isRpeat's choice), and the chosen pause in silences between sentences.
    <Theory>
    <InlineData(False, 3, "A SSS BB")>
    <InlineData(True, 2, "A S A SS BB S BB")>
    Public Sub OutputJoinsTheSentencesWithRepeatsAndPauses(ByVal repeat As Boolean, ByVal pause As Integer, ByVal layout As String)
        Dim silent As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "silent_1sec.mp3")
        EditorData.SetSetting("audio_isRpeat", repeat)
        EditorData.SetSetting("audio_repeat_pause", 1)
        EditorData.SetSetting("audio_silent_path", silent)
        Dim dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "listen-" & Guid.NewGuid().ToString("N"))).FullName
        Dim files As New List(Of String) From {IO.Path.Combine(dir, "a.mp3"), IO.Path.Combine(dir, "b.mp3")}
        IO.File.WriteAllText(files(0), "A")
        IO.File.WriteAllText(files(1), "BB")
        Dim listen As String = IO.Path.Combine(dir, "listen.mp3")

        Dim dialog As New frmAudioFileConditionSettingDialog()
        Using m As New Modal
            m.OnForm(Of frmAudioFileConditionSettingDialog)(
                Sub(d)
                    Member(Of TextBox)(d, "txtSec").Text = CStr(pause)
                    ' clicked from the dialog's own loop: Mono's timer doesn't tick again while this runs
                    d.BeginInvoke(New MethodInvoker(AddressOf Member(Of Button)(d, "btnOutput").PerformClick))
                End Sub).OnForm(Of Form)(Sub(f) AnswerSaveDialog(f, listen))
            Assert.True(dialog.ShowOutpuDialog(files))
            Assert.Empty(m.Messages)
        End Using
        Assert.Equal(CInt(frmAudioFileConditionSettingDialog.returnStatus.output), dialog.status)

        Dim expected As New List(Of Byte)
        For Each part As String In layout.Split(" "c)
            If part.StartsWith("S") Then
                For i As Integer = 1 To part.Length
                    expected.AddRange(IO.File.ReadAllBytes(silent))
                Next
            Else
                expected.AddRange(Text.Encoding.ASCII.GetBytes(part))
            End If
        Next
        Assert.Equal(expected.ToArray(), IO.File.ReadAllBytes(listen))
    End Sub

    ''' <summary>
    ''' Answers the save dialog (under Mono a form of a non-public type, CommonDialog+DialogForm) as a
    ''' user does: types the path over the offered name and clicks Save. With no save dialog open, it
    ''' closes the form it was given, so that the test fails instead of waiting.
    ''' </summary>
    Private Sub AnswerSaveDialog(ByVal f As Form, ByVal path As String)
        Dim save As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.GetType().Name = "DialogForm")
        If save Is Nothing Then
            f.DialogResult = DialogResult.Cancel
            Return
        End If
        save.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "listen.mp3").Text = path
        save.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
    End Sub

End Class
