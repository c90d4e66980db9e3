' Part of an editor user control that lays out test problems in two DataGridViews and previews
' them. Enums here give the column indices and row-type codes that the grid and DataTable code
' index by, and small structures hold page-break, move and paper-format values. Handlers for two
' edit menus write the edited values into the matching Syomon_dt or Daimon_dt rows, recompute
' duplicate flags on the owner form's OutputMondaiData, then call DisplayPreview(2, ...). Scroll
' handlers pan pnlMain by moving it opposite to the scroll value, and the mark routines read
' _syomon_dt flags to put icons into the grids' left-space cells.
Imports fenrorex.minoLio.TSMiniTestDataControler
Imports fenrorex.minoLio.TSWordDataControler
Imports fenrorex.minoLio.TSExcelDataControler

Partial Public Class uctlEditor
    Inherits System.Windows.Forms.UserControl

#Region "列挙体・構造体・クラス"

    '---GridView(miniTestData)の列情報
    Private Enum DaimonDataCol
        ''' <summary>
        ''' Starts at 0, so the later members are 1 to 3 and can be used directly as column indices.
        ''' </summary>
        daimonNo = 0
        setumonNo
        setumonBun
        editFlg
    End Enum

    '---GridView(dispData)の列情報
    Private Enum DispDataCol
        ''' <summary>
        ''' Column indices 0 to 18, used as Cells(DispDataCol.X) in SetDuplicateMarkToDataGridView,
        ''' so inserting or reordering members moves every one of those lookups.
        ''' </summary>
        DataType = 0
        LeftGrayLine
        LeftSpace
        MondaiImg
        RightSpace
        RightGrayLine
        UniqueNo
        TangoNo
        MidasiNo
        DaimonNo
        SyomonNo
        Answer
        AnswerLength
        EditFlg
        TyouhukuFlg
        AnotherClassFlg
        SelectMondaiFlg
        NewPageFlg
        ImageCreateFlg
    End Enum

    '---Datatableの列情報
    Public Enum SyomonDataCol
        ''' <summary>
        ''' Indices 0 to 19; MondaiNo = 4, NewPageFlg = 18 and NewPageFlgAns = 19 are the same
        ''' positions that SetNewPageFlg addresses with the literals 4, 18 and 19, and DaimonNo = 0
        ''' and SyomonNo = 1 are the columns EditMenu_Delete matches on.
        ''' </summary>
        DaimonNo = 0
        SyomonNo
        SetumonNo
        SyomonEda
        MondaiNo
        DisplayMondaiBun
        TangoNo
        MidasiNo
        MondaiBun
        Answer
        Wrong
        AnswerNo
        AnswerLength
        EditFlg
        TyouhukuFlg
        AnotherClassFlg
        Tyouhuku1
        Tyouhuku2
        NewPageFlg
        NewPageFlgAns
    End Enum

    '--Datatableのデータ種類フラグ
    Private Enum DataTypeList
        ''' <summary>
        ''' Values are explicit and have gaps (1-7, 10-16, 20-26, 30-34). The DataType grid cell is
        ''' compared against them, so a value must stay fixed once rows have been built with it.
        ''' </summary>
        BookName = 1
        Range = 2
        Name = 3
        DaimonNo = 4
        SyomonNo = 5
        SyomonSpace = 6
        SyomonAnswer = 7
        AnswerBookName = 10
        AnswerName = 11
        AnswerDaimon = 12
        AnswerSyomon = 13
        AnswerSyomonSpace = 14
        AnswerSyomonProbAns = 15
        AnswerSyomonAnsOnly = 16
        Space = 20
        PlugSpace = 21
        Margin = 22
        NewPage = 23
        RichTextFormat = 24
        ReadOnlyRow = 25
        Header = 26
        '画像キャッシュ（_imageList）のキーの種類
        Question = 30
        BlankMap = 31
        Answer = 32
        Class2 = 33
        DaimonShiji = 34
    End Enum

    '---電子黒板用フォーマットの選択情報
    Public Structure newPageMemo
        Public rowStart As Integer
        Public rowEnd As Integer
        Public rowBlank As Integer
        Public pageNum As Integer
        Public answerPageFlg As Boolean

        ''' <summary>
        ''' Assigns all five fields. Because this is a structure, calling it on a copy, such as an
        ''' element read out of a list or property, leaves the stored value unchanged.
        ''' </summary>
        Public Sub SetNewPageMemo(ByVal rowStart As Integer, ByVal rowEnd As Integer, ByVal rowBlank As Integer, ByVal pageNum As Integer, ByVal answerPageFlg As Boolean)
            Me.rowStart = rowStart
            Me.rowEnd = rowEnd
            Me.rowBlank = rowBlank
            Me.pageNum = pageNum
            Me.answerPageFlg = answerPageFlg
        End Sub

    End Structure

    '---データの移動状況記憶用構造体
    Public Structure moveDataMemo
        Public fromDGV As DataGridView
        Public fromDaimonNo As Integer
        Public fromSyomonNo As Integer
        Public toDGV As DataGridView
        Public toDaimonNo As Integer
        Public toSyomonNo As Integer

        ''' <summary>
        ''' Sets only the source half; the destination is filled separately by SetMoveDataToMemo.
        ''' ByRef on the grid parameter would only let this method reassign the caller's variable,
        ''' and it does not.
        ''' </summary>
        Public Sub SetMoveDataFromMemo(ByRef fromDGV As DataGridView, ByVal fromDaimonNo As Integer, ByVal fromSyomonNo As Integer)
            Me.fromDGV = fromDGV
            Me.fromDaimonNo = fromDaimonNo
            Me.fromSyomonNo = fromSyomonNo
        End Sub

        Public Sub SetMoveDataToMemo(ByRef toDGV As DataGridView, ByVal toDaimonNo As Integer, ByVal toSyomonNo As Integer)
            Me.toDGV = toDGV
            Me.toDaimonNo = toDaimonNo
            Me.toSyomonNo = toSyomonNo
        End Sub

    End Structure

    '---用紙設定の基本設定状況記憶用構造体
    Public Structure formatMemo
        Public font As Integer
        Public paperMarginTop As Integer
        Public paperMarginBottom As Integer
        Public paperMarginLeft As Integer
        Public paperMarginRight As Integer
        Public paperGyoukan As Double
        Public paperSize As Integer
        Public paperHeight As Integer
        Public paperWidth As Integer
        Public pageTextHeight As Integer
        Public pageTextWidth As Integer

        ''' <summary>
        ''' Stores the inputs and derives the usable text area. pageTextHeight and pageTextWidth are
        ''' not parameters and are always recomputed here.
        ''' </summary>
        Public Sub SetFormatMemo(ByVal font As Integer, _
                                ByVal paperMarginTop As Integer, _
                                ByVal paperMarginBottom As Integer, _
                                ByVal paperMarginLeft As Integer, _
                                ByVal paperMarginRight As Integer, _
                                ByVal paperGyoukan As Double, _
                                ByVal paperSize As Integer, _
                                ByVal paperHeight As Integer, _
                                ByVal paperWidth As Integer)
            Me.font = font
            Me.paperMarginTop = paperMarginTop
            Me.paperMarginBottom = paperMarginBottom
            Me.paperMarginLeft = paperMarginLeft
            Me.paperMarginRight = paperMarginRight
            Me.paperGyoukan = paperGyoukan
            Me.paperSize = paperSize
            Me.paperHeight = paperHeight
            Me.paperWidth = paperWidth

            ' Example: paperHeight 297 with top 20 and bottom 15 gives 262.
            Me.pageTextHeight = paperHeight - (paperMarginTop + paperMarginBottom)

            ' When paperSize is 4, the width is halved before the margins are subtracted: width
            ' 420 with margins 10 + 10 gives 190, and any other size gives 400. Assigning the
            ' Double result to an Integer rounds it half to even, so 210.5 becomes 210.
            If paperSize = 4 Then
                Me.pageTextWidth = paperWidth * 0.5 - (paperMarginLeft + paperMarginRight)
            Else
                Me.pageTextWidth = paperWidth - (paperMarginLeft + paperMarginRight)
            End If

        End Sub

    End Structure

    '---行ごとの内容記憶用構造体
    Public Structure cellStyle
        ''' <summary>
        ''' Pairs a font with a string alignment for one row's appearance.
        ''' </summary>
        Public font As System.Drawing.Font
        Public alignment As Drawing.StringAlignment
    End Structure
