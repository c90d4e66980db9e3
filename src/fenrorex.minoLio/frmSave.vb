' A modal dialog that saves the current test under a name, or opens or deletes a test saved
' earlier. Callers use Save or Open. Each one reads the edition and subject from shared singletons
' and picks the test type in cmbSelectTest. It then calls Init, shows the dialog and returns
' _return. Init refills cmbSubject, and the subject change reloads the TSSaveOpenMiniTest.SaveList
' table and binds it to the sheet. Save, Open and Delete all act on the row whose name matches
' txtPath. Cancel restores the TSCommon.purposeType that was current when the dialog was entered.
Imports fenrorex.telmeRa

Public Class frmSave

    ''' <summary>
    ''' Sheet column indexes. The sheet is bound to SaveList and its cells are read by these values,
    ''' so the order must match the columns of that table.
    ''' </summary>
    Private Enum Column As Integer
        saveName = 0
        subjectId = 1
        subjectName = 2
        bookCd = 3
        bookVersion = 4
        bookName = 5
        range = 6
        questionCount = 7
        classCount = 8
        saveDate = 9
    End Enum

    Public Enum dialogMode As Integer
        save = 0
        open = 1
    End Enum

    ''' <summary>
    ''' Copied from TSSysCondition on each Save or Open call. Init uses it to choose which subject
    ''' entries the combo offers.
    ''' </summary>
    Private _edition As TSConstants.Edition.Id
    Private _subjectId As TSConstants.Subject.Id
    Private _subjectName As String = String.Empty
    Private _selectedDataName As String = String.Empty
    Private _saveListPath As String = String.Empty
    Private _saveDataPath As String = String.Empty
    ''' <summary>
    ''' Result returned by Save and Open. Only a completed save or open sets it to True; Cancel sets
    ''' it to False.
    ''' </summary>
    Private _return As Boolean = False
    Private _outputMondaiData() As DataTable
    Private _outputSetsumonData() As DataTable
    Private _className() As String
    Private _longSentenceQuestionData As QuestionResult 'コード追加
    Private _longSentenceFramesData As Frames 'コード追加
    Private _longSentenceNewLineData As List(Of LongSentenceNewLines) 'コード追加
    ''' <summary>
    ''' Decides in Init which controls are hidden and what the title shows.
    ''' </summary>
    Private _dialogMode As dialogMode
    ''' <summary>
    ''' purposeType as it was before cmbSelectTest could change it, so Cancel can put it back.
    ''' </summary>
    Private _cancelPurpose As TSConstants.TestType.Id

    ''' <summary>
    ''' Escape behaves like the Cancel button when the form receives the key.
    ''' </summary>
    Private Sub frmSave_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancel.PerformClick()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Undoes any test-type switch made through cmbSelectTest while the dialog was open.
        TSCommon.purposeType = _cancelPurpose
        _return = False
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'コード変更ここから
        If TSCommon.purposeType = TSConstants.TestType.Id.長文テスト１ Or TSCommon.purposeType = TSConstants.TestType.Id.長文テスト２ Then
            ' Long-sentence tests need all three data sets. If any one is missing, the click does
            ' nothing and the dialog stays open without a message.
            If _longSentenceQuestionData Is Nothing Then
                Exit Sub
            End If

            If _longSentenceFramesData Is Nothing Then
                Exit Sub
            End If

            If _longSentenceNewLineData Is Nothing Then
                Exit Sub
            End If
        Else
            ' Table 1 is the one checked for content. For example, an array holding a single
            ' table, or a table 1 with zero rows, leaves the click without effect.
            If _outputMondaiData Is Nothing Then
                Exit Sub
            End If

            If _outputMondaiData.Length = 1 Then
                Exit Sub
            End If

            If _outputMondaiData(1).Rows.Count = 0 Then
                Exit Sub
            End If
        End If
        'コード変更ここまで

        Dim saveExe As TSSaveOpenMiniTest = TSSaveOpenMiniTest.GetInstance

        Dim dupRowIndex As Integer = -1
        For index As Integer = 0 To spdSave_Sheet1.Rows.Count - 1
            ' Compares the trimmed text with each saved name and stops at the first exact match.
            If txtPath.Text.Trim = spdSave_Sheet1.Cells(index, CInt(Column.saveName)).Value.ToString Then
                dupRowIndex = index
                Exit For
            End If
        Next

        'コード変更ここから
        Dim replacedRow As DataRow = Nothing
        If dupRowIndex >= 0 Then
            ' Choosing Cancel returns focus to the name box so the user can type a different name.
            If MsgBox.MsgBoxOKCancel("指定したファイル名は既に存在します。" & vbNewLine & "既存のものと置き換えますか？") = Windows.Forms.DialogResult.Cancel Then
                txtPath.Focus()
                Exit Sub
            Else
                ' Sheet row indexes are used directly as SaveList row indexes. This holds because
                ' the sheet is bound to SaveList. The old entry is deleted only after the new save
                ' succeeds, so a failed save keeps it.
                replacedRow = saveExe.SaveList.Rows(dupRowIndex)
            End If
        End If

        If TSCommon.purposeType = TSConstants.TestType.Id.長文テスト１ Or TSCommon.purposeType = TSConstants.TestType.Id.長文テスト２ Then
            ' Each test kind goes to its own Save overload. A failure shows an error and keeps the
            ' dialog open with nothing deleted.
            If Not saveExe.Save(txtPath.Text, _longSentenceQuestionData, _longSentenceFramesData, _longSentenceNewLineData, _className) Then
                MsgBox.MsgBoxErr("保存に失敗しました。")
                Exit Sub
            End If
        Else
            If Not saveExe.Save(txtPath.Text, _outputMondaiData, _outputSetsumonData, _className) Then
                MsgBox.MsgBoxErr("保存に失敗しました。")
                Exit Sub
            End If
        End If
        If replacedRow IsNot Nothing Then
            saveExe.Delete(replacedRow)
        End If
        'コード変更ここまで

        _return = True
        ' The dialog closes only after a successful save, so Save returns True only in that case.
        Me.Close()
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        ' In open mode txtPath is hidden, so its text comes only from clicking a row.
        If txtPath.Text.Trim.Equals(String.Empty) Then
            MsgBox.MsgBoxWrn("開くデータを選択してください。")
            Exit Sub
        End If

        Dim targetDataTable As DataTable = spdSave_Sheet1.DataSource

        Dim openExe As TSSaveOpenMiniTest = TSSaveOpenMiniTest.GetInstance
        ' The row is read from a table copied from the active sheet view at the active row index.
        ' It carries the stored entry that Open loads.
        If Not openExe.Open(spdSave.ActiveSheet.GetDataView(False).ToTable.Rows(spdSave_Sheet1.ActiveRow.Index)) Then
            ' After a failed open, the list is reloaded for the current subject and the dialog
            ' stays open.
            cmbSubject_SelectedIndexChanged(Nothing, Nothing)
            Exit Sub 'コード追加
        End If

        '作成されたテストキャッシュ（作成テスト表示用）にインポートし、開いたデータの書籍をインストール
        Dim miniTestCreator As TSMiniTestCreator = TSMiniTestCreator.GetInstance
        ' The opened test goes into the creator's cache before its book files are loaded.
        miniTestCreator.ImportMondaiData(openExe.MondaiData, openExe.DaimonData, openExe.ClassName)
        Dim miniTestFiles As TSMiniTestFiles = TSMiniTestFiles.GetInstance
        ' Subject, book code and version come from the hidden columns of the active row. They
        ' select which book files LoadFiles reads.
        Dim subjectNumber As String = spdSave_Sheet1.Cells(spdSave_Sheet1.ActiveRowIndex, Column.subjectId).Value
        Dim bookCD As String = spdSave_Sheet1.Cells(spdSave_Sheet1.ActiveRowIndex, Column.bookCd).Value
        Dim bookVersion As String = spdSave_Sheet1.Cells(spdSave_Sheet1.ActiveRowIndex, Column.bookVersion).Value
        Dim sysCondition As TSSysCondition = TSSysCondition.GetInstance
        Dim conditionData As TSConditionData = TSConditionData.GetInstance
        miniTestFiles.LoadFiles(CInt(subjectNumber), _
                                bookCD, _
                                bookVersion, _
                                CBool(conditionData.書籍インストール先))

        _return = True
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim delRowIndex As Integer = -1
        For index As Integer = 0 To spdSave_Sheet1.Rows.Count - 1
            ' The first matching row is taken unless the active row also matches. For example,
            ' with rows 2 and 5 named "A" and row 5 active, row 5 is chosen; with row 3 active,
            ' row 2 is chosen.
            If spdSave_Sheet1.GetValue(index, Column.saveName).Equals(txtPath.Text) AndAlso (delRowIndex < 0 OrElse index = spdSave_Sheet1.ActiveRowIndex) Then
                delRowIndex = index
            End If
        Next
        If delRowIndex < 0 Then
            Exit Sub
        End If

        If MsgBox.MsgBoxOKCancel("データ '" & txtPath.Text & "' を削除します。" & vbNewLine & _
                  "よろしいですか？") = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Dim saveExe As TSSaveOpenMiniTest = TSSaveOpenMiniTest.GetInstance
        saveExe.Delete(saveExe.SaveList.Rows(delRowIndex))
        ' Init clears the sheet, and refilling cmbSubject triggers a reload of SaveList.
        Init()
    End Sub

    Private Sub cmbSubject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSubject.SelectedIndexChanged
        Dim saveExe As TSSaveOpenMiniTest = TSSaveOpenMiniTest.GetInstance
        ' Reloads SaveList for the chosen subject and rebinds it. Every refresh of the sheet's
        ' rows goes through this handler.
        saveExe.GetSaveList(TSCommon.GetSubjectId(cmbSubject.SelectedItem))
        spdSave_Sheet1.DataSource = saveExe.SaveList
    End Sub

    Private Sub cmbSelectTest_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbSelectTest.SelectedIndexChanged
        Dim conditionData As TSConditionData = TSConditionData.GetInstance
        ' Combo index 0, 1 and 2 map to the second variant of each test type. For long-sentence
        ' tests the count column is relabelled as the number of blanks.
        Select Case cmbSelectTest.SelectedIndex
            Case 0
                '一般テスト
                TSCommon.purposeType = TSConstants.TestType.Id.記述問題２
                spdSave_Sheet1.Columns(Column.questionCount).Label = "出題数"
            Case 1
                '長文テスト
                TSCommon.purposeType = TSConstants.TestType.Id.長文テスト２

                'コード追加ここから
                spdSave_Sheet1.Columns(Column.questionCount).Label = "空所の数"
                'コード追加ここまで

            Case 2
                '聞き取りテスト
                TSCommon.purposeType = TSConstants.TestType.Id.聞き取りテスト２
                spdSave_Sheet1.Columns(Column.questionCount).Label = "出題数"
        End Select

        ' Init rebuilds the list so that it shows the saves for the newly chosen type.
        Init()
    End Sub

    Private Sub txtPath_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPath.KeyPress
        Select Case e.KeyChar
            ' Blocks characters that are not allowed in Windows file names, since the typed name
            ' becomes a saved data name.
            Case "\"c, "/"c, ":"c, "*"c, "?"c, """"c, "<"c, ">"c, "|"c
                e.Handled = True
        End Select
    End Sub

    Private Sub txtPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPath.TextChanged
        ' All three buttons start disabled, so an empty name leaves everything off except Cancel.
        btnSave.Enabled = False
        btnOpen.Enabled = False
        btnDelete.Enabled = False

        If String.IsNullOrEmpty(txtPath.Text) Then
            Exit Sub
        End If

        ' Saving needs only a non-empty name. Open and Delete also need an exact match with a
        ' listed name.
        btnSave.Enabled = True

        Dim readData As Boolean = False
        For index As Integer = 0 To spdSave_Sheet1.Rows.Count - 1
            If spdSave_Sheet1.GetValue(index, Column.saveName).Equals(txtPath.Text) Then
                readData = True
            End If
        Next

        If readData Then
            btnDelete.Enabled = True
            btnOpen.Enabled = True
        End If
    End Sub

    Private Sub spdSave_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdSave.CellClick
        ' Setting txtPath raises TextChanged, which enables Open and Delete for the clicked name.
        _selectedDataName = spdSave_Sheet1.Cells(e.Row, CInt(Column.saveName)).Value
        txtPath.Text = _selectedDataName
    End Sub

    Private Sub spdSave_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spdSave.CellDoubleClick
        ' PerformClick acts only when the button can be selected, so a double-click opens data
        ' only in open mode, where btnOpen is visible.
        btnOpen.PerformClick()
    End Sub

    Public Function Save(ByVal mode As dialogMode, ByVal longSentenceQuestionData As QuestionResult, ByVal longSentenceFramesData As Frames, ByVal longSentenceNewLineData As List(Of LongSentenceNewLines), ByVal className() As String) 'コード変更
        ' The long-sentence data is stored first, then the general overload is called with no
        ' question tables. btnSave_Click uses these fields when purposeType is a long-sentence
        ' test.
        _longSentenceQuestionData = longSentenceQuestionData  'コード追加
        _longSentenceFramesData = longSentenceFramesData
        _longSentenceNewLineData = longSentenceNewLineData
        'コード追加ここまで

        Return Save(mode, Nothing, Nothing, className)
    End Function

    ''' <summary>
    ''' Saving general tests. The tables are kept until btnSave_Click passes them to
    ''' TSSaveOpenMiniTest.Save.
    ''' </summary>
    Public Function Save(ByVal mode As dialogMode, ByVal outputMondaiData() As DataTable, ByVal outputSetsumonData() As DataTable, ByVal className() As String) As Boolean
        Dim sysCondition As TSSysCondition = TSSysCondition.GetInstance
        _edition = sysCondition.エディション

        Dim conditionData As TSConditionData = TSConditionData.GetInstance
        _subjectId = conditionData.科目
        _subjectName = TSConstants.Subject.Name(_subjectId)

        _dialogMode = mode
        _outputMondaiData = outputMondaiData
        _outputSetsumonData = outputSetsumonData
        _className = className
        ' Captured before cmbSelectTest is set, because changing its index runs a handler that
        ' overwrites purposeType.
        _cancelPurpose = TSCommon.purposeType

        'コード追加ここから
        Select Case TSCommon.purposeType
            ' Picks the combo entry for the current type. If the index changes, the handler sets
            ' purposeType to that type's second variant and runs Init.
            Case TSConstants.TestType.Id.記述問題１, TSConstants.TestType.Id.記述問題２
                cmbSelectTest.SelectedIndex = 0
            Case TSConstants.TestType.Id.長文テスト１, TSConstants.TestType.Id.長文テスト２
                cmbSelectTest.SelectedIndex = 1
            Case TSConstants.TestType.Id.聞き取りテスト１, TSConstants.TestType.Id.聞き取りテスト２
                cmbSelectTest.SelectedIndex = 2
            Case Else
                cmbSelectTest.SelectedIndex = 0
        End Select
        ' In save mode the test type is fixed by the data being saved, so the selector is hidden.
        lblSelectTest.Visible = False
        cmbSelectTest.Visible = False
        'コード追加ここまで

        Init()

        ' Blocks until one of the button handlers closes the form.
        ShowDialog()
        Return _return
    End Function

    Public Function Open(ByVal mode As dialogMode) As Boolean
        Dim sysCondition As TSSysCondition = TSSysCondition.GetInstance
        _edition = sysCondition.エディション

        Dim conditionData As TSConditionData = TSConditionData.GetInstance
        _subjectId = conditionData.科目
        _subjectName = TSConstants.Subject.Name(_subjectId)

        _dialogMode = mode
        _cancelPurpose = TSCommon.purposeType

        'コード追加ここから
        Select Case TSCommon.purposeType
            Case TSConstants.TestType.Id.記述問題１, TSConstants.TestType.Id.記述問題２
                cmbSelectTest.SelectedIndex = 0
            Case TSConstants.TestType.Id.長文テスト１, TSConstants.TestType.Id.長文テスト２
                cmbSelectTest.SelectedIndex = 1
            Case TSConstants.TestType.Id.聞き取りテスト１, TSConstants.TestType.Id.聞き取りテスト２
                cmbSelectTest.SelectedIndex = 2
            Case Else
                cmbSelectTest.SelectedIndex = 0
        End Select
        ' In open mode the user may switch test types to browse other saves.
        lblSelectTest.Visible = True
        cmbSelectTest.Visible = True
        'コード追加ここまで

        Init()

        ShowDialog()
        Return _return
    End Function

    Private Sub Init()
        spdSave_Sheet1.Rows.Clear()
        cmbSubject.Items.Clear()


        ' Open and Save share one position; each mode hides the button it does not use.
        btnOpen.Location = btnSave.Location
        If _dialogMode = dialogMode.open Then
            Me.Text = "過去に保存したテストを開く"
            txtPath.Visible = False
            btnSave.Visible = False
            lblTitle.Visible = False
        Else
            Me.Text = "作成したテストを保存する"
            btnOpen.Visible = False
        End If
        cmbSubject.Enabled = True

        ' Each edition offers fixed subject names. Setting SelectedItem changes the index and so
        ' reloads the list through cmbSubject_SelectedIndexChanged.
        If _edition = TSConstants.Edition.Id.小英 Then
            cmbSubject.Items.Add("英語")
            cmbSubject.SelectedItem = "英語"
            cmbSubject.Enabled = False
        ElseIf _edition = TSConstants.Edition.Id.国語 Then
            cmbSubject.Items.Add("国語")
            cmbSubject.Items.Add("社会")
            If _subjectId = TSConstants.Subject.Id.国語 Then
                cmbSubject.SelectedItem = "国語"
            Else
                cmbSubject.SelectedItem = "社会"
            End If
            ' For the 国語 edition the subject can be changed only in open mode. Saving always uses
            ' the current subject.
            If _dialogMode = dialogMode.save Then
                cmbSubject.Enabled = False
            End If
        ElseIf _edition = TSConstants.Edition.Id.特支中等部 Then
            cmbSubject.Items.Add("英 語")
            cmbSubject.SelectedItem = "英 語"
            cmbSubject.Enabled = False
        Else
            ' Every edition not named above falls back to this single fixed entry.
            cmbSubject.Items.Add("NT3RD")
            cmbSubject.SelectedItem = "NT3RD"
            cmbSubject.Enabled = False
        End If

        ' Clearing the name runs TextChanged, and the buttons are then reset to disabled here as
        ' well.
        txtPath.Text = String.Empty
        btnDelete.Enabled = False
        btnSave.Enabled = False
        btnOpen.Enabled = False
        btnCancel.Enabled = True

        With spdSave
            .FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        End With

        With spdSave_Sheet1
            ' These columns stay bound but hidden. btnOpen_Click still reads the subject, book
            ' code and version from them.
            .Columns(Column.subjectId).Visible = False
            .Columns(Column.subjectName).Visible = False
            .Columns(Column.bookCd).Visible = False
            .Columns(Column.bookVersion).Visible = False
            .Columns(Column.saveName).Width = 200
            .Columns(Column.subjectId).Width = 0
            .Columns(Column.bookCd).Width = 0
            .Columns(Column.bookVersion).Width = 0
            .Columns(Column.bookName).Width = 150
            .Columns(Column.range).Width = 150
            .Columns(Column.questionCount).Width = 54
            .Columns(Column.questionCount).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Columns(Column.classCount).Width = 50
            .Columns(Column.classCount).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Columns(Column.saveDate).Width = 110
            .Columns(Column.saveDate).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        End With

        ' Uses the ordinary cursor over both normal and locked cells.
        spdSave.SetCursor(FarPoint.Win.Spread.CursorType.Normal, Cursors.Default)
        spdSave.SetCursor(FarPoint.Win.Spread.CursorType.LockedCell, Cursors.Default)
    End Sub

End Class
