Imports fenrorex.telmeRa
Imports Microsoft.Win32

''' <summary>
''' 外字登録。プログラムと共に配布する外字一・外字二のフォントを外字辞書（EUDC）に登録する。
''' </summary>
Public Class TSGaiji

    ''' <summary>外字辞書のレジストリキー（日本語コードページ）</summary>
    Private Const cst_EudcKey As String = "EUDC\932"
    ''' <summary>外字フォントの格納フォルダ</summary>
    Private Const cst_GaijiFolder As String = "Gaiji"
    ''' <summary>外字一・外字二をリンクする書体名</summary>
    Private ReadOnly _faceNames() As String = {"ＭＳ 明朝", "ＭＳ ゴシック"}
    ''' <summary>外字一・外字二のフォントファイル名</summary>
    Private ReadOnly _fileNames() As String = {"gaiji1.tte", "gaiji2.tte"}
    ''' <summary>確認メッセージ用の名称</summary>
    Private ReadOnly _gaijiNames() As String = {"外字一", "外字二"}

    ''' <summary>
    ''' 未登録の外字を外字辞書に登録する。
    ''' 「再度確認しない」設定（setting.xml の外字一・外字二）の外字は確認も登録もしない。
    ''' 登録しないと答えた外字は、その設定をオンにして保存する。
    ''' </summary>
    Public Sub RegistGaiji()
        ' Skip flags are read from the _obj_ fields, while a decline below sets the _save_ fields
        ' and writes the settings.
        Dim common As TSCommonSetting = TSCommonSetting.GetInstance
        Dim dontAskAgain() As Boolean = {common._obj_DontAskAgain1, common._obj_DontAskAgain2}

        ' _faceNames, _fileNames and _gaijiNames are parallel arrays indexed by i, and
        ' dontAskAgain has two entries, so all of them must grow together.
        For i As Integer = 0 To _fileNames.Length - 1
            ' A font already linked to this path, or one the user declined before, gets no prompt.
            If IsRegisted(i) OrElse dontAskAgain(i) Then Continue For

            If MsgBoxYesNo(_gaijiNames(i) & "を外字辞書に登録します。よろしいですか？" & vbCrLf & _
                           "「いいえ」を選ぶと次回からは確認しません。") = DialogResult.Yes Then
                Try
                    ' CreateSubKey opens HKCU\EUDC\932 or creates it; the value name is the
                    ' typeface and the data the full font path.
                    Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(cst_EudcKey)
                        key.SetValue(_faceNames(i), GaijiFilePath(i))
                    End Using
                Catch ex As Exception
                    ' On failure no skip flag is saved, so the user is asked again on the next
                    ' run.
                    MsgBoxErr(_gaijiNames(i) & "の登録に失敗しました。" & vbCrLf & ex.Message)
                End Try
            Else
                ' Index 0 sets the first flag; any other index sets the second.
                If i = 0 Then
                    common._save_DontAskAgain1 = True
                Else
                    common._save_DontAskAgain2 = True
                End If
                ' Settings are written after each decline, not once at the end.
                common.WriteCondition()
            End If
        Next
    End Sub

    ''' <summary>
    ''' 外字一・外字二がともに外字辞書に登録済みかどうか
    ''' </summary>
    Public Function NewGaijiRegisted() As Boolean
        For i As Integer = 0 To _fileNames.Length - 1
            If Not IsRegisted(i) Then Return False
        Next
        Return True
    End Function

    ''' <summary>外字辞書に、配布した外字フォントが登録されているか</summary>
    Private Function IsRegisted(ByVal index As Integer) As Boolean
        ' A missing key means nothing is registered; OpenSubKey opens it read-only.
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(cst_EudcKey)
            If key Is Nothing Then Return False
            ' Counts as registered only if the value equals this program's font path, ignoring
            ' case; a missing value reads as an empty string and fails.
            Return String.Equals(CStr(key.GetValue(_faceNames(index), "")), GaijiFilePath(index), StringComparison.OrdinalIgnoreCase)
        End Using
    End Function

    ''' <summary>外字フォントファイルのパス</summary>
    Private Function GaijiFilePath(ByVal index As Integer) As String
        ' For index 0 this is the application folder, then Gaiji, then gaiji1.tte.
        Return System.IO.Path.Combine(TSCommon.ApplicationFolderPath, cst_GaijiFolder, _fileNames(index))
    End Function

End Class