#End Region

#Region "メンバー変数"
    '---大門番号
    '---小門番号
    '---小門全体通し番号
    '---所属クラス
    '---所属フォーム
    '---エディタ部の表示元データテーブル
    '---画面・印刷物上の縮小率

#End Region

#Region "いろいろイベント"
    '---データ編集処理イベント--
    '変更する
    Private Sub EditMenu_Change(ByVal changedMondaiData As DataTable) Handles uctlEditMenu.ChangekEvent, UctlEditMenu2.ChangekEvent
        ' All grid and table edits run between SuspendLayoutAll and ResumeLayoutAll, so the layout
        ' is redrawn once rather than once per assignment.
        SuspendLayoutAll()
        Dim changedMondaiData_dr As DataRow = changedMondaiData.Rows(0)
        For Each syomon_dr As DataRow In Syomon_dt.Rows
            ' Rows are matched by 問題番号 against _selectUniqueNo. There is no Exit For, so every
            ' matching row is overwritten, including its 問題番号.
            If syomon_dr("問題番号") = _selectUniqueNo Then
                syomon_dr("設問形式番号") = changedMondaiData_dr("設問形式番号")
                syomon_dr("問題番号") = changedMondaiData_dr("問題番号")
                syomon_dr("表示用問題文") = changedMondaiData_dr("表示用問題文")
                syomon_dr("単語番号") = changedMondaiData_dr("単語番号")
                syomon_dr("単語番号2") = changedMondaiData_dr("単語番号2")
                syomon_dr("問題") = changedMondaiData_dr("問題")
                syomon_dr("正解") = changedMondaiData_dr("正解")
                syomon_dr("誤答群") = changedMondaiData_dr("誤答群")
                syomon_dr("正解番号") = changedMondaiData_dr("正解番号")
                syomon_dr("解答欄の長さ") = changedMondaiData_dr("解答欄の長さ")
                syomon_dr("編集フラグ") = changedMondaiData_dr("編集フラグ")
                syomon_dr("重複フラグ") = changedMondaiData_dr("重複フラグ")
                ' A DBNull other-class flag is stored as 0, so SetDuplicateMarkToDataGridView's "=
                ' 1" comparison reads a number.
                syomon_dr("他クラスフラグ") = IIf(IsDBNull(changedMondaiData_dr("他クラスフラグ")), 0, changedMondaiData_dr("他クラスフラグ"))
                syomon_dr("重複1") = changedMondaiData_dr("重複1")
                syomon_dr("重複2") = changedMondaiData_dr("重複2")
            End If
        Next
        changedMondaiData_dr = Nothing
        ResumeLayoutAll()

        ''--全データの重複状況を確認する
        _ownerForm.OutputMondaiData = SetDuplicateFlag(_ownerForm.OutputMondaiData)

        ' Duplicate flags are recomputed before the preview is rebuilt, so the redrawn marks
        ' reflect the edit.
        Call DisplayPreview(2, CInt(_selectUniqueNo))
    End Sub

    '編集する
    Private Sub EditMenu_Edit(ByVal editedMondaiData As DataTable) Handles uctlEditMenu.EditEvent, UctlEditMenu2.EditEvent
        ' Copies only the text, answer and edit-flag columns. The format number, word numbers,
        ' answer length and duplicate columns keep their current values, unlike EditMenu_Change.
        SuspendLayoutAll()
        Dim editedMondaiData_dr As DataRow = editedMondaiData.Rows(0)
        For Each syomon_dr As DataRow In Syomon_dt.Rows
            If syomon_dr("問題番号") = _selectUniqueNo Then
                syomon_dr("表示用問題文") = editedMondaiData_dr("表示用問題文")
                syomon_dr("問題") = editedMondaiData_dr("問題")
                syomon_dr("正解") = editedMondaiData_dr("正解")
                syomon_dr("誤答群") = editedMondaiData_dr("誤答群")
                syomon_dr("正解番号") = editedMondaiData_dr("正解番号")
                syomon_dr("編集フラグ") = editedMondaiData_dr("編集フラグ")
            End If
        Next
        editedMondaiData_dr = Nothing
        ResumeLayoutAll()

        ''--全データの重複状況を確認する
        _ownerForm.OutputMondaiData = SetDuplicateFlag(_ownerForm.OutputMondaiData)

        Call DisplayPreview(2, CInt(_selectUniqueNo))
    End Sub

    '削除する
    Private Sub EditMenu_Delete() Handles uctlEditMenu.DeleteEvent, UctlEditMenu2.DeleteEvent
        SuspendLayoutAll()
        ' Finds the row by columns 0 and 1 (大問 and 小問 numbers). Exit For stops after the first
        ' match, which also matters because Delete on a newly added row removes it at once and
        ' shifts the indices below it.
        For i = 0 To Syomon_dt.Rows.Count - 1
            If Syomon_dt.Rows(i).Item(0) = _selectDaimonNo AndAlso Syomon_dt.Rows(i).Item(1) = _selectSyomonNo Then
                Syomon_dt.Rows(i).Delete()
                Exit For
            End If
        Next i
        ResumeLayoutAll()

        ''--全データの重複状況を確認する
        _ownerForm.OutputMondaiData = SetDuplicateFlag(_ownerForm.OutputMondaiData)

        ' The selected row no longer exists, so -100 is passed in place of a problem number.
        Call DisplayPreview(2, -100)
    End Sub

    'コメントを変更する
    Private Sub EditMenu_CommentEdit(ByVal editedComment As String) Handles uctlEditMenu.CommentEditEvent, UctlEditMenu2.CommentEditEvent
        SuspendLayoutAll()
        ' A positive 大問 number with 小問 "0" edits that 大問's instruction text and sets its edit
        ' flag. A 大問 number of 0 or less with 小問 3 replaces _className. Any other combination
        ' changes nothing, but the preview is still redrawn.
        If CInt(_selectDaimonNo) > "0" Then
            '--大門の指示文を変更する
            If _selectSyomonNo = "0" Then
                For i = 0 To Daimon_dt.Columns.Count - 1
                    System.Console.WriteLine(Daimon_dt.Columns(i))
                Next
                ' Stops at the first 大問 row whose number matches.
                For Each dmn_dr As DataRow In Daimon_dt.Rows
                    If dmn_dr("大問番号") = _selectDaimonNo Then
                        dmn_dr("問題指示文") = editedComment
                        dmn_dr("編集フラグ") = 1
                        Exit For
                    End If
                Next
            End If
        Else
            '---クラス名指示文を変更する
            If _selectSyomonNo = 3 Then
                _className = editedComment
            End If
        End If
        ResumeLayoutAll()

        Call DisplayPreview(2, -100)
    End Sub


    'メニューのVisibleが変わったときに表示状態をリセットする
    Private Sub uctlEditMenu_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uctlEditMenu.VisibleChanged, UctlEditMenu2.VisibleChanged
        ' Hiding either menu clears its SelectedMondaiNo to -1.
        Dim currentMenuCtrl As uctlEditMenu = sender
        With currentMenuCtrl
            If .Visible = False Then
                .SelectedMondaiNo = -1
            End If
        End With
    End Sub

