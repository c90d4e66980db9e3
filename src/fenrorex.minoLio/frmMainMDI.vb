' Runs the editor's MDI main window: it refuses to start beside another instance, checks web
' access and proxy routing, loads settings, and then moves the user between the condition wizard
' and a preview child form. Menu and toolbar state follows three modes set by ChangeMenuEnabled.
' The two preview forms, _editor and _editorVirtical, share that state through CheckEditorAlive,
' ReleaseEditor and their Disposed events. For listening-type tests, audio files are downloaded
' with a token cookie into a work folder and queued in lstFileFullPathWork. MCI plays them one at
' a time, and WndProc moves to the next file each time one finishes. Zoom choices are broadcast
' through ZoomEvent and shown as check marks in two parallel menus.
Imports fenrorex.telmeRa
Public Class frmMainMDI

#Region "Declare"
    ''' <summary>
    ''' Local paths of the audio files for the current request, in the order of their URLs. SetData
    ''' rebuilds it on each call, and the print, output and play handlers read it afterwards.
    ''' </summary>
    Private lstFileFullPath As New List(Of String)    '音声ファイル配置場所．

    ''' <summary>
    ''' Playback queue. The play handlers fill it with a copy of lstFileFullPath, PlaySound always
    ''' plays its first entry, and WndProc removes that entry when playback finishes. Its count also
    ''' decides whether the Play or the Stop controls are shown.
    ''' </summary>
    Private lstFileFullPathWork As New List(Of String)
    ''' <summary>
    ''' A single fixed MCI alias, so only one file can be open at a time; PlaySound closes any open
    ''' file under this alias before opening the next one.
    ''' </summary>
    Private aliasName As String = "MediaFile"    '音声再生で使用．

    ''' <summary>
    ''' Stays False until Shown runs, so FormClosing asks for confirmation only after the window has
    ''' really been displayed; closing from Load, as on a duplicate start, skips the prompt.
    ''' </summary>
    Private _shown As Boolean
    Private _status As Status

    ''' <summary>
    ''' MCI command-string entry point of winmm.dll. It returns 0 on success, and the last argument
    ''' is the window that receives "notify" messages.
    ''' </summary>
    Private Declare Auto Function mciSendString Lib "winmm.dll" (ByVal command As String, ByVal buffer As System.Text.StringBuilder, ByVal bufferSize As Integer, ByVal hwndCallback As IntPtr) As Integer
#End Region

#Region "frmMainMDI Events"
    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmMainMDI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Reset before the duplicate check, because Me.Close below raises FormClosing, and that
        ' handler must not show its confirmation here.
        _shown = False
        If CheckAnotherProcess() = False Then
            MsgBoxErr("すでに起動しています。2つ同時には起動できません。")
            Me.Close()
            Exit Sub
        End If

        ' Read before the URL check, but used only when a test URL is configured.
        Dim ProxyTesiTimeout As Integer = CInt(My.Settings.Item("ProxyTesiTimeout"))
        ' テストURLが空の場合エラー
        If My.Settings.Item("ProxyTestUrl") = String.Empty Then
            MsgBoxErr("接続確認用URLが未設定です。")
            ' Only the message is shown and the form keeps loading; AdaptProxyFlg keeps its
            ' initial True, so downloads later go through the system proxy.
            Exit Sub
        End If

        Dim Result As ProxyEnabler.ProxyEnablerResult
        Dim ProxyTestUrl As Object = My.Settings.Item("ProxyTestUrl")
        ' Probes the configured URL within the timeout. The result says whether the probe
        ' succeeded, whether the route went through a proxy, and an error message.
        Result = ProxyEnabler.ProxyEnabler.isProxyEnabled(ProxyTestUrl, ProxyTesiTimeout)
        If Result.result = True Then
            '暫定
            AdaptProxyFlg = Result.isProxyRoute
        Else
            ' On failure AdaptProxyFlg is left unchanged (True by default), so SetData still uses
            ' the system web proxy.
            MsgBoxErr("WEBアクセス中にエラーが発生しました。" & vbCrLf & "お問い合わせの際は以下のエラー詳細をお知らせください。" & vbCrLf & vbCrLf & Result.message)
        End If

    End Sub

    ''' <summary>
    ''' 終了確認
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmMainMDI_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A Cancel answer sets e.Cancel, which keeps the window open; before Shown has run, the
        ' form closes without asking.
        If _shown AndAlso MsgBoxOKCancel("テストエディターを終了します。" & vbCrLf & "よろしいですか？") = DialogResult.Cancel Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' フォームの初期化後，表示前に行われます．
    ''' </summary>
    ''' <remarks>
    ''' frmMainMDI_Loadから移動しました．
    ''' </remarks>
    Private Sub frmMainMDI_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown

        ' From here on, closing the form asks for confirmation.
        _shown = True

        ' ShowWizard dereferences _wizard without a null check, so it must be created before any
        ' wizard call. ShowNewForm later replaces it only when it already exists.
        _wizard = New frmWizard
        ' Lets pending paint messages run so the main window is drawn before the slower setup
        ' steps below.
        Application.DoEvents()

        ''EXEの属しているドライブにてインストールされているかを判断する
        TSLog.WriteLog("基本設定ファイルの取得を開始します。", TSLog.EventName.再起動ログ)
        Dim AppConfig As New TSAppConfig
        ' GetAppSetting must succeed before anything else, because install state and edition are
        ' read from AppConfig below; on failure the editor logs it and closes.
        If AppConfig.GetAppSetting = False Then
            MsgBoxErr("システム設定ファイルの取得に失敗しました。" & vbCrLf & _
                      "テストエディターの起動を中止します。")
            TSLog.WriteLog("基本設定ファイルの取得に失敗しました。", TSLog.EventName.再起動ログ)
            Me.Close()
            Exit Sub
        End If
        TSLog.WriteLog("基本設定ファイルの取得を終了します。", TSLog.EventName.再起動ログ)
        '参照用領域に情報をセット
        Dim sysCond As TSSysCondition = TSSysCondition.GetInstance
        ' The install state is written to the shared TSSysCondition before ChangeMenuEnabled runs,
        ' because that method reads it to enable the version-check item.
        If AppConfig.IsInstalled = True Then
            sysCond.インストール状況 = TSConstants.runMode.インストール状況
        Else
            sysCond.インストール状況 = TSConstants.runMode.未インストール
        End If
        sysCond.エディション = AppConfig.EditionId
        ' Only installed copies create their subject folder, and the edition decides which one:
        ' 未介護 and 小論文 get their own, Web振り分け gets both 少人数対面 and 少人数小論文, and any other edition
        ' gets the 未選択 folder. CreateDirectory is only reached when the folder is missing.
        If AppConfig.IsInstalled = True Then
            If AppConfig.EditionId = TSConstants.Edition.Id.未介護 Then
                Dim path_binary As String = TSCommon.SubjectFolderPath(True, TSConstants.Subject.Id.未介護)
                If System.IO.Directory.Exists(path_binary) = False Then
                    System.IO.Directory.CreateDirectory(path_binary)
                End If
            ElseIf AppConfig.EditionId = TSConstants.Edition.Id.Web振り分け Then
                Dim path_binary As String = TSCommon.SubjectFolderPath(True, TSConstants.Subject.Id.少人数対面)
                If System.IO.Directory.Exists(path_binary) = False Then
                    System.IO.Directory.CreateDirectory(path_binary)
                End If
                Dim path_essay As String = TSCommon.SubjectFolderPath(True, TSConstants.Subject.Id.少人数小論文)
                If System.IO.Directory.Exists(path_essay) = False Then
                    System.IO.Directory.CreateDirectory(path_essay)
                End If
            ElseIf AppConfig.EditionId = TSConstants.Edition.Id.小論文 Then
                Dim path_binary As String = TSCommon.SubjectFolderPath(True, TSConstants.Subject.Id.小論文)
                If System.IO.Directory.Exists(path_binary) = False Then
                    System.IO.Directory.CreateDirectory(path_binary)
                End If
            Else
                Dim path_binary As String = TSCommon.SubjectFolderPath(True, TSConstants.Subject.Id.未選択)
                If System.IO.Directory.Exists(path_binary) = False Then
                    System.IO.Directory.CreateDirectory(path_binary)
                End If
            End If
        End If

        '-----------------------------------------------------------

        TSLog.WriteLog("メニューの使用禁止を開始します。", TSLog.EventName.再起動ログ)
        ' Puts the menus into the none mode while startup work runs; InitForm applies the same
        ' mode again later.
        ChangeMenuEnabled(Status.none)
        TSLog.WriteLog("メニューの使用禁止を終了します。", TSLog.EventName.再起動ログ)

        '(1)印刷設定を取得
        TSLog.WriteLog("印刷設定ファイル情報の取得を開始します。", TSLog.EventName.再起動ログ)
        ' Print settings are loaded here, before any preview exists, so the first preview and the
        ' page-setting dialog can read them.
        TSPageSetting.GetInstance.ReadCondition(TSConstants.SettingFilePathType.印刷設定)
        TSLog.WriteLog("印刷設定ファイル情報の取得を終了します。", TSLog.EventName.再起動ログ)

        '(2)各種設定取得
        TSLog.WriteLog("各種設定ファイル情報の取得を開始します。", TSLog.EventName.再起動ログ)
        TSCommonSetting.GetInstance.ReadCondition(TSConstants.CommonSettingFilePathType.利用者設定)
        TSLog.WriteLog("各種設定ファイル情報の取得を終了します。", TSLog.EventName.再起動ログ)

        '(3)外字登録
        TSLog.WriteLog("外字辞書にWordの外字を登録します。", TSLog.EventName.再起動ログ)
        Dim gaiji As New TSGaiji
        ' Registers the Word external characters at every start. Shown itself checks no result
        ' from this call.
        gaiji.RegistGaiji()
        TSLog.WriteLog("外字辞書にWordの外字を登録しました。", TSLog.EventName.再起動ログ)

        '(4)音声ファイルの削除
        TSLog.WriteLog("作業フォルダの音声ファイルを削除します。", TSLog.EventName.再起動ログ)

        ' Empties the audio work folder at start. SetData skips downloading any file whose name is
        ' already there, so this clearing makes each session fetch the audio again.
        deleteAudioFiles(System.IO.Path.Combine(TSCommon.ApplicationDataFolderPath, My.Settings.audio_work_path))

        TSLog.WriteLog("作業フォルダの音声ファイルを削除しました。", TSLog.EventName.再起動ログ)

        TSLog.WriteLog("テストエディター起動処理を終了します。", TSLog.EventName.再起動ログ)

        ' Title carries the edition name taken from the configuration read above.
        Me.Text = "Ｚ会 テストエディター - " & AppConfig.EditionName & " - "

        '初期化（テストエディター起動時の処理）
        InitForm()

        ' Flushes pending UI work so the main window is fully painted before the wizard dialog
        ' opens over it.
        Application.DoEvents()

        ' Opens the wizard at its default tab, the purpose-selection tab.
        ShowWizard()
    End Sub

    ''' <summary>
    ''' 現在開いているプレビュー画面を閉じる
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EditorClosed() Handles _editor.ClosedEvent
        ' Disposing the closed preview also raises its Disposed event, which Editor_Disposed
        ' handles by putting the menus back into the none mode.
        _editor.Dispose()
    End Sub

    ''' <summary>
    ''' Same chain for the vertical preview: dispose on close, then Editor_Disposed resets the
    ''' menus.
    ''' </summary>
    Private Sub EditorClosedVirtical() Handles _editorVirtical.ClosedEvent
        _editorVirtical.Dispose()
    End Sub
    ''' <summary>
    ''' 新規作成の新しいフォームの表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowNewForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click, NewToolStripButton.Click
        '現在2種類のプレビュータイプ（縦横使い分け）がある．
        ' 宣言している2つをそれぞれ開き直すことで対応する．
        '同時に開かない想定

        If Me.CheckEditorAlive = True Then
            'プレビューが開かれている場合は，破棄して開くか警告を出す
            If MsgBoxOKCancel("表示中のテストを破棄します。" & vbCrLf & "よろしいですか？") = DialogResult.Cancel Then
                ' Cancel keeps the current preview and does not open the wizard.
                Exit Sub
            End If
            'プレビューを破棄
            Me.ReleaseEditor()
        End If

        '強制的に不要な領域を開放
        GC.Collect()

        ' The old wizard is disposed and a new one built, so the wizard starts from a fresh state
        ' and is not reused with the previous run's entries.
        If Not _wizard Is Nothing Then
            _wizard.Dispose()
            _wizard = New frmWizard
        End If

        ' No tab is passed, so the wizard opens at the purpose-selection tab.
        Me.ShowWizard()
    End Sub

    ''' <summary>
    ''' 試験内容保存ファイルを選択し，データを復元する．
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OpenFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click, OpenToolStripMenuItem.Click
        'ファイル選択
        Dim frm As New frmSave
        ' Files are chosen in frmSave; Open returns True only when a file was picked, and only
        ' then is the current preview discarded.
        frm.StartPosition = FormStartPosition.CenterScreen

        '強制的に不要な領域を開放
        GC.Collect()

        ' The current preview is released only after a file is confirmed, so cancelling the dialog
        ' keeps what is on screen.
        If frm.Open(frmSave.dialogMode.open) = True Then
            '前の画面を破棄
            If Me.CheckEditorAlive = True Then
                Me.ReleaseEditor()
            End If

            ' The restored data is shown through OpenSaveData; its Boolean result is not checked
            ' here.
            Me.OpenSaveData()
        End If
    End Sub

    ''' <summary>
    ''' 試験内容を保存
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SaveFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click, SaveToolStripMenuItem.Click
        ' Saving needs a live preview, because every branch below reads its output data from an
        ' editor form.
        If Me.CheckEditorAlive = False Then
            MsgBoxErr("プレビューが開かれていないため保存できません。")
            Exit Sub
        End If

        Dim frm As New frmSave
        frm.StartPosition = FormStartPosition.CenterScreen

        Dim data As TSConditionData = TSConditionData.GetInstance
        ' The 少人数対面 subject is always shown in the vertical editor, so its data comes from
        ' _editorVirtical; the other subjects use _editor.
        If data.科目 = TSConstants.Subject.Id.少人数対面 Then
            frm.Save(frmSave.dialogMode.save, _editorVirtical.OutputMondaiData, _editorVirtical.OutputSetsumonData, _editorVirtical.ClassName)
        Else
            ' The two long-sentence purposes save question, frame and new-line data plus the class
            ' name instead of the question/sub-question pair, so frmSave gets a different set of
            ' arguments.
            If TSCommon.purposeType = TSConstants.TestType.Id.記述_確認テスト_２問１セット OrElse TSCommon.purposeType = TSConstants.TestType.Id.自由英作_確認テスト Then
                frm.Save(frmSave.dialogMode.save, _editor.OutputLongSentenceFillingQuestionData, _editor.OutputLongSentenceFillingFramesData, _editor.OutputLongSentenceFillingNewLineData, _editor.ClassName)
            Else
                frm.Save(frmSave.dialogMode.save, _editor.OutputMondaiData, _editor.OutputSetsumonData, _editor.ClassName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Plays only the audio for the selected question (SetData(False)); if that question has no
    ''' row, SetData falls back to all questions in the editor.
    ''' </summary>
    Private Sub AudioPlayToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AudioPlayToolStripButton.Click

        If Me.CheckEditorAlive = False Then
            MsgBoxErr("プレビューが開かれていないため保存できません。")
            Exit Sub
        End If

        ' A failed download has already shown a message, so playback is simply not started.
        If SetData(False) = False Then
            Exit Sub
        End If

        ' The queue gets a fresh copy, so removing played entries in WndProc leaves
        ' lstFileFullPath intact for printing and output.
        Me.lstFileFullPathWork.Clear()

        For Each item As String In lstFileFullPath
            lstFileFullPathWork.Add(item)
        Next

        ' Starts the first queued file; later files follow through WndProc notifications.
        PlaySound()

    End Sub

    Private Sub AudioStopToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AudioStopToolStripButton.Click

        ' The queue is emptied before StopSound, so StopSound sees a count of 0 and shows the Play
        ' controls again.
        Me.lstFileFullPathWork.Clear()

        StopSound()

    End Sub

    ''' <summary>
    ''' 音声をＷebからダウンロードし、ファイルフルパスをリストに格納します
    '''  
    ''' </summary>
    ''' <param name="vFlgAllPlay">
    ''' </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetData(ByVal vFlgAllPlay As Boolean) As Boolean

        ' Downloads the audio for the selected question, or for all questions when vFlgAllPlay is
        ' True, into the work folder and records the local paths in lstFileFullPath. Returns False
        ' after any download error, leaving lstFileFullPath with only the files handled so far.
        Dim item As String
        Dim KazoeUniqueNoList As List(Of String)
        Dim drMiniTest As DataRow
        Dim lstAudioUrl As List(Of String)
        Dim files As String()
        Dim fileUpdated As DateTime
        Dim Result As Boolean

        ' The selected question is read from the horizontal editor form.
        Dim UniqueNo As String = Me._editor.SelectUniqueNo
        lstAudioUrl = New List(Of String)

        'カゾエだけ聞く
        drMiniTest = TSMiniTestDataControler.GetMondaiDataRow(UniqueNo)
        '全問聞く or 対象の問題が解答未設定の場合（対象の問題が存在しない）は全問分のURLを取得する
        If vFlgAllPlay = True OrElse drMiniTest Is Nothing Then
            KazoeUniqueNoList = _editor.GetUniqueNoList()
            For Each item In KazoeUniqueNoList
                drMiniTest = TSMiniTestDataControler.GetMondaiDataRow(item)
                If drMiniTest IsNot Nothing Then
                    lstAudioUrl.Add(drMiniTest("URL"))
                End If
            Next
        Else
            lstAudioUrl.Add(drMiniTest("URL"))
        End If
        ' The same folder is cleared at startup by deleteAudioFiles, so files here are only those
        ' fetched during this session.
        Dim targetDir As String = System.IO.Path.Combine(TSCommon.ApplicationDataFolderPath, My.Settings.audio_work_path)
        ' 作業フォルダが存在しない場合作成する
        If System.IO.Directory.Exists(targetDir) = False Then
            System.IO.Directory.CreateDirectory(targetDir)
        End If
        ' Cleared before the loop, so after a failed download the list holds only the entries
        ' handled before the failure.
        lstFileFullPath.Clear()
        files = System.IO.Directory.GetFiles(targetDir, "*.mp3", System.IO.SearchOption.AllDirectories)

        fileUpdated = New DateTime()
        Dim strFilnems As String = String.Empty
        Dim strFullPath As String = String.Empty
        ' 音声ファイルダウンロード
        Dim WebClient As New System.Net.WebClient
        ' AdaptProxyFlg comes from the startup probe: False means a direct connection (Proxy =
        ' Nothing), and True uses the system web proxy.
        If AdaptProxyFlg = False Then
            WebClient.Proxy = Nothing
        Else
            '既定のプロキシを優先する (デフォルト)
            WebClient.Proxy = System.Net.WebRequest.GetSystemWebProxy()
        End If

        ' One token cookie is built per call and sent with every download in the loop.
        WebClient.Headers(System.Net.HttpRequestHeader.Cookie) = CreateAkamaiTokenCookie()
        For Each item In lstAudioUrl
            ' The local file name is the last "/" segment of the URL: for example "a/b/q1.mp3" is
            ' split into ["a","b","q1.mp3"], and index 3-1=2 gives "q1.mp3". Two URLs ending in
            ' the same name map to the same local file.
            strFilnems = item.Split("/")(item.Split("/").Length - 1)

            '音声ファイルの存在すればダウンロードを行いません
            strFullPath = System.IO.Path.Combine(targetDir, strFilnems)
            ' An existing file of that name is reused as-is, with no check of its age or size.
            If System.IO.File.Exists(strFullPath) = True Then
            Else

                Try
                    WebClient.DownloadFile(item, strFullPath)
                Catch wex As System.Net.WebException
                    ' A WebException is reported as "no audio data to output" with the server
                    ' message and stops the whole request.
                    MsgBoxErr("出力する音声データがありません。" & Environment.NewLine & Environment.NewLine & wex.Message)
                    Return False
                Catch ex As Exception
                    MsgBoxErr("Webからの音声ファイルのダウンロードに失敗しました。" & Environment.NewLine & Environment.NewLine & ex.Message)
                    Return False
                End Try

                WebClient.Dispose()
            End If
            ' Each URL adds its path, whether freshly downloaded or already present, so
            ' lstFileFullPath follows the order of lstAudioUrl.
            lstFileFullPath.Add(strFullPath)
        Next

        Return True
    End Function
    Private Function CreateAkamaiTokenCookie()
        Dim tokenName As String = My.Settings.Akamai_TokenKey
        Dim tokenCookieName As String = My.Settings.Akamai_TokenCookieName
        Dim tokenCookie As String
        Dim tokenCookieDomain As String = My.Settings.Akamai_TokenCookieDomain

        Dim config As New com.Akamai.EdgeAuth.AkamaiTokenConfig()
        config.Key = tokenName
        config.Window = 300

        ' ACLを指定する場合以下のプロパティを設定する
        config.Acl = "/*"

        Dim token As String = com.Akamai.EdgeAuth.AkamaiTokenGenerator.GenerateToken(config)
        ' Only name and token are joined; tokenCookieDomain is read but does not appear in the
        ' returned string.
        tokenCookie = tokenCookieName & "=" & token

        Return tokenCookie

    End Function
    ''' <summary>
    ''' Sends a HEAD request and parses the Last-Modified header as a DateTime. A missing header or
    ''' a request failure surfaces as an exception from Parse or GetResponse; the Finally block
    ''' still closes the response.
    ''' </summary>
    Public Function GetLastModified(ByVal url As String) As DateTime
        Dim resValue As Boolean = True
        Dim req As System.Net.WebRequest = System.Net.WebRequest.Create(url)
        req.Method = "HEAD"
        ' 100 × 60 × 1000 = 6,000,000 ms, that is 100 minutes.
        req.Timeout = 100 * 60 * 1000  'ミリ秒(msec)
        req.PreAuthenticate = True
        ' PreAuthenticate together with the process's default credentials lets servers that
        ' require Windows authentication answer the HEAD request.
        req.Credentials = System.Net.CredentialCache.DefaultCredentials
        Dim res As System.Net.WebResponse = Nothing
        Try
            res = req.GetResponse()
            Dim sLastModified As String = res.Headers("Last-Modified")
            Return DateTime.Parse(sLastModified)
        Finally
            'HttpWebResponseをクローズする
            If Not res Is Nothing Then
                ' The response is closed in Finally, so the connection is given back whether
                ' parsing succeeds or throws.
                res.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' True when the server's Last-Modified is later than localDate. For example, a server time of
    ''' 10:05 against a local time of 10:00 gives Compare &gt; 0, so True; equal times give False.
    ''' </summary>
    Public Function NeedUpdate(ByVal uri As Uri, ByVal localDate As DateTime) As Boolean
        Dim resValue As Boolean = True
        Dim req As System.Net.WebRequest = System.Net.WebRequest.Create(uri)
        req.Method = "HEAD"
        ' Same 100-minute timeout as GetLastModified.
        req.Timeout = 100 * 60 * 1000  'ミリ秒(msec)
        req.PreAuthenticate = True
        req.Credentials = System.Net.CredentialCache.DefaultCredentials
        Dim res As System.Net.WebResponse = Nothing
        Try
            res = req.GetResponse()
            Dim sLastModified As String = res.Headers("Last-Modified")
            Dim dtModified As DateTime = DateTime.Parse(sLastModified)
            ' The comparison result is returned from inside the Try; the Finally still closes the
            ' response first.
            Return DateTime.Compare(dtModified, localDate) > 0
        Finally
            'HttpWebResponseをクローズする
            If Not res Is Nothing Then
                res.Close()
            End If
        End Try

        Return resValue
    End Function

    ''' <summary>
    ''' 作業リストの先頭の音声ファイルを再生します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PlaySound()

        ' The Play/Stop controls follow the queue length: with items left, Stop is shown, and once
        ' the queue is empty, Play comes back.
        CangeMenuButtonEnabled(lstFileFullPathWork.Count > 0)

        Dim strFileName As String = String.Empty
        Dim fileUrl As String = String.Empty

        If lstFileFullPathWork.Count > 0 Then
            fileUrl = Me.lstFileFullPathWork(0)

            ' The shared alias is closed before it is reused, because an MCI open under an alias
            ' that is still open would not succeed.
            StopSound()

            ' The path is quoted so paths containing spaces reach MCI as one argument.
            strFileName = "open """ & fileUrl & """ alias " & aliasName
            ' MCI returns 0 on success; if the open fails, nothing is played and the queue waits
            ' until the user acts again.
            If mciSendString(strFileName, Nothing, 0, IntPtr.Zero) = 0 Then
                strFileName = "play " & aliasName & " notify"
                ' "notify" with this window's handle makes MCI post a completion message to this
                ' form, which WndProc uses to move to the next file.
                mciSendString(strFileName, Nothing, 0, Me.Handle.ToInt32)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Stops and closes the shared alias. Return codes are ignored, so callers such as PlaySound
    ''' and ReleaseEditor call it whether or not a file is open.
    ''' </summary>
    Private Sub StopSound()
        ' Updates the controls first, so when the queue has already been cleared the Play controls
        ' reappear.
        CangeMenuButtonEnabled(lstFileFullPathWork.Count > 0)
        Dim strFileName As String = "stop " & aliasName
        mciSendString(strFileName, Nothing, 0, IntPtr.Zero)
        strFileName = "close " & aliasName
        mciSendString(strFileName, Nothing, 0, IntPtr.Zero)
    End Sub

    ''' <summary>
    ''' Swaps the two control pairs: when pPlaying is True only Stop is visible and enabled, and
    ''' when False only Play is, so exactly one pair is visible at a time.
    ''' </summary>
    Private Sub CangeMenuButtonEnabled(ByVal pPlaying As Boolean)
        Me.AudioPlayToolStripMenuItem.Enabled = Not pPlaying
        Me.AudioPlayToolStripMenuItem.Visible = Not pPlaying
        Me.AudioPlayToolStripButton.Enabled = Not pPlaying
        Me.AudioPlayToolStripButton.Visible = Not pPlaying
        Me.AudioStopToolStripMenuItem.Enabled = pPlaying
        Me.AudioStopToolStripMenuItem.Visible = pPlaying
        Me.AudioStopToolStripButton.Enabled = pPlaying
        Me.AudioStopToolStripButton.Visible = pPlaying
    End Sub

    ''' <summary>
    ''' Deletes every file directly in pDir, of any extension; subfolders are left alone. A missing
    ''' folder is a no-op.
    ''' </summary>
    Private Sub deleteAudioFiles(ByVal pDir As String)
        If System.IO.Directory.Exists(pDir) = False Then
            Return
        End If
        ' The first failed delete ends the loop and shows a single message; the rest of the files
        ' stay.
        Try
            Dim Filesname As String() = System.IO.Directory.GetFiles(pDir)
            Dim strFileName As String
            For Each strFileName In Filesname
                System.IO.File.Delete(strFileName)
            Next
        Catch ex As Exception
            MsgBoxErr("音声ファイルの削除に失敗しました。")
        End Try
    End Sub

    ''' <summary>
    ''' 再生の停止時に呼ばれる
    ''' </summary>
    ''' <param name="m"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Per the summary, this is the completion message that MCI posts to this form for the
        ' "play … notify" command in PlaySound. Only WParam 1 advances the queue: it closes the
        ' finished file, removes it from the head and starts the next one, and an emptied queue
        ' just brings back the Play controls.
        If (m.Msg = &H3B9) Then
            If m.WParam.ToInt32() = 1 Then
                StopSound()
                lstFileFullPathWork.RemoveAt(0)
                PlaySound()
            End If
        End If
        ' Every message, including the handled one, still goes on to the base window procedure.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' 印刷用設定画面表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PageSettingToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSettingToolStripButton.Click, PageSettingToolStripMenuItem.Click
        ' The page-setting dialog gets enabled = True only when no preview is open.
        Dim frm As New frmPageSetting
        Dim enabled As Boolean = True
        enabled = Not Me.CheckEditorAlive
        frm.StartPosition = FormStartPosition.CenterScreen
        '印刷設定適用時は再描画
        If frm.ShowForm(enabled) Then
            ' If the settings were applied and a preview is open, it is redrawn with them.
            If Me.CheckEditorAlive = True Then
                Me.RefreshPreview()
            End If
        End If
    End Sub

    ''' <summary>
    ''' 印刷
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PrintToolStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click, PrintToolStripMenuItem.Click

        ' For the two listening-type purposes, all audio is downloaded first (SetData(True)) and
        ' the audio dialog receives the local paths before the print dialog.
        Dim data As TSConditionData = TSConditionData.GetInstance
        Dim dlg As frmOutputDialog
        If data.目的 = TSConstants.TestType.Id.聴解_確認テスト OrElse _
           data.目的 = TSConstants.TestType.Id.リスニング_確認テスト Then

            If SetData(True) = False Then
                Exit Sub
            End If

            Dim dlgOpt As New frmAudioFileConditionSettingDialog
            dlgOpt.ShowOutpuDialog(lstFileFullPath)
            dlgOpt.Close()
            ' A dialog status of 1 ends printing before the print dialog appears.
            If dlgOpt.status = 1 Then
                Exit Sub
            End If
        End If

        dlg = New frmOutputDialog
        ' The form that supplies the data follows the same choice as saving: the vertical editor
        ' for 少人数対面, and the long-sentence data for the two long-sentence purposes.
        If data.科目 = TSConstants.Subject.Id.少人数対面 Then
            dlg.ShowPrinDialog(_editorVirtical.OutputMondaiData, _editorVirtical.OutputSetsumonData, _editorVirtical.ClassName, _editorVirtical.SelectedPattern, _editorVirtical.PageSetting)
        ElseIf TSCommon.purposeType = TSConstants.TestType.Id.記述_確認テスト_２問１セット OrElse TSCommon.purposeType = TSConstants.TestType.Id.自由英作_確認テスト Then
            ' Question, frame and new-line data come from _editor, as for saving (a reopened test's data is there).
            dlg.ShowPrinDialog(_editor.OutputLongSentenceFillingQuestionData, _editor.OutputLongSentenceFillingFramesData, _editor.OutputLongSentenceFillingNewLineData, _editor.ClassName, _editor.SelectedPattern, _editor.PageSetting)
        Else
            dlg.ShowPrinDialog(_editor.OutputMondaiData, _editor.OutputSetsumonData, _editor.ClassName, _editor.SelectedPattern, _editor.PageSetting)
        End If
    End Sub

    ''' <summary>
    ''' 終了
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Goes through FormClosing, so the user is asked to confirm once Shown has run.
        Me.Close()
    End Sub

    ''' <summary>
    ''' 作成条件設定画面に戻る
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RenewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenewToolStripButton.Click, RenewToolStripMenuItem.Click
        ' Acts only while a preview is open; otherwise the click does nothing.
        If Me.CheckEditorAlive = True Then
            'プレビューが開かれている場合は破棄する
            If MsgBoxOKCancel("表示中のテストを閉じ、再作成しますか？") = DialogResult.Cancel Then
                Exit Sub
            End If
            Me.ReleaseEditor()

            '強制的に不要な領域を開放
            GC.Collect()
            ' Rebuilds the preview from the current condition data without reopening the wizard;
            ' if creating the test fails, ShowNewPreview itself returns to the wizard.
            Me.ShowNewPreview()
        End If
    End Sub

    ''' <summary>
    ''' 印刷データ作成
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OutputToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutputToolStripButton.Click, OutputToolStripMenuItem.Click


        ' Same flow as printing: listening-type tests first download all audio and go through the
        ' audio dialog, then the output dialog gets the editor data.
        Dim data As TSConditionData = TSConditionData.GetInstance
        Dim dlg As frmOutputDialog
        If data.目的 = TSConstants.TestType.Id.聴解_確認テスト OrElse _
           data.目的 = TSConstants.TestType.Id.リスニング_確認テスト Then

            If SetData(True) = False Then
                Exit Sub
            End If

            Dim dlgOpt As New frmAudioFileConditionSettingDialog
            dlgOpt.ShowOutpuDialog(lstFileFullPath)
            dlgOpt.Close()
            ' Status 1 from the audio dialog ends the output before the output dialog appears.
            If dlgOpt.status = 1 Then
                Exit Sub
            End If
        End If

        dlg = New frmOutputDialog
        If data.科目 = TSConstants.Subject.Id.少人数対面 Then
            ' The data source is chosen by the same rule as in SaveFile and printing.
            dlg.ShowOutpuDialog(_editorVirtical.OutputMondaiData, _editorVirtical.OutputSetsumonData, _editorVirtical.ClassName, _editorVirtical.SelectedPattern, _editorVirtical.PageSetting)
        ElseIf TSCommon.purposeType = TSConstants.TestType.Id.記述_確認テスト_２問１セット OrElse TSCommon.purposeType = TSConstants.TestType.Id.自由英作_確認テスト Then
            dlg.ShowOutpuDialog(_editor.OutputLongSentenceFillingQuestionData, _editor.OutputLongSentenceFillingFramesData, _editor.OutputLongSentenceFillingNewLineData, _editor.ClassName, _editor.SelectedPattern, _editor.PageSetting)
        Else
            dlg.ShowOutpuDialog(_editor.OutputMondaiData, _editor.OutputSetsumonData, _editor.ClassName, _editor.SelectedPattern, _editor.PageSetting)
        End If
    End Sub

    ''' <summary>
    ''' ツールバー表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBarToolStripMenuItem.Click
        ' The toolbar's visibility mirrors the menu item's check state after the click.
        Me.tsMenu.Visible = Me.ToolBarToolStripMenuItem.Checked
    End Sub

    ''' <summary>
    ''' 各種設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommonSettingToolStripMenuItem.Click, CommonSettingStripButton.Click
        Dim frm As New frmCommonSetting
        frm.StartPosition = FormStartPosition.CenterScreen
        ' The preview is refreshed only when the settings dialog reports that they were applied
        ' and a preview is open.
        If frm.ShowForm = True Then
            If Me.CheckEditorAlive = True Then
                Me.RefreshPreview()
            End If
        End If
    End Sub

    ''' <summary>
    ''' 書籍追加（テストエディターインストーラー起動）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AddBookToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddBookToolStripMenuItem.Click
        Try
            ' The installer is looked for next to this executable; once it starts, the main form
            ' is disposed and this instance ends its work.
            System.Diagnostics.Process.Start(System.IO.Path.Combine(Application.StartupPath, "zkTEBookInstaller.exe"))
            Me.Dispose()
            Exit Sub
        Catch ex As Exception
            ' If the installer cannot be started, the editor stays open and shows an error.
            MsgBoxErr("書籍インストーラーの起動に失敗しました。")
        End Try
    End Sub

    ''' <summary>
    ''' バージョン情報
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Dim frm As New frmAbout
        frm.ShowDialog()
    End Sub

    Private Sub HelpToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click
        ' Forwards to the Help menu item, so the toolbar button shows the same context-dependent
        ' help topic.
        HelpToolStripMenuItem.PerformClick()
    End Sub

    Private Sub VersionCheckToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionCheckToolStripMenuItem.Click
        Try
            Dim sysCond As TSSysCondition = TSSysCondition.GetInstance
            ' The updater is started by a bare file name, resolved by Process.Start.
            Dim strPath As String = "zkTEUpdater.exe"

            '文字列を連結し引数を作成、外部化不要
            Dim arg As String = _
                    String.Format("{0}{1} {2}{3} {4}{5}", _
                                  "EDIT=", CInt(sysCond.エディション), _
                                  "PGM=", My.Application.Info.AssemblyName(), "VER=", CStr(My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & _
                                 My.Application.Info.Version.Build & "." & My.Application.Info.Version.Revision))

            System.Diagnostics.Process.Start(strPath, arg)


        Catch ex As Exception
            MsgBoxErr("バージョンの確認に失敗しました。")
        End Try
    End Sub

    Private Function versionChecker(ByVal localAppVer As String, ByVal serverAppVer As String) As Integer
        If localAppVer.Equals(serverAppVer) = True Then
            Return 0
        End If
        Dim local() As String
        local = Split(localAppVer, ".", , CompareMethod.Binary)
        Dim server() As String
        server = Split(serverAppVer, ".", , CompareMethod.Binary)

        Dim checkNum As Integer = 0
        For index = 0 To local.Length - 1
            checkNum = CInt(local(index)) - CInt(server(index))
            If Not checkNum = 0 Then
                If checkNum > 0 Then
                    Exit For
                End If
                Exit For
            End If
        Next
        Return checkNum

    End Function

    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        ' Help opens one topic while a preview is open and another otherwise.
        If CheckEditorAlive() Then
            TsHelp.OpenHelpWindow("02050101")
        Else
            TsHelp.OpenHelpWindow("01010101")
        End If
    End Sub

    Private Sub GoBackToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoBackToolStripButton.Click
        If CheckEditorAlive() Then
            ' With a preview open, the user must confirm; OK releases it, and Cancel leaves
            ' everything as it is.
            If MsgBoxOKCancel("プレビュー画面を終了し、条件設定に戻ります。" & vbCrLf & _
                              "よろしいですか？") = DialogResult.OK Then
                ReleaseEditor()
            Else
                Exit Sub
            End If
        End If
        Dim data As TSConditionData = TSConditionData.GetInstance
        ' The wizard reopens at the tab where that purpose is edited; a purpose not listed in
        ' either case leaves the wizard closed.
        Select Case data.目的
            Case TSConstants.TestType.Id.聴解_ミニテスト, _
                  TSConstants.TestType.Id.記述_確認テスト_２問１セット, _
                   TSConstants.TestType.Id.聴解_確認テスト
                ShowWizard(TSConstants.wizardTabIndex.問題作成タブ)
            Case TSConstants.TestType.Id.単語_ミニテスト, _
                 TSConstants.TestType.Id.自由英作_確認テスト, _
                 TSConstants.TestType.Id.リスニング_確認テスト
                ShowWizard(TSConstants.wizardTabIndex.問題数指定タブ)
        End Select
    End Sub

#End Region

#Region "メニューの制御"
    ''' <summary>
    ''' Menu modes: wizard leaves the base state of ChangeMenuEnabled untouched, preview enables the
    ''' editing commands, and none enables the commands that can start or open a test.
    ''' </summary>
    Private Enum Status
        wizard = 0
        preview = 1
        none = 2
    End Enum

    ''' <summary>
    ''' Sets every item to a base state first, then enables items for the given mode, so the result
    ''' never depends on the previous mode.
    ''' </summary>
    Private Sub ChangeMenuEnabled(ByVal status As Status)
        Me.FileMenu.Enabled = True

        Me.NewToolStripMenuItem.Enabled = False
        Me.NewToolStripButton.Enabled = False
        Me.OpenToolStripMenuItem.Enabled = False
        Me.OpenToolStripButton.Enabled = False
        Me.SaveToolStripMenuItem.Enabled = False
        Me.SaveToolStripButton.Enabled = False
        '開く・保存は当面使用禁止とする
        Me.OpenToolStripMenuItem.Visible = False
        Me.OpenToolStripButton.Visible = False
        Me.SaveToolStripMenuItem.Visible = False
        Me.SaveToolStripButton.Visible = False

        Me.AudioPlayToolStripMenuItem.Enabled = False
        Me.AudioPlayToolStripMenuItem.Visible = True
        Me.AudioPlayToolStripButton.Enabled = False
        Me.AudioPlayToolStripButton.Visible = True
        Me.AudioStopToolStripMenuItem.Enabled = False
        Me.AudioStopToolStripMenuItem.Visible = False
        Me.AudioStopToolStripButton.Enabled = False
        Me.AudioStopToolStripButton.Visible = False
        Me.RenewToolStripMenuItem.Enabled = False
        Me.RenewToolStripButton.Enabled = False
        Me.PrintToolStripMenuItem.Enabled = False
        Me.PrintToolStripButton.Enabled = False
        Me.OutputToolStripMenuItem.Enabled = False
        Me.OutputToolStripButton.Enabled = False
        Me.PageSettingToolStripMenuItem.Enabled = False
        Me.PageSettingToolStripButton.Enabled = False
        Me.ExitToolStripMenuItem.Enabled = True
        Me.ViewMenu.Enabled = True
        Me.ToolBarToolStripMenuItem.Enabled = True
        Me.ZoomToolStripDropDownButton.Enabled = False
        Me.ZoomToolStripMenuItem.Enabled = False
        Me.ToolsMenu.Enabled = True
        Me.CommonSettingToolStripMenuItem.Enabled = False
        Me.CommonSettingStripButton.Enabled = False
        Me.AddBookToolStripMenuItem.Enabled = False
        Me.HelpMenu.Enabled = True
        Me.HelpToolStripButton.Enabled = True
        Me.AboutToolStripMenuItem.Enabled = True


        Dim sysCond As TSSysCondition = TSSysCondition.GetInstance
        ' Version checking is offered only when the copy counts as installed.
        If sysCond.インストール状況 = TSConstants.runMode.未インストール Then
            Me.VersionCheckToolStripMenuItem.Enabled = False
        Else
            Me.VersionCheckToolStripMenuItem.Enabled = True
        End If
        Me.GoBackToolStripButton.Enabled = False

        Select Case status
            ' The wizard mode adds nothing, so only Exit, the View/Tools/Help menus, the toolbar
            ' toggle, Help, About and possibly version check stay usable while the wizard is open.
            Case Status.wizard
            Case Status.preview
                NewToolStripMenuItem.Enabled = True
                NewToolStripButton.Enabled = True
                OpenToolStripMenuItem.Enabled = True
                OpenToolStripButton.Enabled = True
                SaveToolStripMenuItem.Enabled = True
                SaveToolStripButton.Enabled = True
                OpenToolStripMenuItem.Visible = True
                OpenToolStripButton.Visible = True
                SaveToolStripMenuItem.Visible = True
                SaveToolStripButton.Visible = True
                ' Audio playback is offered only for the two listening-type purposes. Stop starts
                ' hidden, and CangeMenuButtonEnabled swaps the two once playback begins.
                If TSCommon.purposeType = TSConstants.TestType.Id.リスニング_確認テスト OrElse TSCommon.purposeType = TSConstants.TestType.Id.聴解_確認テスト Then

                    AudioPlayToolStripMenuItem.Enabled = True
                    AudioPlayToolStripMenuItem.Visible = True
                    AudioPlayToolStripButton.Enabled = True
                    AudioPlayToolStripButton.Visible = True
                End If
                If TSCommon.purposeType = TSConstants.TestType.Id.リスニング_確認テスト OrElse TSCommon.purposeType = TSConstants.TestType.Id.聴解_確認テスト Then

                    AudioStopToolStripMenuItem.Enabled = False
                    AudioStopToolStripMenuItem.Visible = False
                    AudioStopToolStripButton.Enabled = False
                    AudioStopToolStripButton.Visible = False
                End If
                RenewToolStripMenuItem.Enabled = True
                RenewToolStripButton.Enabled = True
                PrintToolStripMenuItem.Enabled = True
                PrintToolStripButton.Enabled = True
                OutputToolStripMenuItem.Enabled = True
                OutputToolStripButton.Enabled = True
                PageSettingToolStripMenuItem.Enabled = True
                PageSettingToolStripButton.Enabled = True
                ZoomToolStripDropDownButton.Enabled = True
                ZoomToolStripMenuItem.Enabled = True
                CommonSettingToolStripMenuItem.Enabled = True
                CommonSettingStripButton.Enabled = True
                AddBookToolStripMenuItem.Enabled = True
                GoBackToolStripButton.Enabled = True
            Case Status.none
                NewToolStripMenuItem.Enabled = True
                NewToolStripButton.Enabled = True
                OpenToolStripMenuItem.Enabled = True
                OpenToolStripButton.Enabled = True
                ' In the none mode, Save is visible but disabled, since there is no preview to
                ' save.
                SaveToolStripMenuItem.Enabled = False
                SaveToolStripButton.Enabled = False
                OpenToolStripMenuItem.Visible = True
                OpenToolStripButton.Visible = True
                SaveToolStripMenuItem.Visible = True
                SaveToolStripButton.Visible = True
                PageSettingToolStripMenuItem.Enabled = True
                PageSettingToolStripButton.Enabled = True
                CommonSettingToolStripMenuItem.Enabled = True
                CommonSettingStripButton.Enabled = True
                AddBookToolStripMenuItem.Enabled = True

        End Select
    End Sub

#End Region

#Region "ウィンドウ表示制御"
    ''' <summary>
    ''' 初期表示のウィンドウ
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitForm()
        ' Also resets the menus to the none mode, including when it is called again from the
        ' external-character install handler.
        ChangeMenuEnabled(Status.none)
        '外字インストールは未インストールの場合のみ使用可能とする
        Dim sysCond As TSSysCondition = TSSysCondition.GetInstance
        ' The external-character install item is shown only for the Web振り分け edition, and enabled
        ' only when NewGaijiRegisted reports False.
        If sysCond.エディション = TSConstants.Edition.Id.Web振り分け Then
            Me.GaijiInstallToolStripMenuItem.Visible = True
            Dim gaiji As New TSGaiji
            If gaiji.NewGaijiRegisted() = True Then
                Me.GaijiInstallToolStripMenuItem.Enabled = False
            Else
                Me.GaijiInstallToolStripMenuItem.Enabled = True
            End If
        Else
            Me.GaijiInstallToolStripMenuItem.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' WizardのStatic変数
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents _wizard As frmWizard

    ''' <summary>
    ''' Opens the wizard modally at optTab and acts on how it ended. Restart and file-open end in
    ''' the none mode, so AddBook or Open is enabled before its PerformClick, because a disabled
    ''' ToolStrip item ignores PerformClick. A preview result goes to ShowNewPreview, which can call
    ''' ShowWizard again on failure, so these calls may nest.
    ''' </summary>
    Public Sub ShowWizard(Optional ByVal optTab As fenrorex.telmeRa.TSConstants.wizardTabIndex = TSConstants.wizardTabIndex.目的選択タブ)
        'メニュー設定
        ChangeMenuEnabled(Status.wizard)
        ' The tab is set before ShowForm, so the wizard opens on that page.
        _wizard.JumpTab = optTab

        _wizard.StartPosition = FormStartPosition.CenterScreen
        Select Case _wizard.ShowForm
            Case TSConstants.wizardEndStatus.テストエディターの再起動
                ChangeMenuEnabled(Status.none)
                ' Restart runs the book-installer launch, which disposes this form.
                Me.AddBookToolStripMenuItem.PerformClick()

            Case TSConstants.wizardEndStatus.プレビュー表示
                ChangeMenuEnabled(Status.preview)
                ShowNewPreview()

            Case TSConstants.wizardEndStatus.ファイルオープン
                ChangeMenuEnabled(Status.none)
                'ファイルオープンボタンをクリック
                Me.OpenToolStripButton.PerformClick()

            Case TSConstants.wizardEndStatus.キャンセル
                ' Cancel returns to the none mode, where New and Open are available.
                ChangeMenuEnabled(Status.none)
        End Select
    End Sub

    ''' <summary>
    ''' Builds the test data, then creates a new preview child form. Returns False when building
    ''' fails, after the wizard has been reopened at the tab for that purpose. The two long-sentence
    ''' purposes use LongSentenceFillingPreviwe; every other purpose uses TSMiniTestCreator.
    ''' </summary>
    Public Function ShowNewPreview() As Boolean
        Dim result As Boolean

        If TSCommon.purposeType = TSConstants.TestType.Id.自由英作_確認テスト OrElse TSCommon.purposeType = TSConstants.TestType.Id.記述_確認テスト_２問１セット Then
            ' CreateTest builds the data for the two long-sentence purposes; False makes the
            ' wizard reopen instead of a preview.
            result = LongSentenceFillingPreviwe.GetInstance.CreateTest

            If result = False Then
                'テスト作成に失敗した場合

                '作成条件設定に戻る
                Select Case TSConditionData.GetInstance.目的
                    Case TSConstants.TestType.Id.自由英作_確認テスト
                        ShowWizard(TSConstants.wizardTabIndex.問題数指定タブ)
                    Case TSConstants.TestType.Id.記述_確認テスト_２問１セット
                        ShowWizard(TSConstants.wizardTabIndex.問題作成タブ)
                End Select
                Return result
            End If

        Else
            result = TSMiniTestCreator.GetInstance.CreateMiniTest

            If result = False Then
                'テスト作成に失敗した場合

                '作成条件設定に戻る
                Select Case TSConditionData.GetInstance.目的
                    Case TSConstants.TestType.Id.単語_ミニテスト
                        ShowWizard(TSConstants.wizardTabIndex.問題数指定タブ)
                    Case TSConstants.TestType.Id.聴解_ミニテスト
                        ShowWizard(TSConstants.wizardTabIndex.問題作成タブ)
                    Case TSConstants.TestType.Id.リスニング_確認テスト
                        ShowWizard(TSConstants.wizardTabIndex.問題数指定タブ)
                    Case TSConstants.TestType.Id.聴解_確認テスト
                        ShowWizard(TSConstants.wizardTabIndex.問題作成タブ)
                End Select
                Return result
            End If
        End If

        ' The menus switch to the preview mode only after the test data exists, so a failure above
        ' leaves the mode set by ShowWizard.
        ChangeMenuEnabled(Status.preview)
        'ズーム率は100%に
        ChangeZoomCheckBox(1.0)

        Application.DoEvents()
        Dim data As TSConditionData = TSConditionData.GetInstance
        ' The 少人数対面 subject gets the vertical layout form, and all others the horizontal one; both
        ' are MDI children of this window.
        If data.科目 = TSConstants.Subject.Id.少人数対面 Then
            _editorVirtical = New frmTestEditorVirtical
            _editorVirtical.MdiParent = Me
            _editorVirtical.ShowNewPreview()
        Else
            _editor = New frmTestEditor
            _editor.MdiParent = Me
            _editor.ShowNewPreview()
        End If
        Return True
    End Function

    ''' <summary>
    ''' 試験内容保存ファイルを選択し，データを復元する．
    ''' </summary>
    ''' <remarks></remarks>
    Private Function OpenSaveData() As Boolean
        ' Restores a saved test into a preview. The menus switch to preview mode before the child
        ' form is built, and any exception returns False.
        Try
            ChangeMenuEnabled(Status.preview)
            'ズーム率は100%に
            ChangeZoomCheckBox(1.0)
            Application.DoEvents()
            '学年を見て、使うソースを切り替える
            Dim data As TSConditionData = TSConditionData.GetInstance
            If data.科目 = TSConstants.Subject.Id.少人数対面 Then
                _editorVirtical = New frmTestEditorVirtical
                _editorVirtical.MdiParent = Me
                _editorVirtical.ShowNewPreview()

            Else

                ' The horizontal editor comes from frmTestEditor.GetInstance here, unlike
                ' ShowNewPreview, which constructs a new one.
                _editor = frmTestEditor.GetInstance
                _editor.MdiParent = Me
                _editor.ShowNewPreview()
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' 現在のプレビューを開きなおす
    ''' </summary>
    ''' <remarks></remarks>
    Private Function RefreshPreview() As Boolean
        ' Redraws the open preview after print or common settings change; callers check
        ' CheckEditorAlive first, because the matching editor field is dereferenced directly.
        Try
            Application.DoEvents()

            ChangeMenuEnabled(Status.preview)
            'ズーム率は100%に
            ChangeZoomCheckBox(1.0)

            Dim data As TSConditionData = TSConditionData.GetInstance
            If data.科目 = TSConstants.Subject.Id.少人数対面 Then
                ' The subject from the shared condition data decides which editor form is asked to
                ' redraw.
                _editorVirtical.RefreshPreview()

            Else
                _editor.RefreshPreview()
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' プレビューが破棄された場合の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Editor_Disposed() Handles _editor.Disposed, _editorVirtical.Disposed

        ' Any editor disposal, including the ones in ReleaseEditor, resets the menus to the none
        ' mode; callers that go on to build a new preview set preview mode again.
        ChangeMenuEnabled(Status.none)
    End Sub
#End Region

#Region "Main FormとEditorの状態チェック"

    ''' <summary>
    ''' Shared proxy switch for downloads. It starts as True and is replaced only by a successful
    ''' startup probe.
    ''' </summary>
    Private Shared AdaptProxyFlg As Boolean = True

    ''' <summary>
    ''' 二重起動チェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared _mutexObject As Threading.Mutex

    ''' <summary>
    ''' Returns False when another copy seems to be running, or when the check itself throws; every
    ''' failure path except the mutex-creation one shows a message.
    ''' </summary>
    Private Function CheckAnotherProcess() As Boolean

        Try
            'このバージョンを表すアセンブリ名
            Dim mutexName As String = My.Application.Info.AssemblyName

            'OSのバージョンがWindows 2000以降かどうか調べ、
            'Windows 2000以降ならば「Global\」を先頭に付加する
            Dim osver As System.OperatingSystem = System.Environment.OSVersion
            If osver.Platform = PlatformID.Win32NT AndAlso _
                osver.Version.Major >= 5 Then
                ' On NT-family Windows 5.0 and later, the "Global\" prefix puts the mutex in the
                ' global namespace, so instances in different sessions see the same name.
                mutexName = "Global\" & mutexName
            End If

            Try
                'Mutexオブジェクトを作成する
                _mutexObject = New Threading.Mutex(False, mutexName)
            Catch ex As ApplicationException
                ' An ApplicationException while creating the mutex is treated as "already
                ' running", without showing a message.
                Return False
            End Try

            'ミューテックスの所有権を要求する
            If _mutexObject.WaitOne(0, False) = False Then
                'すでに起動していると判断する
                Return False
            Else
                ' Ownership is taken only for this moment: it is released and the handle closed
                ' below, so the mutex is not held for the rest of the run.
                _mutexObject.ReleaseMutex()
            End If
            _mutexObject.Close()

            ' Also counts processes with this executable's name; a count above 1 includes this
            ' process and at least one other.
            If System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1 Then
                MsgBoxErr("Ｚ会テストエディターはすでに実行されています。")
                Return False
            End If
            Return True
        Catch ex As Exception
            MsgBoxErr(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' インストール済かチェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsInstalled() As Boolean
        'プログラムフォルダ情報を取得する(取得方法は問わないものとする)
        Dim str As String = My.Application.Info.DirectoryPath
        'ドライブトータル情報を取得し、DriveTypeグローバルプロパティより設定を選択する

        Dim f_or_r As String = str.Substring(0, 1)

        ' The drive comes from the first character of the application directory, for example "D"
        ' for a path on D:. Only a CD-ROM drive means not installed; every other drive type counts
        ' as installed.
        Dim di As New System.IO.DriveInfo(f_or_r)
        Dim driveType As fenrorex.telmeRa.TSConstants.runMode
        Select Case di.DriveType
            Case IO.DriveType.CDRom
                driveType = TSConstants.runMode.未インストール
            Case IO.DriveType.Fixed
                driveType = TSConstants.runMode.インストール状況
            Case IO.DriveType.Network
                driveType = TSConstants.runMode.インストール状況
            Case IO.DriveType.NoRootDirectory
                driveType = TSConstants.runMode.インストール状況
            Case IO.DriveType.Ram
                driveType = TSConstants.runMode.インストール状況
            Case IO.DriveType.Removable
                driveType = TSConstants.runMode.インストール状況
            Case IO.DriveType.Unknown
                driveType = TSConstants.runMode.インストール状況
        End Select

        If driveType = TSConstants.runMode.インストール状況 Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Editorを破棄
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReleaseEditor()
        ' Audio is stopped first, so no MCI device stays open on a file that the new preview might
        ' need again.
        StopSound()
        ' Each step has its own Try, so a Nothing or already-disposed editor does not keep the
        ' other one from being released; each Dispose also raises Editor_Disposed.
        Try
            _editor.Dispose()
        Catch ex As Exception
        End Try
        Try
            _editor = Nothing
        Catch ex As Exception
        End Try
        Try
            _editorVirtical.Dispose()
        Catch ex As Exception
        End Try
        Try
            _editorVirtical = Nothing
        Catch ex As Exception
        End Try
        GC.Collect()

    End Sub

    ''' <summary>
    ''' Editorがまだ有効か返します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckEditorAlive() As Boolean
        ' A preview counts as alive when either field refers to a form that has not been disposed.
        Dim editorAlive As Boolean = False
        Dim editorVirticalAlive As Boolean = False

        If _editor Is Nothing Then
            editorAlive = False
        ElseIf _editor.IsDisposed = True Then
            editorAlive = False
        Else
            editorAlive = True
        End If

        If _editorVirtical Is Nothing Then
            editorVirticalAlive = False
        ElseIf _editorVirtical.IsDisposed = True Then
            editorVirticalAlive = False
        Else
            editorVirticalAlive = True
        End If

        If editorAlive Or editorVirticalAlive Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' The vertical-layout preview, used only for the 少人数対面 subject. WithEvents lets this form
    ''' handle its ClosedEvent, Disposed and SelectedTabChanged events.
    ''' </summary>
    Friend WithEvents _editorVirtical As frmTestEditorVirtical

    ''' <summary>
    ''' The horizontal preview, used for every other subject. Audio selection and most data output
    ''' read from this form.
    ''' </summary>
    Friend WithEvents _editor As frmTestEditor

#End Region

#Region "Zoom ratio change"
    ''' <summary>
    ''' Carries the zoom as a whole percentage (50 to 200); the check marks below use the same zoom
    ''' as a fraction.
    ''' </summary>
    Public Event ZoomEvent(ByVal ratio As Integer)

    Private Sub Zoom50ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Zoom50ToolStripMenuItem.Click, Zoom50ToolStripMenuItem2.Click
        ' Each zoom handler first tells listeners the percentage, then marks the matching item in
        ' both the menu and its second copy.
        RaiseEvent ZoomEvent(50)
        ChangeZoomCheckBox(0.5)
    End Sub

    Private Sub Zoom75ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Zoom75ToolStripMenuItem.Click, Zoom75ToolStripMenuItem2.Click
        RaiseEvent ZoomEvent(75)
        ChangeZoomCheckBox(0.75)
    End Sub

    Private Sub Zoom100ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Zoom100ToolStripMenuItem.Click, Zoom100ToolStripMenuItem2.Click
        RaiseEvent ZoomEvent(100)
        ChangeZoomCheckBox(1.0)
    End Sub

    Private Sub Zoom125ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Zoom125ToolStripMenuItem.Click, Zoom125ToolStripMenuItem2.Click
        RaiseEvent ZoomEvent(125)
        ChangeZoomCheckBox(1.25)
    End Sub

    Private Sub Zoom150ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Zoom150ToolStripMenuItem.Click, Zoom150ToolStripMenuItem2.Click
        RaiseEvent ZoomEvent(150)
        ChangeZoomCheckBox(1.5)
    End Sub

    Private Sub Zoom200ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Zoom200ToolStripMenuItem.Click, Zoom200ToolStripMenuItem2.Click
        RaiseEvent ZoomEvent(200)
        ChangeZoomCheckBox(2.0)
    End Sub

    ''' <summary>
    ''' Keeps the marks in step when the editor switches tabs.
    ''' </summary>
    Private Sub SetZoomRatioSelect(ByVal zoomRatio As Single) Handles _editor.SelectedTabChanged, _editorVirtical.SelectedTabChanged
        ' Passes the editor's ratio on, so the marks match the newly selected tab.
        ChangeZoomCheckBox(zoomRatio)
    End Sub

    ''' <summary>
    ''' Clears all twelve zoom check marks, then checks the pair matching zoomRatio. The six cases
    ''' 0.5 to 2.0 are exactly representable as Single, so equal values always match; any other
    ''' ratio leaves nothing checked.
    ''' </summary>
    Private Sub ChangeZoomCheckBox(ByVal zoomRatio As Single)
        ' Layout is suspended while twelve items change, so the form lays out once at
        ' ResumeLayout.
        Me.SuspendLayout()
        Me.Zoom50ToolStripMenuItem.Checked = False
        Me.Zoom75ToolStripMenuItem.Checked = False
        Me.Zoom100ToolStripMenuItem.Checked = False
        Me.Zoom125ToolStripMenuItem.Checked = False
        Me.Zoom150ToolStripMenuItem.Checked = False
        Me.Zoom200ToolStripMenuItem.Checked = False
        Me.Zoom50ToolStripMenuItem2.Checked = False
        Me.Zoom75ToolStripMenuItem2.Checked = False
        Me.Zoom100ToolStripMenuItem2.Checked = False
        Me.Zoom125ToolStripMenuItem2.Checked = False
        Me.Zoom150ToolStripMenuItem2.Checked = False
        Me.Zoom200ToolStripMenuItem2.Checked = False

        Select Case zoomRatio
            Case 0.5
                Me.Zoom50ToolStripMenuItem.Checked = True
                Me.Zoom50ToolStripMenuItem2.Checked = True
            Case 0.75
                Me.Zoom75ToolStripMenuItem.Checked = True
                Me.Zoom75ToolStripMenuItem2.Checked = True
            Case 1.0
                Me.Zoom100ToolStripMenuItem.Checked = True
                Me.Zoom100ToolStripMenuItem2.Checked = True
            Case 1.25
                Me.Zoom125ToolStripMenuItem.Checked = True
                Me.Zoom125ToolStripMenuItem2.Checked = True
            Case 1.5
                Me.Zoom150ToolStripMenuItem.Checked = True
                Me.Zoom150ToolStripMenuItem2.Checked = True
            Case 2.0
                Me.Zoom200ToolStripMenuItem.Checked = True
                Me.Zoom200ToolStripMenuItem2.Checked = True
        End Select
        Me.ResumeLayout()
    End Sub

#End Region

    ''' <summary>
    ''' 外字辞書に新規登録された外字が存在するならインストールメニューを使用可能にする
    '''  
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GaijiInstallToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GaijiInstallToolStripMenuItem.Click
        Dim _common As TSCommonSetting = TSCommonSetting.GetInstance

        ' Both don't-ask-again flags are cleared and saved before registering, so any prompts they
        ' control can appear again.
        _common._save_DontAskAgain1 = False
        _common._save_DontAskAgain2 = False
        _common.WriteCondition()

        Dim gaiji As New TSGaiji
        gaiji.RegistGaiji()
        ' InitForm decides again whether the install item stays enabled, and it also puts the
        ' menus back into the none mode.
        Me.InitForm()
    End Sub

    Private Sub FenrorexLinkToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FenrorexLinkToolStripMenuItem.Click

        ' The configured address is opened with the shell's default handler.
        System.Diagnostics.Process.Start(My.Settings.FENROREX_URL)

    End Sub
    ''' <summary>
    ''' Menu twin of the play button: plays the selected question's audio, or all questions when it
    ''' has no row, from a fresh copy of the queue.
    ''' </summary>
    Private Sub AudioPlayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AudioPlayToolStripMenuItem.Click
        If Me.CheckEditorAlive = False Then
            MsgBoxErr("プレビューが開かれていないため保存できません。")
            Exit Sub
        End If

        If SetData(False) = False Then
            Exit Sub
        End If

        Me.lstFileFullPathWork.Clear()

        For Each item As String In lstFileFullPath
            lstFileFullPathWork.Add(item)
        Next

        PlaySound()
    End Sub
    ''' <summary>
    ''' Menu twin of the stop button: emptying the queue first makes StopSound bring back the Play
    ''' controls.
    ''' </summary>
    Private Sub AudioStopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AudioStopToolStripMenuItem.Click
        Me.lstFileFullPathWork.Clear()

        StopSound()
    End Sub
End Class
