' Shows a book's table of contents as a two-level tree of chapters and files, lets the user check
' leaf files, and then opens one file or copies the checked ones to a new folder. The control is
' the context for a state object chosen by InitForm. SetData asks the state to load data, the
' state calls back into GetData, and the control then reads the state's MokujiData to build the
' tree. The state also records the opened file name in the shared condition singleton and supplies
' the label used in the copy folder name.
Imports fenrorex.telmeRa
Imports fenrorex.telmeRa.TriStateTreeViewControls

Public Class uctlRange2
    Implements IRange2Context
#Region " メンバー "
    ''' <summary>
    ''' Set from the condition singleton on Load and again in getFilePath; CopyFile reads its 書籍名
    ''' when naming the target folder.
    ''' </summary>
    Private _TSConditionData As TSConditionData
    ''' <summary>
    ''' Current strategy object; the constructor sets the Kisei variant, and InitForm replaces it
    ''' for the chosen test type.
    ''' </summary>
    Private _state As IRange2State
    Private _mokujiData As TSDSMokuji
    ''' <summary>
    ''' Set by a left double-click in MouseDown and used up by the next expand or collapse, so a
    ''' double-click does not toggle the node; each handler cancels once and clears the flag.
    ''' </summary>
    Private _doubleClicked As Boolean = False
    Private _selectedItem As String
#End Region
#Region " コンストラクタ "
    Public Sub New()
        InitializeComponent()
        _state = New KiseiDataState()
    End Sub
#End Region
#Region " プロパティ "
    ''' <summary>
    ''' 対象となるデータキーを返します。
    ''' </summary>
    ''' <returns>複数選択できません。</returns>
    Public ReadOnly Property SelectedItem() As String
        Get
            ' When no node is selected, or a level-0 chapter is selected, the result is an empty
            ' string, so only file leaves give a key, the file name used as the node key in
            ' SetData.
            If trvIndex.SelectedNode Is Nothing Then
                Return String.Empty
            End If
            If trvIndex.SelectedNode.Level = 0 Then
                Return String.Empty
            End If
            Dim node As New TreeNode
            node = trvIndex.SelectedNode
            _selectedItem = node.Name
            Return _selectedItem
        End Get
    End Property
    ''' <summary>
    ''' 対象となるデータキーを返します。
    ''' </summary>
    ''' <remarks>複数選択されます。</remarks>
    Public ReadOnly Property SelectedItems() As ArrayList
        Get
            Dim returnValue As New ArrayList
            ' Walks every node but keeps only checked leaves. A checked chapter with files adds
            ' nothing itself, while a checked chapter with no files counts as a leaf and its 番号
            ' key is returned.
            For Each n As TreeNode In TSCommon.GetAllNodes(trvIndex.Nodes)
                If n.Nodes.Count.Equals(0) = True Then
                    If n.Checked = True Then
                        returnValue.Add(n.Name)
                    End If
                End If
            Next
            Return returnValue
        End Get
    End Property
#End Region
#Region " イベント定義 "
    Private Sub uctlRange2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _TSConditionData = TSConditionData.GetInstance()
    End Sub

#End Region
#Region " 目次リストコントロールイベント定義 "

    Private Sub trvIndex_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trvIndex.BeforeCollapse
        If _doubleClicked = True Then
            e.Cancel = True
            _doubleClicked = False
        End If

    End Sub

    Private Sub trvIndex_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trvIndex.BeforeExpand
        If _doubleClicked = True Then
            e.Cancel = True
            _doubleClicked = False
        End If
    End Sub

    Private Sub trvIndex_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trvIndex.MouseDown
        ' Any other button or single click clears the flag, so only a left double-click suppresses
        ' the following expand or collapse.
        If e.Button = MouseButtons.Left And e.Clicks = 2 Then
            _doubleClicked = True
        Else
            _doubleClicked = False
        End If
    End Sub
    ''' <summary>
    ''' 全選択、全解除の操作を行います。
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click _
                                                                                                     , btnSelectCancel.Click
        Me.SuspendLayout()
        Dim newState As Integer
        Dim newChecked As Boolean

        ' Both buttons share this handler, and the sender picks the value. Every node, chapters
        ' included, gets the same Checked value and the matching state image index, so the
        ' checkboxes and their images agree.
        If sender Is btnSelectAll Then
            newChecked = True
            newState = TriStateTreeView.CheckStates.Checked
        Else
            newChecked = False
            newState = TriStateTreeView.CheckStates.Unchecked
        End If


        For Each n As TreeNode In TSCommon.GetAllNodes(trvIndex.Nodes)
            n.Checked = newChecked
            n.StateImageIndex = newState
        Next
        Me.ResumeLayout()
    End Sub