#Region "スクロールバー操作"
    Private Sub hScrollBar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hScrollBar.Scroll
    End Sub

    Private Sub vScrollBar_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvEditor.MouseWheel, dgvEditor2.MouseWheel
        SuspendLayoutAll()
        ' Delta is positive when the wheel rolls away from the user (typically 120 per notch), so
        ' subtracting it moves the view up. The result is then clamped to Minimum..Maximum.
        Dim value As Integer = vScrollBar.Value - e.Delta
        With Me.vScrollBar
            If value < 0 Then
                value = .Minimum
            ElseIf .Maximum < value Then
                value = .Maximum
            End If
            ' Values above Maximum - Height / 2 are ignored rather than clamped. Example: Maximum
            ' 2000 and Height 600 mean a wheel target above 1700 leaves the view where it is.
            If .Minimum <= value And value <= .Maximum - Me.Height / 2 Then
                ' Setting Value also raises vScrollBar_ValueChanged, which sets the same panel Y
                ' again.
                vScrollBar.Value = value
                pnlMain.Location = New System.Drawing.Point(pnlMain.Location.X, value * -1)
            End If
        End With
        ResumeLayoutAll()
    End Sub

    Private Sub vScrollBar_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vScrollBar.Scroll
    End Sub

    Private Sub hScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hScrollBar.ValueChanged
        SuspendLayoutAll()
        ' sender.value is late bound. The panel's X becomes the negated scroll value, so scrolling
        ' right slides the content left.
        Me.pnlMain.Location = New System.Drawing.Point(-1 * sender.value, pnlMain.Location.Y)
        ResumeLayoutAll()
    End Sub

    Private Sub vScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vScrollBar.ValueChanged
        SuspendLayoutAll()
        Me.pnlMain.Location = New System.Drawing.Point(pnlMain.Location.X, -1 * sender.value)
        ResumeLayoutAll()
    End Sub
