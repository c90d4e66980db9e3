' Shows a launcher menu that starts the test editor, its installer, a gaiji installer or a book
' installer as separate processes. Load copies four executable names from My.Settings into fields
' first, and every click handler relies on them. Installers are looked up in an "installer" folder
' at the root of the drive the menu runs from, while the editor and book installer sit beside the
' menu. Starting the editor or its installer disposes the menu; the other launches leave it open.
Imports System
Imports System.IO
Imports fenrorex.telmeRa
Public Class frmMainMenu
    Private _testEditorApplicationName As String
    Private _bookInstallerApplicationName As String
    Private _gaijiInstallerName As String
    Private _installerName As String

    Private Sub frmMainMenu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Must run first, because the gaiji path built below needs _gaijiInstallerName.
        Me.GetSettings()
        '２重起動チェック
        Dim oProcessArray() As System.Diagnostics.Process
        oProcessArray = System.Diagnostics.Process.GetProcessesByName("brilaVelEditor")
        ' If any process named brilaVelEditor is running, the menu disposes itself before it is
        ' shown.
        If oProcessArray.Length > 0 Then
            'アプリケーションが既に起動されている場合は終了
            Me.Dispose()
            Return
        End If

        '起動している同じパスを取得
        Dim startupRoot As String
        ' GetDirectoryRoot keeps only the drive root: a startup path of D:\app\menu gives D:\, so
        ' the path becomes D:\installer\ plus the gaiji installer name.
        startupRoot = IO.Directory.GetDirectoryRoot(Application.StartupPath)

        '２ー２．外字導入ボタン
        Dim s As String = IO.Path.Combine(startupRoot, "installer")
        s = IO.Path.Combine(s, Me._gaijiInstallerName)

        '存在しない場合は削除
        If Not (IO.File.Exists(s)) Then
            btnInstallGaiji.Visible = False
            ' Shrinks the form by the hidden button's height so no empty gap is left.
            Me.Height = Me.Height - btnInstallGaiji.Height
        End If
    End Sub

    '1-テストエディタを起動するボタン(CD起動)
    Private Sub btnRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRun.Click
        Try
            ' Resolved beside the menu's own folder, not at the drive root.
            System.Diagnostics.Process.Start(IO.Path.Combine(Application.StartupPath, _testEditorApplicationName))
            Me.Dispose()
        Catch ex As Exception
            MsgBox.MsgBoxErr("テストエディターの起動に失敗しました。")
        End Try
    End Sub

    '2-１．テストエディタインストールボタン
    Private Sub btnRunInstaller_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRunInstaller.Click
        ' Starts empty so the error message can show whatever path was built before a failure.
        Dim installerPath As String = String.Empty

        Try
            '起動している同じパスを取得
            Dim startupRoot As String
            startupRoot = IO.Directory.GetDirectoryRoot(Application.StartupPath)

            'テストエディターインストーラーパスを取得
            installerPath = IO.Path.Combine(startupRoot, "installer")
            installerPath = IO.Path.Combine(installerPath, Me._installerName)

            System.Diagnostics.Process.Start(installerPath)
            Me.Dispose()
        Catch ex As Exception
            MsgBox.MsgBoxErr("インストーラーの起動に失敗しました。" & vbNewLine & "インストーラーが見つかりません。 " & vbNewLine & installerPath)
        End Try
    End Sub

    '2-2．外字導入ボタン
    Private Sub btnInstallGaiji_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInstallGaiji.Click
        Dim installerPath As String = String.Empty

        Try
            '起動している同じパスを取得
            Dim startupRoot As String
            startupRoot = IO.Directory.GetDirectoryRoot(Application.StartupPath)

            '外字インストーラーパスを取得
            installerPath = IO.Path.Combine(startupRoot, "installer")
            installerPath = IO.Path.Combine(installerPath, Me._gaijiInstallerName)

            ' Unlike the test editor installer, the menu stays open after this launch.
            System.Diagnostics.Process.Start(installerPath)
        Catch ex As Exception
            MsgBox.MsgBoxErr("外字インストーラーの起動に失敗しました。" & vbNewLine & "外字インストーラーが見つかりません。 " & vbNewLine & installerPath)
        End Try
    End Sub

    '3．書籍を追加する(CD起動)
    Private Sub btnAddBooks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddBooks.Click
        Try
            System.Diagnostics.Process.Start(IO.Path.Combine(Application.StartupPath, Me._bookInstallerApplicationName))
        Catch ex As Exception
            MsgBox.MsgBoxErr("書籍インストーラーの起動に失敗しました。")
        End Try
    End Sub

    '5-終了ボタン
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The testEditorInstallerName setting feeds _installerName; the other three keep matching
    ''' names.
    ''' </summary>
    Private Sub GetSettings()
        With My.Settings
            _testEditorApplicationName = .testEditorApplicationName
            _bookInstallerApplicationName = .bookInstallerApplicationName
            _gaijiInstallerName = .gaijiInstallerName
            _installerName = .testEditorInstallerName
        End With
    End Sub


End Class
