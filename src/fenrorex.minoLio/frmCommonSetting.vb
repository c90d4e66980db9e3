' Edits the shared common settings held by the TSCommonSetting singleton. On load, SetDispData
' reads the settings in mode 1 and copies every value into the controls. The initialization button
' reads again in mode 3 but refills only the name/class text box. Save copies the controls into
' the _save_ fields and calls WriteCondition, while Cancel compares the controls with the _obj_
' fields to decide whether to ask before closing. ShowForm returns _ret, which is True only when a
' save succeeded after a tracked control raised a change event.
Option Explicit On
Option Strict On

Imports System.IO
Imports System.Text

Imports fenrorex.telmeRa
Imports fenrorex.telmeRa.TSConstants

Public Class frmCommonSetting

    ''' <summary>
    ''' Fetched from TSCommonSetting.GetInstance on every read, so this form works on the shared
    ''' instance rather than a private copy.
    ''' </summary>
    Private _TSCommonSetting As TSCommonSetting

    ''' <summary>
    ''' Result returned by ShowForm. It stays False unless btn_Save_Click sets it.
    ''' </summary>
    Private _ret As Boolean

    ''' <summary>
    ''' Last name/class text that fit within 70 Shift_JIS bytes. It is restored when an edit goes
    ''' over that limit.
    ''' </summary>
    Private _text_backup As String

    ''' <summary>
    ''' Set by SettingChanged and reset at the end of Load, so the events raised while the controls
    ''' are being filled do not count as user changes.
    ''' </summary>
    Private _settingChanged As Boolean
    ''' <summary>
    ''' Holds an Enum_initmode value. SetDispData uses it to choose between a full refill and a
    ''' name/class-only refill.
    ''' </summary>
    Private initMode As Integer

    Private Enum Enum_initmode
        init_load
        init_btn
    End Enum

    Private Sub frmCommonSetting_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            ' Goes through the Cancel handler, so Escape also asks for confirmation when there are
            ' unsaved differences.
            btn_Cancel.PerformClick()
        End If

    End Sub

    Private Sub frmCommonSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            initMode = Enum_initmode.init_load

            Call SetDispData(1)

            ' Filling the controls in SetDispData raises CheckedChanged and TextChanged, which
            ' sets the flag. Clearing it here makes only later edits count.
            _settingChanged = False

            ' For these two purpose types, the answer-format options and GroupBox2 stay disabled.
            ' chk_DisplayAnswer_CheckedChanged skips re-enabling them for the same types.
            If (TSCommon.purposeType = TestType.Id.補助ツール) OrElse (TSCommon.purposeType = TestType.Id.下見) Then
                rdo_ProblemAnswer.Enabled = False
                rdo_Answer.Enabled = False
                GroupBox2.Enabled = False
            End If

        Catch ex As Exception
            MsgBox.MsgBoxErr("初期表示に失敗しました。")
        End Try

    End Sub

    Private Sub txt_NameAndClass_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_NameAndClass.TextChanged

        Dim _length As Integer

        ' The limit counts Shift_JIS bytes, not characters. For example, 35 full-width characters
        ' take 70 bytes and are kept, while a 36th makes 72 bytes and reverts the text.
        _length = Encoding.GetEncoding("Shift_JIS").GetByteCount(txt_NameAndClass.Text)

        If _length > 70 Then
            ' Assigning Text raises TextChanged again with the backup text, which is within the
            ' limit and so ends the cycle.
            txt_NameAndClass.Text = _text_backup
        Else
            _text_backup = txt_NameAndClass.Text
        End If

    End Sub

    Private Sub btn_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Save.Click

        Dim _msg As String = CheckValidation()

        If _msg <> String.Empty Then
            ' Answering No keeps the form open without saving. Yes, or an empty message, continues
            ' to the save.
            If MessageBox.Show(_msg, "サンプルテストエディター", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        Call CrtSaveData()

        If _TSCommonSetting.WriteCondition() Then
            ' The word-processor radio buttons are not handled by SettingChanged, so changing only
            ' them leaves _ret False after a successful save.
            If _settingChanged Then
                _ret = True
            Else
                _ret = False
            End If

            Me.Close()
        Else
            ' When the write fails, the form stays open and the edits remain in the controls.
            MsgBox.MsgBoxErr("保存に失敗しました。")
        End If

    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click

        ' ChkData returns False when any control differs from the loaded _obj_ values, or when the
        ' comparison throws.
        If ChkData() = False Then
            If MsgBox.MsgBoxOKCancel("変更内容を保存せずに" & vbCrLf & "閉じてもよろしいですか?") = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        End If

        _ret = False

        Me.Close()

    End Sub

    Private Sub btn_Initialization_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Initialization.Click

        Try
            If MsgBox.MsgBoxOKCancel("クラス・氏名欄を初期状態します。" & vbCrLf & "よろしいですか?") = Windows.Forms.DialogResult.OK Then

                initMode = Enum_initmode.init_btn

                ' Passes mode 3 to ReadCondition. Because initMode is init_btn, only the
                ' name/class text is refilled afterwards.
                Call SetDispData(3)

            End If
        Catch ex As Exception
            MsgBox.MsgBoxErr("初期化に失敗しました。")
        End Try

    End Sub

    Private Sub chk_DisplayName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_DisplayName.CheckedChanged
        If chk_DisplayName.Checked = True Then
            txt_NameAndClass.Enabled = True
        Else
            txt_NameAndClass.Enabled = False
        End If
    End Sub

    Private Sub chk_DisplayAnswer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_DisplayAnswer.CheckedChanged

        If (TSCommon.purposeType <> TestType.Id.補助ツール) And (TSCommon.purposeType <> TestType.Id.下見) Then

            If chk_DisplayAnswer.Checked = True Then

                rdo_Answer.Enabled = True
                rdo_ProblemAnswer.Enabled = True
                rdo_AnswerColor_Black.Enabled = True
                rdo_AnswerColor_Red.Enabled = True
            Else

                rdo_Answer.Enabled = False
                rdo_ProblemAnswer.Enabled = False
                rdo_AnswerColor_Black.Enabled = False
                rdo_AnswerColor_Red.Enabled = False
            End If

        End If

    End Sub

    Public Function ShowForm() As Boolean

        ' Blocks until one of the Close calls runs, then reports the outcome recorded in _ret.
        Me.ShowDialog()

        Return _ret

    End Function

    Private Function CheckValidation() As String

        Dim _msg As String

        Dim _flg As Boolean = False

        _msg = String.Empty

        Dim _wordPath As String

        If rdo_WordPro_Word.Checked Then
            ' The path lookup is keyed by the application name of the selected word processor, and
            ' the result is converted to String before the file check.
            _wordPath = CStr(TSCommon.WordApplicasionPath("Word.Application"))
        Else
            _wordPath = CStr(TSCommon.WordApplicasionPath("JXW.Application"))
        End If

        ' When no file exists at that path, the returned message makes the save handler ask
        ' whether to keep the setting anyway.
        If File.Exists(_wordPath) = False Then
            _msg = "選択されたワープロソフトはインストールされていません。" & vbCrLf & _
                    "現在の設定内容をそのまま保存しますか？"
        End If

        Return _msg

    End Function

    Private Sub SetDispData(mode As Integer)

        _TSCommonSetting = TSCommonSetting.GetInstance

        Call CrtReadData(mode)

        If initMode = Enum_initmode.init_load Then
            Call CrtLoadData()
        Else
            CrtbtnData()
        End If

    End Sub

    Private Sub CrtReadData(mode As Integer)

        _TSCommonSetting = TSCommonSetting.GetInstance

        _TSCommonSetting.ReadCondition(CType(mode, fenrorex.telmeRa.TSConstants.CommonSettingFilePathType))

        ' When the read leaves no XML data, CreateXmlData builds it, so the _obj_ fields read next
        ' have a source.
        If _TSCommonSetting._xmlReadData Is Nothing Then
            Call _TSCommonSetting.CreateXmlData()
        End If
    End Sub

    Private Sub CrtLoadData()

        chk_bookName.Checked = _TSCommonSetting._obj_DisplayBook

        chk_DisplayName.Checked = _TSCommonSetting._obj_DisplayName

        txt_NameAndClass.Text = _TSCommonSetting._obj_NameClass

        ' Set explicitly because assigning the same Checked value raises no CheckedChanged event,
        ' so the handler would not update the text box.
        If chk_DisplayName.Checked = True Then
            txt_NameAndClass.Enabled = True
        Else
            txt_NameAndClass.Enabled = False
        End If

        chk_DisplayAnswer.Checked = _TSCommonSetting._obj_DisplayAnswer

        ' ProblemAnswer.答案のみ selects rdo_Answer; any other stored value selects rdo_ProblemAnswer.
        ' The colour and word-processor checks below likewise fall back to black and Ititaroh.
        If _TSCommonSetting._obj_ProblemAnswer = ProblemAnswer.答案のみ Then
            rdo_Answer.Checked = True
            rdo_ProblemAnswer.Checked = False
        Else
            rdo_Answer.Checked = False
            rdo_ProblemAnswer.Checked = True
        End If

        If _TSCommonSetting._obj_AnswerColor = AnswerColor.red Then
            rdo_AnswerColor_Red.Checked = True
            rdo_AnswerColor_Black.Checked = False
        Else
            rdo_AnswerColor_Red.Checked = False
            rdo_AnswerColor_Black.Checked = True
        End If

        ' Done here for the same reason: if chk_DisplayAnswer was already unchecked, no event
        ' would disable these options.
        If chk_DisplayAnswer.Checked = False Then
            rdo_Answer.Enabled = False
            rdo_ProblemAnswer.Enabled = False
            rdo_AnswerColor_Red.Enabled = False
            rdo_AnswerColor_Black.Enabled = False
        End If

        If _TSCommonSetting._obj_WordProcessor = wordProcessorType.word Then
            rdo_WordPro_Word.Checked = True
            rdo_WordPro_Ititaroh.Checked = False
        Else
            rdo_WordPro_Word.Checked = False
            rdo_WordPro_Ititaroh.Checked = True
        End If

    End Sub

    Private Sub CrtbtnData()

        txt_NameAndClass.Text = _TSCommonSetting._obj_NameClass

    End Sub

    Private Sub CrtSaveData()

        _TSCommonSetting._save_DisplayBook = chk_bookName.Checked
        _TSCommonSetting._save_DisplayName = chk_DisplayName.Checked
        _TSCommonSetting._save_NameClass = txt_NameAndClass.Text
        ' Saved as the String form of the Boolean, unlike the other display flags, which are
        ' assigned as-is.
        _TSCommonSetting._save_DisplayAnswer = CStr(chk_DisplayAnswer.Checked)

        If rdo_Answer.Checked Then
            ' The 0/1 codes here and for the answer colour match the codes ChkData compares
            ' against the _obj_ fields.
            _TSCommonSetting._save_ProblemAnswer = 0
        Else
            _TSCommonSetting._save_ProblemAnswer = 1
        End If

        If rdo_AnswerColor_Red.Checked Then
            _TSCommonSetting._save_AnswerColor = 0
        Else
            _TSCommonSetting._save_AnswerColor = 1
        End If

        If rdo_WordPro_Word.Checked Then
            _TSCommonSetting._save_WordProcessor = wordProcessorType.word
        Else
            _TSCommonSetting._save_WordProcessor = wordProcessorType.Ititaroh
        End If

    End Sub

    Private Function ChkData() As Boolean

        Try

            Dim _intAnswerColor As Integer
            Dim _intProblemAnswer As Integer
            Dim _intWord As Integer

            Dim _flg As Boolean = True

            If rdo_Answer.Checked Then
                _intProblemAnswer = 0
            Else
                _intProblemAnswer = 1
            End If

            If rdo_AnswerColor_Red.Checked Then
                _intAnswerColor = 0
            Else
                _intAnswerColor = 1
            End If

            If rdo_WordPro_Word.Checked Then
                ' Encodes the word processor as 1 or 2 so it can be compared directly with
                ' _obj_WordProcessor.
                _intWord = 1
            Else
                _intWord = 2
            End If

            ' Or evaluates every comparison, and any single difference marks the data as changed.
            If CBool(chk_bookName.Checked <> _TSCommonSetting._obj_DisplayBook) Or _
                 CBool(chk_DisplayName.Checked <> _TSCommonSetting._obj_DisplayName) Or _
                 CBool(txt_NameAndClass.Text <> _TSCommonSetting._obj_NameClass) Or _
                 CBool(chk_DisplayAnswer.Checked <> _TSCommonSetting._obj_DisplayAnswer) Or _
                 CBool(_intProblemAnswer <> _TSCommonSetting._obj_ProblemAnswer) Or _
                 CBool(_intAnswerColor <> _TSCommonSetting._obj_AnswerColor) Or _
                 CBool(_intWord <> _TSCommonSetting._obj_WordProcessor) Then

                _flg = False

            End If

            Return _flg

        Catch ex As Exception
            ' A failed comparison counts as changed, so Cancel still asks before discarding edits.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' One handler tracks user edits across the text box, the check boxes and the answer radio
    ''' buttons.
    ''' </summary>
    Private Sub SettingChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_NameAndClass.TextChanged, chk_bookName.CheckedChanged, chk_DisplayName.CheckedChanged, chk_DisplayAnswer.CheckedChanged, rdo_Answer.CheckedChanged, rdo_ProblemAnswer.CheckedChanged, rdo_AnswerColor_Black.CheckedChanged, rdo_AnswerColor_Red.CheckedChanged

        _settingChanged = True

    End Sub

End Class