#End Region

    Private Sub dgvEditor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvEditor.MouseEnter, dgvEditor2.MouseEnter
    End Sub

    ''' <summary>
    ''' Rebuilds the bar ranges and returns the panel to the origin. The bar Values are not reset
    ''' here, so a bar can show a position that differs from the panel until it is next moved.
    ''' </summary>
    Private Sub uctlEditor_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ChangeScrollBarSetting()
        pnlMain.Location = New System.Drawing.Point(0, 0)
    End Sub
#End Region

#Region "スクロールバーの表示禁止が動かない"
    ''' <summary>
    ''' A bar is shown only when pnlMain is larger than the control on that axis. Because Maximum is
    ''' the panel size and LargeChange is the visible size, the highest value reachable by dragging
    ''' is Maximum - LargeChange + 1. Example: a 2000-high panel in a 600-high control stops at
    ''' 1401.
    ''' </summary>
    Private Sub ChangeScrollBarSetting()
        If pnlMain.Height > Me.Height Then
            vScrollBar.Visible = True
            vScrollBar.Minimum = 0
            vScrollBar.Maximum = pnlMain.Height
            vScrollBar.SmallChange = 10
            vScrollBar.LargeChange = Me.Height
        Else
            vScrollBar.Visible = False
        End If

        If pnlMain.Width > Me.Width Then
            hScrollBar.Visible = True
            hScrollBar.Minimum = 0
            hScrollBar.Maximum = pnlMain.Width
            hScrollBar.SmallChange = 10
            hScrollBar.LargeChange = Me.Width
        Else
            hScrollBar.Visible = False
        End If
    End Sub
