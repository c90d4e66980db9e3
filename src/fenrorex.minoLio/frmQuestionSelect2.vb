Imports fenrorex.telmeRa
''' <summary>
''' プレビューの編集メニュー（uctlEditMenu）の「追加」「入れ替え」で問題を選ぶダイアログ。
''' 候補はテスト作成時と同じ範囲・絞込み条件の問題のうち、選択中の問題と同じ設問形式（大問）で
''' まだそのパターンに無いもの。
''' </summary>
Public Class frmQuestionSelect2

    ''' <summary>
    ''' Only btnOK_Click sets this, and a cancel leaves the previous table in place, so callers
    ''' should read it only after AddQuestion or ChangeQuestion returned True.
    ''' </summary>
    Private _selectedQuestionData As DataTable
    ''' <summary>
    ''' ShowForm resets this to False before showing, and only btnOK_Click sets True, so closing the
    ''' window any other way also returns False.
    ''' </summary>
    Private _ret As Boolean

    ''' <summary>
    ''' 選んだ問題の出力用データ（TSMiniTestDataControler.AddColumnToOutputMondaiData の列、表示順）
    ''' </summary>
    Public ReadOnly Property SelectedQuestionData() As DataTable
        Get
            Return _selectedQuestionData
        End Get
    End Property

    ''' <summary>
    ''' 追加する問題を選ぶ（複数可）
    ''' </summary>
    Public Function AddQuestion(ByVal outputMondaiData() As DataTable, ByVal currentPattern As Integer, ByVal selectedMondaiNo As Integer) As Boolean
        Me.Text = "問題の追加"
        lblExplanation.Text = "追加する問題を選択してください。（Ctrl・Shiftキーで複数選択できます）"
        ' MultiSelect decides whether btnOK_Click can gather several rows or just one.
        dgvList.MultiSelect = True
        Return ShowForm(outputMondaiData(currentPattern), selectedMondaiNo)
    End Function

    ''' <summary>
    ''' 選択中の問題と入れ替える問題を選ぶ
    ''' </summary>
    Public Function ChangeQuestion(ByVal outputMondaiData() As DataTable, ByVal currentPattern As Integer, ByVal selectedMondaiNo As Integer) As Boolean
        Me.Text = "問題の入れ替え"
        lblExplanation.Text = "入れ替える問題を選択してください。"
        dgvList.MultiSelect = False
        Return ShowForm(outputMondaiData(currentPattern), selectedMondaiNo)
    End Function

    Private Function ShowForm(ByVal patternData As DataTable, ByVal selectedMondaiNo As Integer) As Boolean
        _ret = False
        SetData(patternData, selectedMondaiNo)
        ' ShowDialog blocks until the form closes, so _ret already holds the user's choice when it
        ' is returned.
        Me.ShowDialog()
        Return _ret
    End Function

    ''' <summary>
    ''' 候補の問題を一覧に表示する
    ''' </summary>
    Private Sub SetData(ByVal patternData As DataTable, ByVal selectedMondaiNo As Integer)
        'テスト作成（TSMiniTestCreator）と同じ絞込み。マスタの DefaultView を変えないようコピーで行う
        Dim dataControler As New TSMiniTestDataControler
        Dim candidates As DataTable = TSMiniTestFiles.GetInstance.MondaiData.Data.Copy
        candidates = dataControler.NarrowDownToRangesData(candidates)
        candidates = dataControler.NarrowDownToConditionsData(candidates)

        ' The pattern's rows supply every used question number and the selected question's format
        ' number.
        Dim currentRows() As DataRow = patternData.Select()
        Dim usedMondaiNo As New List(Of String)
        Dim setsumonKeishikiNo As String = String.Empty
        For Each row As DataRow In currentRows
            usedMondaiNo.Add(row("問題番号").ToString)
            ' The comparison is on strings. If no row has selectedMondaiNo, setsumonKeishikiNo
            ' stays empty and only candidates with an empty 問題指示文 pass the filter below.
            If row("問題番号").ToString = selectedMondaiNo.ToString Then
                setsumonKeishikiNo = row("設問形式番号").ToString
            End If
        Next

        '出題形式が「読み上げ文」の場合は読み上げ文を表示
        Dim textColumn As String = "タグなし問題"
        If TSCommon.purposeType = TSConstants.TestType.Id.ObjectListening OrElse TSCommon.purposeType = TSConstants.TestType.Id.ReadAloud Then
            textColumn = "読み上げ文"
        End If

        dgvList.Rows.Clear()
        For Each row As DataRow In candidates.Rows
            ' A candidate is kept only when its 問題指示文 equals the selected format number and its
            ' number is unused in this pattern. For example, with format "2", a row with "3" or
            ' with an already used number is skipped.
            If row("問題指示文").ToString <> setsumonKeishikiNo OrElse usedMondaiNo.Contains(row("問題番号").ToString) Then
                Continue For
            End If
            ' The third column shows 済 when NullToZero of useHistory is 1, and is blank otherwise.
            Dim index As Integer = dgvList.Rows.Add(row("単語"), row("番号"), IIf(NullToZero(row("useHistory")) = 1, "済", ""), row(textColumn))
            ' The source DataRow rides in Tag so btnOK_Click can build output rows from it.
            dgvList.Rows(index).Tag = row
        Next
        ' Nothing starts selected, and OK stays off until SelectionChanged sees a selected row.
        dgvList.ClearSelection()
        btnOK.Enabled = False
    End Sub

    Private Sub dgvList_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvList.SelectionChanged
        btnOK.Enabled = (dgvList.SelectedRows.Count > 0)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '出題データの行はテスト作成時と同じ CreateShutsudaiDataRow で作る（重複フラグは呼び出し側で付け直す）
        Dim result As DataTable = TSMiniTestDataControler.AddColumnToOutputMondaiData()
        ' Scanning grid rows rather than SelectedRows keeps the result in list order, whatever
        ' order the rows were clicked.
        For Each gridRow As DataGridViewRow In dgvList.Rows
            If gridRow.Selected Then
                Dim newRow As DataRow = result.NewRow()
                TSMiniTestDataControler.CreateShutsudaiDataRow(CType(gridRow.Tag, DataRow), newRow)
                result.Rows.Add(newRow)
            End If
        Next
        _selectedQuestionData = result
        _ret = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _ret = False
        Me.Close()
    End Sub

    Private Sub frmQuestionSelect2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape goes through the Cancel button, so _ret is cleared exactly as for a click.
        If e.KeyCode = Keys.Escape Then
            btnCancel.PerformClick()
        End If
    End Sub

End Class
