' Runs a modal dialog for editing one question, with read-only "before" boxes beside editable
' "after" boxes. ShowForm copies the stored row into the one-row table _editedMondaiData and fills
' both sides. It then blocks in ShowDialog until OK or Cancel sets _ret. OK checks the after
' boxes, writes them into that row and compares the row with the master data from GetMondaiData to
' decide the edit flag. SaveEditedData then updates the shared TSMiniTestFiles tables. Undo
' reloads the master values into the after boxes, and each TextChanged re-enables it.
Imports System.IO
Imports fenrorex.telmeRa
Public Class frmEditQuestion

    ''' <summary>
    ''' One-row table built in ShowForm; OK writes the new values into it and callers read it back
    ''' through EditedMondaiData.
    ''' </summary>
    Private _editedMondaiData As DataTable
    ''' <summary>
    ''' Result returned by ShowForm: True only when btnOK_Click finishes saving, False after Cancel,
    ''' Escape or closing the window.
    ''' </summary>
    Private _ret As Boolean
    ''' <summary>
    ''' Chooses which boxes Check and btnOK_Click read: the correct-answer box plus nine
    ''' incorrect-answer boxes, or the single answer box.
    ''' </summary>
    Private _isSelectQuestion As Boolean = False

    Public ReadOnly Property EditedMondaiData() As DataTable
        Get
            Return Me._editedMondaiData
        End Get
    End Property

    ''' <summary>
    ''' Returns False at once, without showing the dialog, when the row cannot be found or holds
    ''' more than nine incorrect answers.
    ''' </summary>
    Public Function ShowForm(ByVal mondaiNo As Integer) As Boolean

        Dim rowTS As DataRow = GetMondaiDataRow(mondaiNo)
        If rowTS Is Nothing Then
            MsgBoxErr("編集画面の表示に失敗しました。")
            Return False
        End If
        _editedMondaiData = AddColumnToOutputMondaiData()
        Dim newRow As DataRow = _editedMondaiData.NewRow()
        CreateShutsudaiDataRow(rowTS, newRow, False, False)
        _editedMondaiData.Rows.Add(newRow)

        If TSCommon.NullToString(rowTS("選択問題フラグ")) = "1" Then
            Me._isSelectQuestion = True
            txtAnswerBefor.Visible = False
            txtAnswerAfter.Visible = False
            pnlSelectBefore.Visible = True
            pnlSelectAfter.Visible = True
            For i As Integer = 1 To 9
                txtIncorrectAnswerBefore(i).Visible = True
                txtIncorrectAnswerAfter(i).Visible = True
                lblIncorrectAnswerBefore(i).Visible = True
                lblIncorrectAnswerAfter(i).Visible = True
            Next
            txtCorrectAnswerBefore.Visible = True
            txtCorrectAnswerAfter.Visible = True


            Me.txtQuestionBefor.Text = _editedMondaiData.Rows(0)("問題")
            Me.txtCorrectAnswerBefore.Text = _editedMondaiData.Rows(0)("正解")
            Me.txtQuestionAfter.Text = _editedMondaiData.Rows(0)("問題")
            Me.txtCorrectAnswerAfter.Text = _editedMondaiData.Rows(0)("正解")
            ' Strings.Split on an empty "誤答群" gives one empty element, so box 1 gets "" and the
            ' Length > 0 test always passes.
            Dim roSel As String() = Strings.Split(TSCommon.NullToString(rowTS("誤答群")), "／")
            ' Only nine boxes exist, as in btnUndo_Click.
            If roSel.Length > 9 Then
                MsgBoxErr("編集画面の表示に失敗しました。")
                Return False
            End If
            If roSel.Length > 0 Then
                ' Boxes are numbered 1 to 9, so the counter is raised before use and the first
                ' piece goes to box 1.
                Dim ii As Integer = 0
                For Each Sel As String In roSel
                    ii += 1
                    txtIncorrectAnswerBefore(ii).Text = Sel
                    txtIncorrectAnswerAfter(ii).Text = Sel
                    txtIncorrectAnswerBefore(ii).Visible = True
                    txtIncorrectAnswerAfter(ii).Visible = True
                Next
                Me.pnlSelectAfter.AutoScroll = True
            End If
        Else
            Me._isSelectQuestion = False
            txtAnswerBefor.Visible = True
            txtAnswerAfter.Visible = True
            pnlSelectBefore.Visible = False
            pnlSelectAfter.Visible = False
            Me.txtQuestionBefor.Text = _editedMondaiData.Rows(0)("問題")
            Me.txtAnswerBefor.Text = _editedMondaiData.Rows(0)("正解")
            Me.txtQuestionAfter.Text = _editedMondaiData.Rows(0)("問題")
            Me.txtAnswerAfter.Text = _editedMondaiData.Rows(0)("正解")
            Me.txtQuestionAfter.ClearUndo()
            Me.txtAnswerAfter.ClearUndo()
        End If


        ' Setting Text above fires txtAfter_TextChanged and enables Undo, so this check has to
        ' come afterwards. It enables Undo only when the loaded row already differs from the
        ' master data.
        If Me.IsEdited(mondaiNo) Then
            btnUndo.Enabled = True
        Else
            btnUndo.Enabled = False
        End If

        ' フォーカスを問題文に設定
        Me.ActiveControl = Me.txtQuestionAfter
        ' Puts the caret at the start of the question with nothing selected, so typing does not
        ' replace the whole text.
        Me.txtQuestionAfter.SelectionStart = 0
        Me.txtQuestionAfter.DeselectAll()
        Me.ShowDialog()
        Return _ret
    End Function

    ''' <summary>
    ''' Escape acts as Cancel, so the dialog closes with _ret False.
    ''' </summary>
    Private Sub frmEditQuestion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.btnCancel.PerformClick()
        End If

    End Sub

    Private Sub frmEditQuestion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If Not Me.Check Then
            ' チェックNGは入力できない
            MsgBoxErr("入力されていない項目があります。")
            Return
        End If
        ' Limits the combined height: for example, 15 question lines plus 6 answer lines gives 21
        ' and is rejected.
        If Me.txtQuestionAfter.LineCount + Me.txtAnswerAfter.LineCount > 20 Then
            MsgBoxErr("問題文および解答が長すぎます。")
            Return
        End If

        _editedMondaiData.Rows(0)("問題") = Me.txtQuestionAfter.TextWithTag
        If _isSelectQuestion Then
            Dim errText As String
            Dim sf As String = String.Empty
            _editedMondaiData.Rows(0)("正解") = Me.txtCorrectAnswerAfter.TextWithTag
            ' Blank boxes are skipped, so gaps close up: "A" in box 1 and "B" in box 3 give
            ' "／A／B".
            For i As Integer = 1 To 9
                If Not (Me.txtIncorrectAnswerAfter(i).Text.Trim.Equals(String.Empty)) Then
                    sf = sf & "／" & txtIncorrectAnswerAfter(i).TextWithTag
                End If
            Next
            ' Removes only the first "／", so "／A／B" becomes "A／B"; with no incorrect answers sf
            ' stays empty.
            _editedMondaiData.Rows(0)("誤答群") = Replace(sf, "／", "", 1, 1)
            errText = String.Empty
            ' The value ConvertMondaiText returns through its last argument is what gets stored in
            ' "正解番号".
            _editedMondaiData.Rows(0)("表示用問題文") = TSMiniTestDataControler.ConvertMondaiText(_editedMondaiData.Rows(0)("問題"), _editedMondaiData.Rows(0)("正解"), _editedMondaiData.Rows(0)("誤答群"), errText)
            _editedMondaiData.Rows(0)("正解番号") = errText
        Else
            _editedMondaiData.Rows(0)("表示用問題文") = Me.txtQuestionAfter.TextWithTag
            _editedMondaiData.Rows(0)("正解") = Me.txtAnswerAfter.TextWithTag
            _editedMondaiData.Rows(0)("正解番号") = String.Empty
        End If

        ' Compares the new values with the master row. Flag 0 means the user typed back the
        ' original text, and SaveEditedData then removes the stored edit.
        Dim edited As Boolean = IsEdited(_editedMondaiData.Rows(0)("問題番号"))
        _editedMondaiData.Rows(0)("編集フラグ") = IIf(edited, 1, 0)

        ' On failure the dialog stays open with _ret unchanged, so the user can retry or cancel.
        If Not SaveEditedData(edited) Then
            MsgBoxErr("変更履歴の保存に失敗しました。")
            Return
        End If

        _ret = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _ret = False
        Me.Close()
    End Sub

    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Try

            ' Rows are reloaded from the master data, not from _editedMondaiData, so Undo discards
            ' earlier saved edits as well as unsaved typing.
            Dim masterData As DataTable = GetMondaiData(_editedMondaiData.Rows(0)("問題番号"))
            If masterData.Rows.Count = 0 Then
                MsgBoxErr("編集情報の初期化に失敗しました。")
            Else

                Me.txtQuestionAfter.Text = ConvertKaigyoCodeToVbLF(NullToString(masterData.Rows(0)("問題")))
                Me.txtAnswerAfter.Text = ConvertKaigyoCodeToVbLF(NullToString(masterData.Rows(0)("正解")))

                If NullToZero(masterData.Rows(0)("選択問題フラグ")) = 1 Then
                    Me.txtCorrectAnswerAfter.Text = ConvertKaigyoCodeToVbLF(NullToString(masterData.Rows(0)("正解")))
                    Dim sfs As String() = Strings.Split(NullToString(masterData.Rows(0)("誤答群")), "／")
                    ' All nine boxes are cleared first so leftovers from a longer list do not
                    ' remain.
                    For j As Integer = 1 To 9
                        txtIncorrectAnswerAfter(j).Text = ""
                        lblIncorrectAnswerAfter(j).Text = lblIncorrectAnswerBefore(j).Text
                    Next
                    ' A tenth piece stops the restore with the first nine boxes already filled and
                    ' Undo still enabled.
                    For k As Integer = 0 To sfs.Length - 1
                        If k >= 9 Then
                            MsgBoxErr("編集情報の初期化に失敗しました。")
                            Return
                        End If
                        txtIncorrectAnswerAfter(k + 1).Text = (ConvertKaigyoCodeToVbLF(sfs(k)))
                    Next
                End If
            End If
            ' Runs after the text assignments, which each fire txtAfter_TextChanged and re-enable
            ' Undo.
            btnUndo.Enabled = False


        Catch ex As Exception
            MsgBoxErr("編集情報の初期化に失敗しました。")
        End Try
    End Sub

    ''' <summary>
    ''' Any change in an after box, typed or set by code, makes Undo available.
    ''' </summary>
    Private Sub txtAfter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIncorrectAnswerAfter5.TextChanged, txtIncorrectAnswerAfter4.TextChanged, txtIncorrectAnswerAfter3.TextChanged, txtIncorrectAnswerAfter2.TextChanged, txtIncorrectAnswerAfter1.TextChanged, txtQuestionAfter.TextChanged, txtAnswerAfter.TextChanged, txtCorrectAnswerAfter.TextChanged, txtIncorrectAnswerAfter6.TextChanged, txtIncorrectAnswerAfter9.TextChanged, txtIncorrectAnswerAfter8.TextChanged, txtIncorrectAnswerAfter7.TextChanged
        btnUndo.Enabled = True

    End Sub

    ''' <summary>
    ''' Returns True only when the question is non-blank. A choice question also needs a correct
    ''' answer and at least two non-blank visible incorrect answers; any other question needs an
    ''' answer.
    ''' </summary>
    Private Function Check() As Boolean

        If Me.txtQuestionAfter.Text.Trim = String.Empty Then
            Return False
        End If

        If Me._isSelectQuestion Then
            If Me.txtCorrectAnswerAfter.Text.Trim = String.Empty Then
                Return False
            End If
            Dim ansCount As Integer = 0
            For i As Integer = 1 To 9
                Dim txt As RichTextBoxWithMenu = Me.txtIncorrectAnswerAfter(i)
                If txt.Visible Then
                    If txt.Text.Trim <> String.Empty Then
                        ansCount += 1
                    End If
                End If
            Next
            ' One incorrect answer plus the correct one is not enough for a choice question, so
            ' fewer than two fails.
            If ansCount < 2 Then
                Return False
            End If
        Else
            If Me.txtAnswerAfter.Text.Trim = String.Empty Then
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Both tables are shared through TSMiniTestFiles.GetInstance. Any exception, including a
    ''' missing row, is caught and reported as False.
    ''' </summary>
    Private Function SaveEditedData(ByVal edited As Boolean) As Boolean
        Try
            Dim tsFiles As TSMiniTestFiles = TSMiniTestFiles.GetInstance
            Dim mondaiNo As Integer = _editedMondaiData.Rows(0)("問題番号")
            Dim ss() As DataRow

            ' When edited, an existing row in EditedMondaiData is overwritten in place. Otherwise
            ' the MondaiData row is updated and then copied in with ImportRow.
            If edited Then
                If tsFiles.EditedMondaiData.Data.Select("問題番号 = " + CStr(mondaiNo)).Length > 0 Then
                    tsFiles.EditedMondaiData.Data.Select("問題番号 = " + CStr(mondaiNo))(0)("問題") = _editedMondaiData.Rows(0)("問題")
                    tsFiles.EditedMondaiData.Data.Select("問題番号 = " + CStr(mondaiNo))(0)("正解") = _editedMondaiData.Rows(0)("正解")
                    tsFiles.EditedMondaiData.Data.Select("問題番号 = " + CStr(mondaiNo))(0)("誤答群") = _editedMondaiData.Rows(0)("誤答群")
                    tsFiles.EditedMondaiData.Data.Select("問題番号 = " + CStr(mondaiNo))(0)("edited") = 1
                Else
                    ss = tsFiles.MondaiData.Data.Select("問題番号 = " + CStr(mondaiNo))
                    If ss.Length > 0 Then
                        ss(0)("問題") = _editedMondaiData.Rows(0)("問題")
                        ss(0)("正解") = _editedMondaiData.Rows(0)("正解")
                        ss(0)("誤答群") = _editedMondaiData.Rows(0)("誤答群")
                        ss(0)("edited") = _editedMondaiData.Rows(0)("編集フラグ")
                    End If
                    ' If MondaiData has no row for this number, ss(0) throws here and the Catch
                    ' returns False.
                    tsFiles.EditedMondaiData.Data.ImportRow(ss(0))
                End If
            Else
                ' An unedited result means the question matches the master again, so every stored
                ' edit row for it is deleted.
                If tsFiles.EditedMondaiData.Data.Select("問題番号 = " + CStr(mondaiNo)).Length > 0 Then
                    For Each delRow As DataRow In tsFiles.EditedMondaiData.Data.Select("問題番号 = " + CStr(mondaiNo))
                        delRow.Delete()
                    Next
                End If
            End If


            '開発フォルダ（exeの一つ上なのでMainがレベル０）の場合のみファイルに保存
            If TSSysCondition.GetInstance.インストール状況 = runMode.Dev Then

                Dim tsConditionData As TSConditionData = TSConditionData.GetInstance
                ' The edit table is written to "編集問題.asc" in the question folder chosen by the
                ' current subject and book settings.
                Dim filePath As String = TSCommon.QuestionFolderPath(True, tsConditionData.科目, tsConditionData.書籍コード, tsConditionData.書籍バージョン, TestType.Id.MiniTest)
                filePath = Path.Combine(filePath, "編集問題.asc")
                TSCommon.SaveDataTable(tsFiles.EditedMondaiData.Data, filePath)
            End If

            'メモリ上の問題データも更新する
            If tsFiles.MondaiData.Data.Select("問題番号 = " + CStr(mondaiNo)).Length > 0 Then
                tsFiles.MondaiData.Data.Select("問題番号 = " + CStr(mondaiNo))(0)("問題") = _editedMondaiData.Rows(0)("問題")
                tsFiles.MondaiData.Data.Select("問題番号 = " + CStr(mondaiNo))(0)("正解") = _editedMondaiData.Rows(0)("正解")
                tsFiles.MondaiData.Data.Select("問題番号 = " + CStr(mondaiNo))(0)("誤答群") = _editedMondaiData.Rows(0)("誤答群")
                If edited Then
                    tsFiles.MondaiData.Data.Select("問題番号 = " + CStr(mondaiNo))(0)("edited") = 1
                Else
                    tsFiles.MondaiData.Data.Select("問題番号 = " + CStr(mondaiNo))(0)("edited") = 0
                End If
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks a box up by name inside its panel, for example index 3 finds
    ''' "txtIncorrectAnswerBefore3". A name that is not found gives Nothing.
    ''' </summary>
    Private Function txtIncorrectAnswerBefore(ByVal index As Integer) As RichTextBoxWithMenu
        Return CType(pnlSelectBefore.Controls("txtIncorrectAnswerBefore" & index), RichTextBoxWithMenu)
    End Function

    Private Function txtIncorrectAnswerAfter(ByVal index As Integer) As RichTextBoxWithMenu
        Return CType(pnlSelectAfter.Controls("txtIncorrectAnswerAfter" & index), RichTextBoxWithMenu)
    End Function

    Private Function lblIncorrectAnswerBefore(ByVal index As Integer) As Label
        Return CType(pnlSelectBefore.Controls("lblIncorrectAnswerBefore" & index), Label)
    End Function

    Private Function lblIncorrectAnswerAfter(ByVal index As Integer) As Label
        Return CType(pnlSelectAfter.Controls("lblIncorrectAnswerAfter" & index), Label)
    End Function

    ''' <summary>
    ''' Newlines are normalised on both sides before comparing, so text that differs only in
    ''' line-break codes counts as unchanged. Returns False when no master row exists.
    ''' </summary>
    Private Function IsEdited(ByVal mondaiNo As Integer) As Boolean
        Dim masterData As DataTable = GetMondaiData(mondaiNo)
        If masterData.Rows.Count = 0 Then
            Return False
        End If

        Dim masterQuestion As String = ConvertKaigyoCodeToVbLF(NullToString(masterData.Rows(0)("問題")))
        Dim masterAnswer As String = ConvertKaigyoCodeToVbLF(NullToString(masterData.Rows(0)("正解")))
        Dim masterSelect As String = ConvertKaigyoCodeToVbLF(NullToString(masterData.Rows(0)("誤答群")))

        If masterQuestion <> ConvertKaigyoCodeToVbLF(NullToString(_editedMondaiData.Rows(0)("問題"))) Then
            Return True
        End If
        If masterAnswer <> ConvertKaigyoCodeToVbLF(NullToString(_editedMondaiData.Rows(0)("正解"))) Then
            Return True
        End If
        If masterSelect <> ConvertKaigyoCodeToVbLF(NullToString(_editedMondaiData.Rows(0)("誤答群"))) Then
            Return True
        End If

        Return False

    End Function

    Private Sub txtIncorrectAnswerBefore2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIncorrectAnswerBefore2.TextChanged

    End Sub
End Class