#End Region

#Region "改ページ用フラグと用紙の行数情報"

    ''' <summary>
    ''' Clears the page-break flags (columns 18 and 19) on every row first, so only the problem
    ''' numbers in arr and arrAns end up flagged. Each listed number marks the first row whose
    ''' column 4 equals it, and numbers with no matching row are skipped.
    ''' </summary>
    Private Sub SetNewPageFlg(ByVal arr As ArrayList, ByVal arrAns As ArrayList)
        '○付いている場合
        For i = 0 To Syomon_dt.Rows.Count - 1
            Syomon_dt.Rows(i).Item(18) = 0
            Syomon_dt.Rows(i).Item(19) = 0
        Next
        For i = 0 To arr.Count - 1
            For j = 0 To Syomon_dt.Rows.Count - 1
                If arr(i) = Syomon_dt.Rows(j).Item(4) Then
                    Syomon_dt.Rows(j).Item(18) = 1
                    Exit For
                End If
            Next
        Next
        For i = 0 To arrAns.Count - 1
            For j = 0 To Syomon_dt.Rows.Count - 1
                If arrAns(i) = Syomon_dt.Rows(j).Item(4) Then
                    Syomon_dt.Rows(j).Item(19) = 1
                    Exit For
                End If
            Next
        Next
    End Sub

#End Region

#Region "Dupricate Mark"
    ''' <summary>
    ''' Applies the same marking to both editor grids.
    ''' </summary>
    Public Sub SetDuplicateMark()
        SetDuplicateMarkToDataGridView(dgvEditor)
        SetDuplicateMarkToDataGridView(dgvEditor2)
    End Sub

    Private Sub SetDuplicateMarkToDataGridView(ByRef dgv As DataGridView)
        ' The mark images are rescaled by _rate on each call, so they follow the current display
        ' scale.
        Dim editImg As Image = GetNewImage(My.Resources.mark_edit, _rate)
        Dim sameImg As Image = GetNewImage(My.Resources.mark_same, _rate)
        Dim otherImg As Image = GetNewImage(My.Resources.mark_other, _rate)
        Dim listenImg As Image = GetNewImage(My.Resources.mark_listen, _rate)

        Dim markList As New ArrayList
        markList.Add(editImg)
        markList.Add(sameImg)
        markList.Add(otherImg)
        markList.Add(listenImg)

        With dgv
            For i = 0 To dgv.Rows.Count - 1
                ' Only 小問 rows (type 5) and answer 小問 rows (type 13) get marks. That row and the
                ' two below it are cleared, then the marks fill downward in the order edit,
                ' duplicate, other class. Example: edit 0, duplicate 1, other 1 puts the duplicate
                ' mark at row i, the other-class mark at row i + 1, and leaves row i + 2 empty.
                If dgv.Rows(i).Cells(DispDataCol.DataType).Value = DataTypeList.SyomonNo OrElse dgv.Rows(i).Cells(DispDataCol.DataType).Value = DataTypeList.AnswerSyomon Then
                    dgv.Rows(i).Cells(DispDataCol.LeftSpace).Value = Nothing
                    dgv.Rows(i + 1).Cells(DispDataCol.LeftSpace).Value = Nothing
                    dgv.Rows(i + 2).Cells(DispDataCol.LeftSpace).Value = Nothing

                    ' The filter is built by concatenating the row's problem number, so it matches
                    ' numerically; only the first returned row is used.
                    Dim row As DataRow() = _syomon_dt.Select("問題番号 = " & dgv.Rows(i).Cells(DispDataCol.UniqueNo).Value)
                    Dim num As Integer = 0

                    If row.Length > 0 Then
                        If row(0).Item("編集フラグ") = 1 Then
                            dgv.Rows(i + num).Cells(DispDataCol.LeftSpace).Value = markList(0)
                            num += 1
                        End If
                        If row(0).Item("重複フラグ") = 1 Then
                            dgv.Rows(i + num).Cells(DispDataCol.LeftSpace).Value = markList(1)
                            num += 1
                        End If
                        If row(0).Item("他クラスフラグ") = 1 Then
                            dgv.Rows(i + num).Cells(DispDataCol.LeftSpace).Value = markList(2)
                            num += 1
                        End If
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' With no source image, addImg is returned as it is. Otherwise both are drawn onto a new
    ''' bitmap, with the source at the top-left and the added mark directly below it at y =
    ''' srcImg.Height.
    ''' </summary>
    Private Function CombineDuplicateMark(ByVal srcImg As Image, ByVal addImg As Image) As Image
        If srcImg Is Nothing Then
            Return addImg
        Else
            Dim newImg As New Bitmap(srcImg.Width + addImg.Width, srcImg.Height + srcImg.Width)
            Dim gr As Graphics = Graphics.FromImage(newImg)

            gr.DrawImage(srcImg, 0, 0)
            gr.DrawImage(addImg, 0, srcImg.Height)

            Return newImg
        End If
    End Function

#End Region

End Class
