' Joins a list of audio files into one output file by appending their raw bytes in order.
' ShowOutpuDialog stores the caller's list and opens the form modally, and Load fills the
' play-count choice and pause seconds from settings. The output button checks the seconds, asks
' for a save path, then writes each file once or twice with blocks of a silence file between plays
' and between files. Each button records how the dialog ended in status before closing it.
Imports fenrorex.telmeRa
Imports System.Text.RegularExpressions
Imports System.IO


Public Class frmAudioFileConditionSettingDialog

#Region "定数"
    ''' <summary>
    ''' Inclusive upper bound for the pause seconds: 60 is accepted, 61 is rejected.
    ''' </summary>
    Private Const PAUSE_SEC_MAX As Integer = 60
#End Region

#Region "フィールド"

    ''' <summary>
    ''' Files in the order they are written; replaced by the caller's list in ShowOutpuDialog.
    ''' </summary>
    Private lstFileFullPath As New List(Of String)

    Private _status As Integer = 0
#End Region

#Region "プロパティ"

    Public ReadOnly Property status() As Integer
        Get
            Return _status
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Returns True once the modal dialog closes and False only if showing it throws; the user's
    ''' choice is read from status, not from this result.
    ''' </summary>
    Public Function ShowOutpuDialog(ByVal vlstFileFullPath As List(Of String)) As Boolean

        Try

            Me.lstFileFullPath = vlstFileFullPath

            ShowDialog()

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    Private Sub frmAudioFileConditionSettingDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If My.Settings.audio_isRpeat = True Then
            Me.rbnRepeat.Checked = True
        Else
            Me.rbnSingle.Checked = True
        End If
        '時間(秒)は設定値を採用
        Me.txtSec.Text = My.Settings.audiot_next_pause

    End Sub

    ''' <summary>
    ''' 出力ボタン押下イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOutput_Click(sender As Object, e As EventArgs) Handles btnOutput.Click

        Dim fullPath As String

        Dim repeate_times As Integer
        Dim pause_sec As Integer
        Dim pause_buffer_sec As Integer

        If Not Me.rbnSingle.Checked AndAlso Not Me.rbnRepeat.Checked Then
            MsgBox.MsgBoxErr("「" & lblPlayTimes.Text & "」を指定してください")
            Return
        End If

        If Not IsNumeric(Me.txtSec.Text) Then
            MsgBox.MsgBoxErr("秒数は指定範囲内の整数値で入力してください")
            Return
        End If

        ' IsNumeric also accepts text such as "1.5" or "-3"; this digits-only pattern rejects
        ' those, so only unsigned whole numbers reach the range checks.
        If Not Regex.IsMatch(Me.txtSec.Text, "^[0-9]{1,}$") Then
            MsgBox.MsgBoxErr("秒数は指定範囲内の整数値で入力してください")
            Return
        End If

        If Integer.Parse(Me.txtSec.Text) > PAUSE_SEC_MAX Then
            MsgBox.MsgBoxErr("秒数は指定範囲内の整数値で入力してください")
            Return
        End If

        ' "0" passes the pattern, so this check is what limits the accepted range to 1 through 60.
        If Integer.Parse(Me.txtSec.Text) <= 0 Then
            MsgBox.MsgBoxErr("秒数は指定範囲内の整数値で入力してください")
            Return
        End If

        '保存先ファイル選択ダイアログ表示
        fullPath = ShowSaveFileDialog("listen")

        ' ShowSaveFileDialog returns String.Empty on cancel, and VB's string comparison treats
        ' Nothing as equal to an empty string, so a cancelled save ends here.
        If fullPath = Nothing Then
            Return
        End If

        '文の繰り返し数を取得
        repeate_times = 1
        If Me.rbnRepeat.Checked = True Then
            repeate_times = 2
        End If

        'ファイル出力

        '無音情報をバイナリ化
        Dim bufSilentFile() As Byte
        bufSilentFile = Nothing

        ' The silence count between the two plays of one file comes from settings, while the count
        ' between different files comes from the text box.
        pause_buffer_sec = My.Settings.audio_repeat_pause
        pause_sec = Integer.Parse(Me.txtSec.Text)

        ' Validation leaves pause_sec at 1 or more, so the silence file is read on every run that
        ' gets this far.
        If pause_buffer_sec > 0 Or pause_sec > 0 Then
            bufSilentFile = File.ReadAllBytes(Path.Combine(Application.StartupPath, My.Settings.audio_silent_path))
        End If

        'listen.mp3へ統合
        Using binaryWriter As New BinaryWriter(New FileStream(fullPath, FileMode.Create))

            ' Example with three files, repeat on, repeat pause 1 and pause_sec 2: F1 S F1 S S F2
            ' S F2 S S F3 S F3, with no silence after the last file.
            For i As Integer = 0 To lstFileFullPath.Count - 1

                For j As Integer = 0 To repeate_times - 1

                    Dim target_wav_file As String = lstFileFullPath(i)

                    ' Exit For leaves only the play loop, so a missing file contributes no audio,
                    ' but the silence after it is still written.
                    If Not File.Exists(target_wav_file) Then
                        Exit For
                    End If

                    'ファイルを追加
                    binaryWriter.Write(File.ReadAllBytes(target_wav_file))

                    '2回目の再生前に無音データを書き込む
                    If Not bufSilentFile Is Nothing AndAlso j < repeate_times - 1 Then
                        ' Writes the silence block pause_buffer_sec times; a value of zero or less
                        ' writes nothing.
                        For d As Integer = pause_buffer_sec - 1 To 0 Step -1
                            binaryWriter.Write(bufSilentFile)
                        Next
                    End If

                Next

                '次の再生ファイルまでの待機時間
                If Not bufSilentFile Is Nothing AndAlso i < lstFileFullPath.Count - 1 Then
                    For d As Integer = pause_sec - 1 To 0 Step -1
                        binaryWriter.Write(bufSilentFile)
                    Next
                End If

            Next

            binaryWriter.Close()

        End Using

        ' Closing the form returns control from ShowDialog in ShowOutpuDialog, where the caller
        ' can then read status.
        _status = returnStatus.output
        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' キャンセルボタン押下イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        _status = returnStatus.cancel
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the confirmed path, or String.Empty when the user closes the dialog without
    ''' confirming.
    ''' </summary>
    Private Function ShowSaveFileDialog(fileName As String) As String

        Dim SaveFileDialog As New SaveFileDialog

        SaveFileDialog.FileName = fileName & ".mp3"
        SaveFileDialog.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        '[ファイルの種類]ボックスに表示される選択肢を指定する
        SaveFileDialog.Filter =
            "MP3ファイル(*.mp3)|*.mp3|すべてのファイル(*.*)|*.*"
        SaveFileDialog.FilterIndex = 0
        '[保存]ダイアログボックスのタイトル
        SaveFileDialog.Title = "保存先を選択してください"

        SaveFileDialog.RestoreDirectory = True
        '既に存在するファイル名を指定したとき警告する
        'デフォルトでTrue
        SaveFileDialog.OverwritePrompt = True
        '存在しないパスが指定されたとき警告を表示する
        'デフォルトでTrue
        SaveFileDialog.CheckPathExists = True


        If SaveFileDialog.ShowDialog() = DialogResult.OK Then
            Return SaveFileDialog.FileName
        End If

        Return String.Empty

    End Function

    ''' <summary>
    ''' しない押下イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnNoOutput_Click(sender As Object, e As EventArgs) Handles btnNoOutput.Click
        _status = returnStatus.noOutput
        Me.Close()
        Me.Dispose()
    End Sub

    '終了状態
    Public Enum returnStatus
        output = 0
        cancel = 1
        noOutput = 2
        err = 9
    End Enum

End Class
