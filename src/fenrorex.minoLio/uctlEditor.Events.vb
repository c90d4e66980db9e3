Imports fenrorex.telmeRa
Imports fenrorex.minoLio.TSUtil

Partial Public Class uctlEditor
    Inherits System.Windows.Forms.UserControl

    '選択された問題番号
    '移動のための情報を保存しておく
    '変数

    'スクロール位置情報をセットする

#Region "プロパティー"
    ''' <summary>
    ''' MoveDataValue matches rows on column 0 (heading number) and column 1 (question number).
    ''' </summary>
#End Region

#Region "描画イベント：プレビュー"
    '移動元と先のSyomon_dざのデータを移動（入れ替え）する
    Private Function MoveDataValue(ByVal dgv As DataGridView, ByVal disp_From As Integer, ByVal disp_To As Integer) As Integer
        ' Stays -1 until a matching row is found.
        Dim syomon_dt_index_f As Integer = -1   'tag_fromに対応するSynomon_dtのindex
        Dim syomon_dt_index_t As Integer = -1   'tag_toに対応するSynomon_dtのindex

        Dim daimonNo_from As Integer
        Dim syomonNo_from As Integer
        Dim daimonNo_to As Integer
        Dim syomonNo_to As Integer

        Dim i As Integer
        Dim j As Integer
        Dim x As DataGridView

        x = dgv

        '移動元と先のSyomon_dざのデータを移動する(入れ替える)

        'tag_fromからdisp_from行の大問・小問Noを求める
        daimonNo_from = _moveDataMemo.fromDGV.Rows(disp_From).Cells(DispDataCol.DaimonNo).Value
        syomonNo_from = _moveDataMemo.fromDGV.Rows(disp_From).Cells(DispDataCol.SyomonNo).Value
        'tag_toからdisp_to行の大問・小問Noを求める
        daimonNo_to = _moveDataMemo.toDGV.Rows(disp_To).Cells(DispDataCol.DaimonNo).Value
        syomonNo_to = _moveDataMemo.toDGV.Rows(disp_To).Cells(DispDataCol.SyomonNo).Value

        'tag_fromからtag_fromに対応したsynomon_dt.rowsのindexを求める
        For i = 0 To Syomon_dt.Rows.Count - 1
            ' The ElseIf means a row that matches the source is never taken as the target. If no
            ' row matches either pair, its index stays -1 and the writes below throw.
            If Syomon_dt.Rows(i).Item(0) = daimonNo_from AndAlso Syomon_dt.Rows(i).Item(1) = syomonNo_from Then

                syomon_dt_index_f = i
            ElseIf Syomon_dt.Rows(i).Item(0) = daimonNo_to AndAlso Syomon_dt.Rows(i).Item(1) = syomonNo_to Then

                syomon_dt_index_t = i
            End If
        Next i

        '移動(入れ替え）する
        If (disp_From <= disp_To) Then
            ' Question number 0 marks a heading row. The drop then goes in front of that heading's
            ' question 1: the moved row gets question 1 with 0 in column 3, and the existing
            ' question 1 gets 1 in column 3.
            If syomonNo_to = 0 Then
                '大問の時は、一番近い「見出し」の小問Noは必ず　”１”

                For j = 0 To Syomon_dt.Rows.Count - 1

                    If Syomon_dt.Rows(j).Item(0) = daimonNo_to AndAlso
                       Syomon_dt.Rows(j).Item(1) = 1 Then

                        syomon_dt_index_t = j

                        Exit For
                    End If
                Next j

                Syomon_dt.Rows(syomon_dt_index_f).Item(1) = 1  '小問番号
                Syomon_dt.Rows(syomon_dt_index_f).Item(3) = 0  '問題番号

                Syomon_dt.Rows(syomon_dt_index_t).Item(1) = 1  '小問番号
                Syomon_dt.Rows(syomon_dt_index_t).Item(3) = 1  '問題番号

            Else

                ' When moving down onto a question, the moved row takes that question's number,
                ' with 1 in column 3.
                Syomon_dt.Rows(syomon_dt_index_f).Item(1) = Syomon_dt.Rows(syomon_dt_index_t).Item(1)  '小問番号
                Syomon_dt.Rows(syomon_dt_index_f).Item(3) = 1  '問題番号

            End If
        Else

            ' When moving up, the moved row takes the target's question number, and the 1 in
            ' column 3 is written to the target row.
            Syomon_dt.Rows(syomon_dt_index_f).Item(1) = Syomon_dt.Rows(syomon_dt_index_t).Item(1)  '小問番号
            Syomon_dt.Rows(syomon_dt_index_t).Item(3) = 1  '問題番号

        End If

        x = Nothing

        For i = 0 To Syomon_dt.Rows.Count - 1
            Console.WriteLine(Syomon_dt.Rows(i).Item(0) & "," & Syomon_dt.Rows(i).Item(1) &
                              "," & Syomon_dt.Rows(i).Item(3) & "," & Syomon_dt.Rows(i).Item(4) & "," &
                               Mid(Syomon_dt.Rows(i).Item(8), 1, 5))
        Next i

        ' Returns the destination index unchanged.
        Return disp_To
    End Function

#End Region

#Region "描画イベント"
    '青色のセル枠を非表示にする
    Private Sub dgvEditor_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvEditor.CellPainting, dgvEditor2.CellPainting
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        ' Header cells (index -1) keep default painting.
        If (e.ColumnIndex >= 0 And e.RowIndex >= 0) Then
            Dim paintParts As DataGridViewPaintParts =
                e.PaintParts And Not (DataGridViewPaintParts.SelectionBackground)
            ' Paint everything except the selection colour. Handled stops the grid painting it
            ' again.
            e.Paint(e.ClipBounds, paintParts)
            dgv.ClearSelection()

            e.Handled = True
        End If

    End Sub

    'ドロップ先にマーカーを表示する
    Private Sub dgvEditor_RowPostPaint(ByVal sender As Object, ByVal e As DataGridViewRowPostPaintEventArgs) Handles dgvEditor.RowPostPaint, dgvEditor2.RowPostPaint
        Dim lineY As Integer
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        ' The marker is drawn only during the paint of the stored drop row.
        If _dropDestinationIsValid AndAlso e.RowIndex = _dropDestinationRowIndex Then
            Console.WriteLine("")
            Console.WriteLine("マーカーを表示する！")
            Console.WriteLine("dropIdx:" & _dropDestinationRowIndex)

            Using markerPen As New Pen(Color.Red, 3)
                If _moveDataMemo.fromDGV.Name = dgv.Name Then
                    Console.WriteLine("同じ名前")
                    If Not _dropDestinationIsNextRow Then
                        Console.WriteLine("前向き")
                        Select Case dgv.Rows(_dropDestinationRowIndex).Cells(DispDataCol.DataType).Value
                            Case DataTypeList.DaimonNo
                                Console.WriteLine("daimon")
                                ' For a heading row the line goes at its bottom; for other rows it
                                ' goes at the top.
                                lineY = dgv.GetRowDisplayRectangle(_dropDestinationRowIndex, False).Bottom - 1
                            Case Else
                                Console.WriteLine("Not daimon")
                                lineY = dgv.GetRowDisplayRectangle(_dropDestinationRowIndex, False).Top + 1
                        End Select
                    Else
                        Console.WriteLine("後向き")
                        lineY = e.RowBounds.Bottom - 1
                    End If
                Else
                    Console.WriteLine("違う名前")
                    If Not _dropDestinationIsNextRow Then
                        Console.WriteLine("前向き")
                        Select Case dgv.Rows(_dropDestinationRowIndex).Cells(DispDataCol.DataType).Value
                            Case DataTypeList.DaimonNo
                                lineY = dgv.GetRowDisplayRectangle(_dropDestinationRowIndex, False).Bottom - 1
                            Case Else
                                lineY = dgv.GetRowDisplayRectangle(_dropDestinationRowIndex, False).Top + 1
                        End Select
                    Else
                        Console.WriteLine("後向き")
                        Console.WriteLine("データタイプ：" & dgv.Rows(_dropDestinationRowIndex).Cells(DispDataCol.DataType).Value)
                        Select Case dgv.Rows(_dropDestinationRowIndex).Cells(DispDataCol.DataType).Value
                            Case DataTypeList.SyomonNo
                                ' Marks below the answer row. It is two rows below a number row
                                ' and one row below a space row.
                                lineY = dgv.GetRowDisplayRectangle(_dropDestinationRowIndex + 2, False).Bottom - 1
                                Console.WriteLine("＠＠＠" & lineY)
                            Case DataTypeList.SyomonSpace
                                lineY = dgv.GetRowDisplayRectangle(_dropDestinationRowIndex + 1, False).Bottom - 1
                                Console.WriteLine("＠＠" & lineY)
                            Case DataTypeList.SyomonAnswer
                                lineY = dgv.GetRowDisplayRectangle(_dropDestinationRowIndex, False).Bottom - 1
                                Console.WriteLine("＠" & lineY)
                            Case DataTypeList.DaimonNo
                                lineY = dgv.GetRowDisplayRectangle(_dropDestinationRowIndex, False).Bottom - 1
                                Console.WriteLine("【＠】" & lineY)
                        End Select
                    End If
                End If

                Console.WriteLine("Y:" & lineY)
                ' The first grid's line runs from cst_NewPageLine to the menu's right edge. The
                ' second grid's line spans columns 2 to 4.
                If dgv.Name = "dgvEditor" Then
                    e.Graphics.DrawLine(markerPen, cst_NewPageLine, lineY, _editMenuDisplay_X, lineY)
                Else
                    e.Graphics.DrawLine(markerPen, 0, lineY, dgvEditor2.Columns(DispDataCol.LeftSpace).Width + dgvEditor2.Columns(DispDataCol.MondaiImg).Width + dgvEditor2.Columns(DispDataCol.RightSpace).Width, lineY)
                End If
            End Using
        End If

        'スクロール位置を戻す
        Me.AutoScrollPosition = New Point(_DisplayHScroll * -1, _DisplayVScroll * -1)
    End Sub

    '選択行の背景を描画しない
    Private Sub dgvEditor_RowPrePaint(ByVal sender As Object, ByVal e As DataGridViewRowPrePaintEventArgs) Handles dgvEditor.RowPrePaint, dgvEditor2.RowPrePaint
        e.PaintParts = e.PaintParts And Not DataGridViewPaintParts.SelectionBackground
    End Sub
#End Region

#Region "ドラッグ＆ドロップイベント"
    'ドロップされた時、データを移動して再描画する
    Private Sub dgvEditor_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles dgvEditor.DragDrop, dgvEditor2.DragDrop
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        Console.WriteLine(dgv.Name & "_DragDrop")

        Dim movedIndex As Integer
        Dim fromIndex As Integer
        Dim isNextRow As Boolean
        Dim toIndex As Integer

        ' No valid destination means no data change.
        If Not DecideDropDestinationRowIndex(dgv, e, fromIndex, toIndex, isNextRow) Then
            Exit Sub
        End If

        ' Clear the marker before moving, so the invalidate below paints no marker.
        _dropDestinationIsValid = False

        movedIndex = MoveDataValue(dgv, fromIndex, toIndex)

        dgv.Invalidate()

        ' Cell 6 holds the unique number, the same cell ShowEditMenu stores in _selectUniqueNo.
        DisplayPreview(3, _moveDataMemo.fromDGV.Rows(fromIndex).Cells(DispDataCol.UniqueNo).Value)
    End Sub

    'ドラッグが入ってきた時、移動先の情報を保存する
    Private Sub dgvEditor_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles dgvEditor.DragEnter, dgvEditor2.DragEnter
        Dim clientPoint As Point
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        Dim hti As DataGridView.HitTestInfo

        clientPoint = dgv.PointToClient(New Point(e.X, e.Y))
        ' X is pinned to the first column, so only the pointer's height picks the row.
        clientPoint.X = 1
        hti = dgv.HitTest(clientPoint.X, clientPoint.Y)
        If hti.RowIndex = -1 Then
            Exit Sub
        End If

        ' Records the grid under the pointer and that row's heading and question numbers as the
        ' destination.
        _moveDataMemo.SetMoveDataToMemo(dgv, dgv.Rows(hti.RowIndex).Cells(DispDataCol.DaimonNo).Value, dgv.Rows(hti.RowIndex).Cells(DispDataCol.SyomonNo).Value)

        ' -1 stops MouseMove from starting another DoDragDrop while this drag is under way.
        _ownBeginGrabRowIndex = -1

        '別のグリッドからのドラッグの場合はドロップ先をリセットする
        If _moveDataMemo.fromDGV.Name <> _moveDataMemo.toDGV.Name Then
            _dropDestinationRowIndex = -1
        End If
    End Sub

    'ドラッグが出て行った時、マーカーを消す
    Private Sub dgvEditor_DragLeave(ByVal sender As Object, ByVal e As EventArgs) Handles dgvEditor.DragLeave, dgvEditor2.DragLeave
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        If _dropDestinationIsValid Then
            _dropDestinationIsValid = False
            dgv.InvalidateRow(_dropDestinationRowIndex)
        End If
    End Sub

    'ドラッグ中、ドロップ先の行を求めて再描画する
    Private Sub dgvEditor_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles dgvEditor.DragOver, dgvEditor2.DragOver
        Dim fromIndex As Integer
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        e.Effect = DragDropEffects.Move Or DragDropEffects.Scroll

        Me.uctlEditMenu.Visible = False
        UctlEditMenu2.Visible = False

        Dim needRedraw As Boolean
        Dim isNextRow As Boolean
        Dim toIndex As Integer
        Dim isValid As Boolean = DecideDropDestinationRowIndex(dgv, e, fromIndex, toIndex, isNextRow)

        ' Repaint only when the validity, the row or the side changes, not on every mouse move.
        needRedraw = (isValid <> _dropDestinationIsValid)
        If isValid Then
            needRedraw = needRedraw OrElse toIndex <> _dropDestinationRowIndex OrElse isNextRow <> _dropDestinationIsNextRow
        End If

        If needRedraw Then
            ' Clear the old marker row before the new one is painted.
            If _dropDestinationIsValid Then
                dgv.InvalidateRow(_dropDestinationRowIndex)
            End If

            If isValid Then
                Dim clientPoint As Point
                Dim hti As DataGridView.HitTestInfo

                clientPoint = dgv.PointToClient(New Point(e.X, e.Y))
                clientPoint.X = 1
                hti = dgv.HitTest(clientPoint.X, clientPoint.Y)

                Console.WriteLine(fromIndex & ":" & toIndex)

                ' A question spans three rows (number, space, answer). When moving down, the
                ' marker index moves to the answer row, for example number row 10 to 12. When
                ' moving up, it moves to the number row, for example answer row 12 to 10.
                If fromIndex < toIndex Then
                    If dgv.Rows(toIndex).Cells(DispDataCol.DataType).Value = DataTypeList.SyomonNo Then
                        toIndex = toIndex + 2
                        Console.WriteLine("☆☆☆")
                    ElseIf dgv.Rows(toIndex).Cells(DispDataCol.DataType).Value = DataTypeList.SyomonSpace Then
                        toIndex = toIndex + 1
                        Console.WriteLine("☆☆")
                    ElseIf dgv.Rows(toIndex).Cells(DispDataCol.DataType).Value = DataTypeList.SyomonNo Then
                        toIndex = toIndex
                        Console.WriteLine("☆")
                    ElseIf dgv.Rows(toIndex).Cells(DispDataCol.DataType).Value = DataTypeList.DaimonNo Then
                        toIndex = toIndex
                        Console.WriteLine("★")
                    End If
                ElseIf fromIndex > toIndex Then
                    If dgv.Rows(toIndex).Cells(DispDataCol.DataType).Value = DataTypeList.SyomonAnswer Then
                        toIndex = toIndex - 2
                        Console.WriteLine("□□□")
                    ElseIf dgv.Rows(toIndex).Cells(DispDataCol.DataType).Value = DataTypeList.SyomonSpace Then
                        toIndex = toIndex - 1
                        Console.WriteLine("□□")
                    ElseIf dgv.Rows(toIndex).Cells(DispDataCol.DataType).Value = DataTypeList.SyomonNo Then
                        toIndex = toIndex
                        Console.WriteLine("□")
                    ElseIf dgv.Rows(toIndex).Cells(DispDataCol.DataType).Value = DataTypeList.DaimonNo Then
                        toIndex = toIndex
                        Console.WriteLine("■")
                    End If
                ElseIf fromIndex = toIndex Then
                    If isNextRow Then
                        If dgv.Rows(toIndex).Cells(DispDataCol.DataType).Value = DataTypeList.SyomonNo Then
                            toIndex = toIndex - 1
                            Console.WriteLine("＠－１")
                        ElseIf dgv.Rows(toIndex).Cells(DispDataCol.DataType).Value = DataTypeList.SyomonSpace Then
                            toIndex = toIndex + 1
                            Console.WriteLine("＠＋１")
                        ElseIf dgv.Rows(toIndex).Cells(DispDataCol.DataType).Value = DataTypeList.SyomonAnswer Then
                            toIndex = toIndex
                            Console.WriteLine("＠")
                        End If
                    ElseIf dgv.Rows(toIndex).Cells(DispDataCol.DataType).Value = DataTypeList.SyomonNo Then
                        toIndex = toIndex
                        Console.WriteLine("△")
                    ElseIf dgv.Rows(toIndex).Cells(DispDataCol.DataType).Value = DataTypeList.SyomonSpace Then
                        toIndex = toIndex - 1
                        Console.WriteLine("△△")
                    ElseIf dgv.Rows(toIndex).Cells(DispDataCol.DataType).Value = DataTypeList.SyomonAnswer Then
                        toIndex = toIndex - 2
                        Console.WriteLine("△△△")
                    End If
                End If

                dgv.InvalidateRow(toIndex)
            End If
        End If

        ' These are stored even when the drop is invalid, so the next DragOver compares against
        ' them. The row shifts above move only the marker, because DragDrop works out its
        ' destination again.
        _dropDestinationIsValid = isValid
        _dropDestinationRowIndex = toIndex
        _dropDestinationIsNextRow = isNextRow
    End Sub

    'ドラッグ中のカーソルは既定のものを使わない
    Private Sub dgvEditor_GiveFeedback(ByVal sender As Object, ByVal e As GiveFeedbackEventArgs) Handles dgvEditor.GiveFeedback, dgvEditor2.GiveFeedback
        e.UseDefaultCursors = False
    End Sub
#End Region

#Region "キー操作イベント"
    'キー操作無効
    Private Sub dgvEditor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgvEditor.KeyDown, dgvEditor2.KeyDown

        Select Case e.KeyCode
            ' Blocking these keys keeps CurrentCell where a click put it. The menu position
            ' depends on it.
            Case Keys.Left, Keys.Up, Keys.Right, Keys.Down, Keys.Enter, Keys.Tab, Keys.Prior, Keys.Next
                'カーソル移動のキーだった場合は無効にする
                e.Handled = True
        End Select

    End Sub
#End Region

#Region "マウス動作イベント"
    Private Sub dgvEditor_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvEditor.MouseUp, dgvEditor2.MouseUp

        Dim dataType As Integer
        Dim dgv As DataGridView
        Dim hti As DataGridView.HitTestInfo

        Console.WriteLine("dgvEditor_MouseUp")

        dgv = DirectCast(sender, DataGridView)

        '左クリックが押された場合のみドラッグ＆ドロップを処理する
        If (e.Button And Windows.Forms.MouseButtons.Left) <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If

        '整合性のため押されたマウスのポインタがどの位置にあるか 取得
        hti = dgv.HitTest(e.X, e.Y)
        If hti.RowIndex = -1 Then
            Exit Sub
        End If

        'マウスが押されたときのMI.CurrentCell.RowIndexには
        'ドラッグされようとしている項目を入れておく
        dataType = dgv.Rows(hti.RowIndex).Cells(DispDataCol.DataType).Value

        ' CurrentCell may already have been shifted by ShowEditMenu to the question's answer row.
        _ownBeginGrabRowIndex = dgv.CurrentCell.RowIndex

        dgv.ResumeLayout()
        dgv = Nothing
    End Sub

    '左でのみドラッグする。それ以外でドラッグしても何にも起こらない
    Private Sub dgvEditor_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dgvEditor.MouseMove, dgvEditor2.MouseMove

        If (e.Button And Windows.Forms.MouseButtons.Left) <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If

        'ドラッグ開始行を確認していない場合は処理を行わない（＝最初のMouseDownではドラッグ処理を行わない）
        If _ownBeginGrabRowIndex = -1 Then
            Exit Sub
        End If

        ' The drag always starts from dgvEditor, even over dgvEditor2. The payload is only a row
        ' index; the handlers here read the source grid from _moveDataMemo.
        dgvEditor.DoDragDrop(_ownBeginGrabRowIndex, DragDropEffects.Move)

    End Sub
    '左ボタンでクリックされた場合は、メニューを表示し、クリックされた行を選択状態にする
    Private Sub dgvEditor_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dgvEditor.MouseDown, dgvEditor2.MouseDown

        '左クリックが押された場合のみドラッグ＆ドロップを処理する
        If (e.Button And Windows.Forms.MouseButtons.Left) <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If

        Dim hti As DataGridView.HitTestInfo
        Dim dgv As DataGridView

        dgv = DirectCast(sender, DataGridView)

        ' The control is disabled and layout is suspended while the menu and highlight change.
        ' Every exit path below restores both.
        Me.Enabled = False
        SuspendLayoutAll()
        With dgv
            Me.uctlEditMenu.Visible = False
            UctlEditMenu2.Visible = False

            ' Cleared first, so a click outside a cell leaves nothing to drag.
            _ownBeginGrabRowIndex = -1  'ドラッグ開始行未定義
            hti = .HitTest(e.X, e.Y)

            ' Only cell hits open a menu; headers and empty space just return.
            If hti.Type <> DataGridViewHitTestType.Cell Then
                ResumeLayoutAll()
                Me.Enabled = True
                Exit Sub
            End If

            'hti.RowIndex ドラッグ元行番号
            ShowEditMenu(sender, hti.ColumnIndex, hti.RowIndex)

            Me.ChangeColorSelectRow(dgv)

            '自分のドラッグを行う時のドラッグ元行のインデックスを取得しておく
            _ownBeginGrabRowIndex = hti.RowIndex

        End With
        ResumeLayoutAll()

        Me.Enabled = True
        ' Focus is set after re-enabling, because a disabled control cannot take focus. The call
        ' is late-bound on Object.
        sender.focus()

    End Sub
#End Region

#Region "編集メニュー用"
    Private Sub ShowEditMenu(ByVal dgv As DataGridView, ByVal columnIndex As Integer, ByVal rowIndex As Integer)
        Dim dataType As Integer
        Dim ctrlEditMenu As uctlEditMenu
        Dim cr As Rectangle
        Dim daimon As DataRow

        With dgv
            _selectDaimonNo = .Rows(rowIndex).Cells(DispDataCol.DaimonNo).Value
            _selectSyomonNo = .Rows(rowIndex).Cells(DispDataCol.SyomonNo).Value
            _selectUniqueNo = .Rows(rowIndex).Cells(DispDataCol.UniqueNo).Value

            _moveDataMemo.SetMoveDataFromMemo(dgv, _selectDaimonNo, _selectSyomonNo)

            'イベントを発生させたcontrolを私モードから呼び出す
            ctrlEditMenu = IIf(dgv.Name = "dgvEditor", uctlEditMenu, UctlEditMenu2)

            Select Case .Rows(rowIndex).Cells(DispDataCol.DataType).Value
                Case DataTypeList.Name
                    ' A name row opens a menu only when _dispClassName is set.
                    If _dispClassName = True Then
                        ctrlEditMenu.ShowCommentEditMenu(_className)
                    Else
                        Me.uctlEditMenu.Visible = False
                        Exit Sub
                    End If
                Case DataTypeList.DaimonNo
                    For Each daimon In Daimon_dt.Rows
                        ' Matching is on 大問番号. If no row matches, no text is set, but the menu is
                        ' still positioned.
                        If daimon("大問番号") = _selectDaimonNo Then
                            ctrlEditMenu.ShowCommentEditMenu(daimon("問題指示文"))
                            Exit For
                        End If
                    Next daimon
                Case DataTypeList.SyomonNo, DataTypeList.SyomonSpace, DataTypeList.SyomonAnswer  'SyomonNo,SyomonSpace,SyomonAnswer,'解答欄だった場合
                    With ctrlEditMenu
                        ' The menu needs the owner form's current data and the pattern before
                        ' ShowMondaiEditMenu is called.
                        .OutputMondaiData = _ownerForm.OutputMondaiData
                        .OutputSetsumonData = _ownerForm.OutputSetsumonData

                        .CurrentPattern = _myPatternNo
                    End With
                    ctrlEditMenu.ShowMondaiEditMenu(.Rows(rowIndex).Cells(DispDataCol.UniqueNo).Value, _condition.科目)
                ' Other row types hide both menus and skip the positioning.
                Case Else
                    Me.uctlEditMenu.Visible = False
                    UctlEditMenu2.Visible = False
                    Exit Sub
            End Select

            '解答欄に対するクリックでは行が増えるため、行をずらして対処
            dataType = .Rows(rowIndex).Cells(DispDataCol.DataType).Value
            Select Case dataType
                Case 5
                    .CurrentCell = .Rows(rowIndex + 2).Cells(columnIndex)
                Case 6
                    .CurrentCell = .Rows(rowIndex + 1).Cells(columnIndex)
                Case 7, 3, 4
                    .CurrentCell = .Rows(rowIndex).Cells(columnIndex)
            End Select

            cr = .GetCellDisplayRectangle(.CurrentCell.ColumnIndex, .CurrentCell.RowIndex, False)

            If dgv.Name = "dgvEditor" Then
                Me.uctlEditMenu.Anchor = AnchorStyles.Top Or AnchorStyles.Right
                ' Anchored to the right, so the menu's right edge sits at _editMenuDisplay_X.
                Me.uctlEditMenu.Location = New Point(_editMenuDisplay_X - Me.uctlEditMenu.Width, cr.Y + .CurrentCell.Size.Height)
                Me.uctlEditMenu.Visible = True
                Me.UctlEditMenu2.Visible = False
            Else
                Me.UctlEditMenu2.Anchor = AnchorStyles.Top Or AnchorStyles.Right
                UctlEditMenu2.Location = New Point(_editMenuDisplay2_X - UctlEditMenu2.Width, cr.Y + .CurrentCell.Size.Height)
                Me.uctlEditMenu.Visible = False
                Me.UctlEditMenu2.Visible = True
            End If

        End With

    End Sub

    '追加メニュー
    Private Sub EditMenu_Add(ByVal newMondaiData As DataTable) Handles uctlEditMenu.AddEvent, UctlEditMenu2.AddEvent
        ' Inserted rows all take the clicked row's heading and question numbers. Column 3 orders
        ' them: three rows get 1, 2 and 3.
        Dim addSyomonNo As Integer = 1  '追加する問題の小問番号
        Dim row As DataRow

        SuspendLayoutAll()

        For Each row In newMondaiData.Rows

            Syomon_dt.Rows.Add(_selectDaimonNo, _selectSyomonNo,
                                   row("設問形式番号"), addSyomonNo,
                                   row("問題番号"), row("表示用問題文"),
                                   row("単語番号"), row("単語番号2"),
                                   row("問題"), row("正解"),
                                   row("誤答群"), row("正解番号"),
                                   row("解答欄の長さ"), row("編集フラグ"),
                                   row("重複フラグ"), IIf(IsDBNull(row("他クラスフラグ")), 0, row("他クラスフラグ")),
                                   row("重複1"), row("重複2"))

            '追加する問題の問題番号を変更
            addSyomonNo += 1

        Next row

        '編集メニュー非表示にする
        Me.uctlEditMenu.Visible = False

        ResumeLayoutAll()

        '大問、小問の重複チェック
        _ownerForm.OutputMondaiData = TSMiniTestDataControler.SetDuplicateFlag(_ownerForm.OutputMondaiData)

        '再描画する
        DisplayPreview(2, -100)

    End Sub

#End Region


End Class