#End Region
#Region " 内部関数 "
    ''' <summary>
    ''' ワープロソフトのパスを取得
    ''' </summary>
    Private Function getRtfExePath() As String
        ' OpenFile treats an empty result or a path to a missing file as the configured editor not
        ' being installed.
        Dim ts_data As TSCommonSetting = TSCommonSetting.GetInstance()
        Dim returnValue As String
        ' Any setting other than WORD looks up Ichitaro (JXW.Application).
        If ts_data._obj_WordProcessor = TSConstants.wordProcessorType.WORD Then
            returnValue = TSCommon.WordApplicasionPath("Word.Application")
        Else
            returnValue = TSCommon.WordApplicasionPath("JXW.Application")
        End If
        Return returnValue
    End Function

    ''' <summary>
    ''' 画面個別情報を取得し、その内容からパスを求めます。
    ''' </summary>
    Private Function getFilePath() As String
        ' Re-reads the singleton so the path follows the current book, subject, version and
        ' purpose; the files sit in the Mondai subfolder of that question folder.
        _TSConditionData = TSConditionData.GetInstance()
        Dim path As String = TSCommon.QuestionFolderPath(_TSConditionData.書籍インストール状況, _TSConditionData.科目, _TSConditionData.書籍コード, _TSConditionData.書籍バージョン, _TSConditionData.目的)
        path = IO.Path.Combine(path, TSConstants.FolderName.Mondai)
        Return path
    End Function
#End Region
#Region " public メソッド定義 "
    Public Sub InitForm(ByVal testype As TSConstants.TestType.Id) Implements IRange2Context.InitForm
        ' An unknown test type falls back to the Kisei state, as the constructor does.
        Select Case testype
            Case TSConstants.TestType.Id.Kisei
                _state = New KiseiDataState()
            Case TSConstants.TestType.Id.Honbun
                _state = New HonbunDataState()
            Case Else
                _state = New KiseiDataState()
        End Select
    End Sub

    Public Sub SetData() Implements IRange2Context.SetData
        Me.SuspendLayout()
        ' The state calls back into GetData on this control and keeps the result. A Nothing result
        ' means loading failed, so the tree is cleared and layout is resumed before leaving.
        _state.GetData(Me)
        Dim mokujiData As DataSet = _state.MokujiData
        If mokujiData Is Nothing Then
            trvIndex.Nodes.Clear()
            MsgBox.MsgBoxErr("書籍情報の読込に失敗しました。")
            Me.ResumeLayout()
            Exit Sub
        End If

        Dim modules As DataRow
        Dim title As DataRow
        Dim parentKey As String
        Dim childKey As String
        With trvIndex
            .Nodes.Clear()
            .BeginUpdate()
            ' Each 目次 row becomes a chapter keyed by its 番号. Each related 問題対応表 row becomes a
            ' child keyed by its ファイル名, which is later joined to the folder path to open or copy
            ' the file.
            For Each title In mokujiData.Tables("目次").Rows
                parentKey = title.Item("番号").ToString
                .Nodes.Add(parentKey, title.Item("階層1").ToString)
                For Each modules In title.GetChildRows("目次_問題対応表")
                    childKey = modules.Item("ファイル名").ToString
                    ' Only the first related 問題 row labels the child, so each mapping row needs at
                    ' least one such row.
                    Dim mondai As DataRow = modules.GetChildRows("問題対応表_問題")(0)
                    ' Nodes(parentKey) finds the first node with that key, so if two chapters
                    ' shared a 番号, all of their children would go under the first one.
                    .Nodes(parentKey).Nodes.Add(childKey, mondai.Item("階層1").ToString)
                Next
            Next
            .EndUpdate()
            .Refresh()
        End With
        Me.ResumeLayout()
    End Sub
    Public Sub OpenFile() Implements IRange2Context.OpenFile
        Dim fileName As String
        Dim fullPath As String
        Dim selectedItems As ArrayList
        selectedItems = Me.SelectedItems()
        ' Exactly one checked file is required; zero or several files show a warning and stop.
        Select Case selectedItems.Count
            Case 0
                MsgBox.MsgBoxWrn("表示するデータを選択してください。")
                Console.Write("未選択")
                Exit Sub
            Case 1
                fileName = selectedItems.Item(0).ToString
            Case Else
                MsgBox.MsgBoxWrn("一度に複数のファイルを開くことはできません。")
                Console.Write("多すぎ")
                Exit Sub
        End Select
        Console.Write(fileName)

        ' The name is recorded before the file's existence is checked, so it stays stored even
        ' when opening stops.
        _state.SaveOpenFileName(fileName)

        fullPath = String.Empty

        fullPath = getFilePath()
        fullPath = IO.Path.Combine(fullPath, fileName)

        ' The 8.3 short path is given to the editor as its command-line argument, so spaces in the
        ' full path need no quoting.
        Dim shortPathName = TSCommon.GetShortPath(fullPath)

        If IO.File.Exists(fullPath) = False Then
            MsgBox.MsgBoxWrn("対象のファイルが存在しません。処理を中止します。")
            Exit Sub
        End If

        Dim ext As String = IO.Path.GetExtension(fileName)
        ' Both sides are upper-cased, so .RTF and .rtf both go to the configured editor. Any other
        ' extension is opened through its shell file association.
        If ext.ToUpper.Equals(".rtf".ToUpper) Then
            Dim strRtfPath As String = getRtfExePath()
            ' If the configured editor is missing, the user may accept a fallback editor found by
            ' its own program ID. Declining stops here, and a missing fallback also stops.
            If strRtfPath.Length.Equals(0) OrElse IO.File.Exists(strRtfPath) = False Then
                If MessageBox.Show("各種設定画面で選択されたワープロソフトがインストールされていません。" & vbCrLf & _
                                   "回避手段として，選択されたデータをWordPadで開きます。" & vbCrLf & _
                                   "※選択されたデータは，Word，もしくは一太郎がインストールされたPCでのご利用を前提に作成しています。WordPadで開く場合は，レイアウトが崩れたり，文字化けが発生したりすることがありますので，予めご了承ください。" & vbCrLf & vbCrLf & _
                                   "よろしいですか？", "Ｚ会テストエディター", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                Else
                    strRtfPath = TSCommon.WordPadPath("WordPad.Document.1")
                End If
                If strRtfPath.Length.Equals(0) OrElse IO.File.Exists(strRtfPath) = False Then
                    MsgBox.MsgBoxErr("WordPadが存在しません。処理を中止します。")
                    Exit Sub
                End If
            End If
            System.Diagnostics.Process.Start(strRtfPath, shortPathName)
        Else
            System.Diagnostics.Process.Start(fullPath)
        End If
    End Sub
    Public Sub CopyFile() Implements IRange2Context.CopyFile
        Dim folderBrowser As FolderBrowserDialog
        Dim selectedItems As ArrayList
        selectedItems = Me.SelectedItems()
        Dim directory As String
        If selectedItems Is Nothing Then
            Exit Sub
        End If

        ' An empty selection shows a warning before any folder dialog appears.
        If selectedItems.Count <= 0 Then
            MsgBox.MsgBoxWrn("保存するデータを選択してください。")
            Console.Write("未選択")
            Exit Sub
        End If

        folderBrowser = New FolderBrowserDialog
        Using folderBrowser
        folderBrowser.Description = "コピー先のフォルダを指定してください。"
        folderBrowser.RootFolder = Environment.SpecialFolder.Desktop
        folderBrowser.SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        folderBrowser.ShowNewFolderButton = True
        If folderBrowser.ShowDialog(Me) = DialogResult.OK Then
            Console.WriteLine(folderBrowser.SelectedPath)
            directory = folderBrowser.SelectedPath
            '新たに作成するディレクトリは、科目別フォルダが結合されたものとする。
            Dim subDirectory As String = String.Format("{0}_{1}_{2}", Now.ToString("yyyyMMdd"), _TSConditionData.書籍名, _state.ToString())
            directory = IO.Path.Combine(directory, subDirectory)
            Try
                ' If the folder cannot be created, an error is shown and nothing is copied.
                If IO.Directory.Exists(directory) = False Then
                    IO.Directory.CreateDirectory(directory)
                End If
            Catch ex As Exception
                MsgBox.MsgBoxErr("コピー先フォルダの作成に失敗しました。:" & directory)
                Exit Sub
            End Try

            Dim selectedItem As String
            Dim fileName As String
            Dim folder As String = Me.getFilePath
            Dim selectedPath As String
            Dim callerPath As String

            ' Files are handled one at a time. A missing source shows an error and the loop moves
            ' on, cancelling the overwrite skips only that file, and an IOException is reported
            ' and the loop continues. Other exceptions are raised again and end the remaining
            ' copies.
            For Each selectedItem In selectedItems
                fileName = selectedItem
                callerPath = IO.Path.Combine(folder, fileName)
                selectedPath = IO.Path.Combine(directory, fileName)
                If IO.File.Exists(callerPath) = False Then
                    MsgBox.MsgBoxErr("対象のファイルが存在しません。SKIP。:" & callerPath)
                Else
                    Try
                        If IO.File.Exists(selectedPath) Then
                            '存在したら
                            Dim answer As DialogResult = MsgBox.MsgBoxOKCancel("同名のファイルが存在します。上書きしてよいですか？" & vbCrLf & vbCrLf & fileName)
                            If answer = Windows.Forms.DialogResult.Cancel Then
                                Continue For
                            End If
                            ' The read-only flag is cleared first because a read-only file cannot
                            ' be deleted; after the copy it is cleared again so the new file stays
                            ' writable.
                            Dim f As New IO.FileInfo(selectedPath)
                            f.IsReadOnly = False
                            f.Delete()
                        End If
                        IO.File.Copy(callerPath, selectedPath, True)
                        Dim f2 As New IO.FileInfo(selectedPath)
                        f2.IsReadOnly = False
                    Catch ex As IO.IOException
                        MsgBox.MsgBoxErr("ファイルのコピーに失敗しました。:" & callerPath)
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If
            Next
            ' The completion message appears even when some files were skipped or failed.
            Const completedMessage As String = "ファイルの保存が完了しました。"
            MsgBox.MsgBoxInf(completedMessage + vbCrLf + vbCrLf + directory)
        End If
        End Using
    End Sub

    ''' <summary>
    ''' 書籍の目次データを読み込みます。
    ''' </summary>
    Public Function GetData() As TSDSMokuji Implements IRange2Context.GetData
        ' Loads the book's files for the current condition singleton values; both states call this
        ' as their loading callback.
        Dim condition As TSConditionData = TSConditionData.GetInstance()
        Dim sysCondition As TSSysCondition = TSSysCondition.GetInstance()
        Dim loader As New TSZTestLoader(condition.書籍インストール状況, condition.科目, condition.書籍コード, condition.書籍バージョン, condition.目的)
        Return loader.LoadFiles()
    End Function
#End Region
End Class


''' <summary>
''' Strategy for prepared test data. It loads through the context, records the opened file name in
''' 既成データ, and its ToString gives the label used in the copy folder name.
''' </summary>
Public Class KiseiDataState
    Implements IRange2State
#Region " メンバー "
    Private _mokujiData As TSDSMokuji
    Public Sub New()
    End Sub
#End Region
#Region " プロパティ "
    ReadOnly Property MokujiData() As TSDSMokuji Implements IRange2State.MokujiData
        Get
            Return _mokujiData
        End Get
    End Property
#End Region
#Region " public メソッド "

    ''' <summary>
    ''' Always returns True; a failed load shows only as MokujiData being Nothing, which SetData
    ''' checks.
    ''' </summary>
    Public Function GetData(ByVal context As IRange2Context) As Boolean Implements IRange2State.GetData
        _mokujiData = New TSDSMokuji
        _mokujiData = context.GetData()
        Return True
    End Function

#End Region
    Public Sub SaveOpenFileName(ByVal fileName As String) Implements IRange2State.SaveOpenFileName
        TSConditionData.GetInstance.既成データ = fileName
    End Sub

    Public Overrides Function ToString() As String
        Return "Ｚ会作成テスト"
    End Function

End Class
''' <summary>
''' Strategy for body-text data. It differs from KiseiDataState only in storing the opened name in
''' 本文データ and in its label.
''' </summary>
Public Class HonbunDataState
    Implements IRange2State
#Region " メンバー "
    Private _mokujiData As TSDSMokuji
    Public Sub New()
    End Sub
#End Region
#Region " プロパティ "
    ReadOnly Property MokujiData() As TSDSMokuji Implements IRange2State.MokujiData
        Get
            Return _mokujiData
        End Get
    End Property
#End Region
#Region " public メソッド "
    Public Function GetData(ByVal context As IRange2Context) As Boolean Implements IRange2State.GetData
        context.GetData()
        _mokujiData = New TSDSMokuji
        _mokujiData = context.GetData()
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Writes to the condition singleton, so the last opened body-text file name is shared with any
    ''' other code that reads it.
    ''' </summary>
    Public Sub SaveOpenFileName(ByVal fileName As String) Implements IRange2State.SaveOpenFileName
        TSConditionData.GetInstance.本文データ = fileName
    End Sub

    Public Overrides Function ToString() As String
        Return "本文データ"
    End Function
End Class
