' Builds the preview of a test sheet as a grid of image rows. Each builder gets a DataTable of
' rows and picks a cell style from the row's type in column 0. It draws the text of column 3 into
' an image, or reuses one already stored in _imageList under the key in column 18, then adds the
' row to the grid at a running index. That index is returned so a caller can chain builders, each
' continuing below the last. The long-sentence fill-in variants also draw rich-text rows from RTF.
' CreateDisplayDataTable lays out the header rows, then each large question with its small
' questions.
Imports System.Drawing.Printing
Imports fenrorex.telmeRa.TSConstants

Partial Public Class uctlEditor
    Inherits System.Windows.Forms.UserControl

#Region "メンバー"
#End Region

#Region "問題部生成処理"

    ''' <summary>
    ''' 問題部を生成する
    ''' </summary>
    ''' <param name="crrIdx"></param>
    ''' <param name="cellStyle"></param>
    ''' <param name="imageCreater"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function TestMondaiCreate(ByVal crrIdx As Integer, ByVal cellStyle As cellStyle, _
                                      ByVal imageCreater As TSCreateImage) As Integer
        '編集用データテーブルの生成
        Dim MondaiBun As New DataTable
        ' The table returned here replaces the empty one created above. The loop reads column 0 as
        ' the row type, column 3 as the text and column 18 as the image-cache key.
        MondaiBun = CreateDisplayDataTable()

        Dim blnkImg As Bitmap = My.Resources.mark_edit
        Dim blnkImgAnsBkg As Bitmap = My.Resources.mark_same
        Dim blnkImgAnsOpn As Bitmap = My.Resources.mark_other

        '表示用データグリッドにデータを追加していく
        _progress.ProgressValue = 0
        ' Each table row becomes exactly one grid row, so crrIdx grows by the row count. With zero
        ' rows the starting index is returned unchanged.
        For i As Integer = 0 To MondaiBun.Rows.Count - 1
            ' cellStyle is reassigned on every row before it is used, so the value the caller
            ' passes in is never read.
            cellStyle = StyleSetting(NullToString(MondaiBun.Rows(i)(0)))
            Dim inputS As String = NullToString(MondaiBun.Rows(i)(3))
            Dim drawColor As Color = Color.Black
            Dim img As Image
            ' The first row with a given key draws the image and stores it. Later rows with an
            ' equal key reuse that image instead of drawing again.
            If _imageList(MondaiBun.Rows(i)(18)) Is Nothing Then
                img = imageCreater.GetImage(inputS, cellStyle.alignment, cellStyle.font, drawColor)
                _imageList.Add(MondaiBun.Rows(i)(18), img)
            Else
                img = _imageList(MondaiBun.Rows(i)(18))
            End If
            AddDgvRow(MondaiBun.Rows(i), crrIdx, img)
            crrIdx = crrIdx + 1

            ' Progress covers 0 to 70 over this loop and never reaches 70 inside it. For example,
            ' with 10 rows the last pass (i = 9) sets 9 / 10 * 70 = 63.
            _progress.ProgressValue = (i / MondaiBun.Rows.Count) * 70
        Next
        Return crrIdx
    End Function

    ''' <summary>
    ''' Builds the answer part in the same way as the question part, but from CreateAnswerDataTable.
    ''' It does not touch the progress value.
    ''' </summary>
    Private Function TestAnswerCreate(ByVal crrIdx As Integer, ByVal cellStyle As cellStyle, _
                                      ByVal imageCreater As TSCreateImage) As Integer
        Dim Answer As New DataTable
        Answer = CreateAnswerDataTable()
        For i As Integer = 0 To Answer.Rows.Count - 1
            cellStyle = StyleSetting(NullToString(Answer.Rows(i)(0)))

            Dim drawColor As Color
            ' Small-question answer rows are drawn in _answerColor only when _displayAnswer is on
            ' and the row type is AnswerSyomonAnsOnly or AnswerSyomonProbAns. Every other row is
            ' drawn black.
            drawColor = (IIf(_displayAnswer AndAlso _
                        (Answer.Rows(i)(0) = DataTypeList.AnswerSyomonAnsOnly OrElse _
                         Answer.Rows(i)(0) = DataTypeList.AnswerSyomonProbAns), _answerColor, Color.Black))
            Dim inputS As String = NullToString(Answer.Rows(i)(3))
            Dim img As Image
            ' The colour is fixed when an image is first drawn for a key, and later rows with the
            ' same key get that image as stored.
            If _imageList(Answer.Rows(i)(18)) Is Nothing Then
                img = imageCreater.GetImage(inputS, cellStyle.alignment, cellStyle.font, drawColor)
                _imageList.Add(Answer.Rows(i)(18), img)
            Else
                img = _imageList(Answer.Rows(i)(18))
            End If
            AddDgvRow(Answer.Rows(i), crrIdx, img)
            crrIdx = crrIdx + 1
        Next
        ' Returns the index just past the last answer row added.
        Return crrIdx
    End Function

    ''' <summary>
    ''' 長文穴埋めの問題用部分を作成する
    ''' </summary>
    ''' <param name="crrIdx">現在の行番号</param>
    ''' <param name="cellStyle">セルスタイル</param>
    ''' <param name="imageCreater">画像生成クラス</param>
    ''' <returns>新しい行番号</returns>
    ''' <remarks></remarks>
    Private Function LongSentenceFillingQuestionCreate(ByVal crrIdx As Integer, ByVal cellStyle As cellStyle, _
                                      ByVal imageCreater As TSCreateImage) As Integer
        '編集用データテーブルの生成
        Dim MondaiBun As New DataTable
        ' Same flow as TestMondaiCreate, but the rows come from the long-sentence fill-in table.
        MondaiBun = CreateDisplayDataTableFromLongSentenceFilling()


        '表示用データグリッドにデータを追加していく
        _progress.ProgressValue = 0
        For i As Integer = 0 To MondaiBun.Rows.Count - 1
            cellStyle = StyleSetting(NullToString(MondaiBun.Rows(i)(0)))
            Dim inputS As String = NullToString(MondaiBun.Rows(i)(3))
            Dim drawColor As Color = Color.Black
            Dim img As Image
            If _imageList(MondaiBun.Rows(i)(18)) Is Nothing Then
                ' Rich-text rows are rendered from their RTF alone, so the looked-up alignment,
                ' font and black colour are not passed for them.
                If MondaiBun.Rows(i)(0) = DataTypeList.RichTextFormat Then
                    img = imageCreater.GetImageFromRTF(inputS)
                Else
                    img = imageCreater.GetImage(inputS, cellStyle.alignment, cellStyle.font, drawColor)
                End If
                _imageList.Add(MondaiBun.Rows(i)(18), img)
            Else
                img = _imageList(MondaiBun.Rows(i)(18))
            End If
            AddDgvRow(MondaiBun.Rows(i), crrIdx, img)
            crrIdx = crrIdx + 1

            _progress.ProgressValue = (i / MondaiBun.Rows.Count) * 70
        Next
        Return crrIdx
    End Function

    ''' <summary>
    ''' 長文穴埋めの解答用部分を作成する
    ''' </summary>
    ''' <param name="crrIdx">現在の行番号</param>
    ''' <param name="cellStyle">セルスタイル</param>
    ''' <param name="imageCreater">画像生成クラス</param>
    ''' <returns>新しい行番号</returns>
    ''' <remarks></remarks>
    Private Function LongSentenceFillingAnswerCreate(ByVal crrIdx As Integer, ByVal cellStyle As cellStyle, _
                                      ByVal imageCreater As TSCreateImage) As Integer
        Dim Answer As New DataTable
        ' Answer-side counterpart of the long-sentence question builder, with the same
        ' answer-colour rule as TestAnswerCreate.
        Answer = CreateAnswerDataTableLongSentenceFilling()
        For i As Integer = 0 To Answer.Rows.Count - 1
            cellStyle = StyleSetting(NullToString(Answer.Rows(i)(0)))

            Dim drawColor As Color
            drawColor = (IIf(_displayAnswer AndAlso _
                        (Answer.Rows(i)(0) = DataTypeList.AnswerSyomonAnsOnly OrElse _
                         Answer.Rows(i)(0) = DataTypeList.AnswerSyomonProbAns), _answerColor, Color.Black))
            Dim inputS As String = NullToString(Answer.Rows(i)(3))
            Dim img As Image
            If _imageList(Answer.Rows(i)(18)) Is Nothing Then
                ' As on the question side, an RTF row ignores the chosen style and colour and
                ' keeps whatever formatting its RTF carries.
                If Answer.Rows(i)(0) = DataTypeList.RichTextFormat Then
                    img = imageCreater.GetImageFromRTF(inputS)
                Else
                    img = imageCreater.GetImage(inputS, cellStyle.alignment, cellStyle.font, drawColor)
                End If
                _imageList.Add(Answer.Rows(i)(18), img)
            Else
                img = _imageList(Answer.Rows(i)(18))
            End If
            AddDgvRow(Answer.Rows(i), crrIdx, img)
            crrIdx = crrIdx + 1
        Next
        Return crrIdx
    End Function

#End Region

    ''' <summary>
    ''' 問題編集のデータテーブル
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateDisplayDataTable() As DataTable

        '編集用データテーブルの生成
        Dim Mondai As New DataTable
        ' A VB array declared with upper bound 18 holds 19 columns. Index 18 is the image key the
        ' grid builders look up in _imageList.
        Dim TestColumn(18) As DataColumn
        TestColumn(0) = New DataColumn("DataType", Type.GetType("System.Int32"))
        TestColumn(1) = New DataColumn("LeftGrayLine", Type.GetType("System.String"))
        TestColumn(2) = New DataColumn("LeftSpace", Type.GetType("System.String"))
        TestColumn(3) = New DataColumn("MondaiBun", Type.GetType("System.String"))
        TestColumn(4) = New DataColumn("RightSpace", Type.GetType("System.String"))
        TestColumn(5) = New DataColumn("RightGrayLine", Type.GetType("System.String"))
        TestColumn(6) = New DataColumn("UniqueNo", Type.GetType("System.Int32"))
        TestColumn(7) = New DataColumn("TangoNo", Type.GetType("System.Int32"))
        TestColumn(8) = New DataColumn("MidasiNo", Type.GetType("System.String"))
        TestColumn(9) = New DataColumn("DaimonNo", Type.GetType("System.Int32"))
        TestColumn(10) = New DataColumn("SyomonNo", Type.GetType("System.Int32"))
        TestColumn(11) = New DataColumn("Answer", Type.GetType("System.String"))
        TestColumn(12) = New DataColumn("AnswerLength", Type.GetType("System.String"))
        TestColumn(13) = New DataColumn("EditFlg", Type.GetType("System.Int32"))
        TestColumn(14) = New DataColumn("TyouhukuFlg", Type.GetType("System.Int32"))
        TestColumn(15) = New DataColumn("AnotherClassFlg", Type.GetType("System.Int32"))
        TestColumn(16) = New DataColumn("SelectMondaiFlg", Type.GetType("System.Int32"))
        TestColumn(17) = New DataColumn("NewPageFlg", Type.GetType("System.Int32"))
        TestColumn(18) = New DataColumn("画像Index", GetType(String))
        Mondai.Columns.AddRange(TestColumn)

        '書籍名表示
        Dim bookNameStr As String = IIf(_displayBookName, _condition.書籍名 & "　（サンプル出版）", "")
        ' The book-name row keeps its place when the name is hidden and simply carries empty text.
        AddDataTableRow(Mondai, 1, bookNameStr, 0, 0, 0, 0, 1, "", 0, 0, 0, 0, 0, 0, CreateHashKey(DataTypeList.BookName, "BookName"))
        '範囲表示
        Dim rangeStr As String
        ' The range row is likewise always added; its text is empty unless range display is
        ' enabled.
        If _condition.出題範囲を表示する Then
            rangeStr = _condition.GetRangeText_Preview()  '範囲の文字列を取得
        Else
            rangeStr = ""
        End If
        AddDataTableRow(Mondai, 2, rangeStr, 0, 0, 0, 0, 2, "", 0, 0, 0, 0, 0, 0, CreateHashKey(DataTypeList.Range, "Range"))
        'クラス名表示
        Dim classStr As String = IIf(_dispClassName, _className, "")
        ' This key is built from the class text itself, so a different class name yields a
        ' different cached image.
        AddDataTableRow(Mondai, 3, classStr, -101, 0, 0, 0, 3, "", 0, 0, 0, 0, 0, 0, CreateHashKey(DataTypeList.Class2, classStr))
        ' Separates the three header rows from the first large question.
        AddBlankRow(Mondai) '空行作成

        ' Adds one block per large question, in Daimon_dt order: the instruction line "【n】" plus
        ' its text, then its small questions.
        For Each dR As DataRow In Daimon_dt.Rows
            '大問指示文(問題)
            AddDataTableRow(Mondai, 4, "【" & dR("大問番号") & "】" & dR("問題指示文"), dR("大問番号") * (-1), 0, 0, dR("大問番号"), 0, "", 0, dR("編集フラグ"), 0, 0, 0, 0, CreateHashKey(DataTypeList.DaimonShiji, dR("大問番号") & "-" & dR("問題指示文")))
            ' Every Syomon_dt row is scanned for each large question, and only rows whose 大問番号
            ' matches are added. Small questions keep their Syomon_dt order within the block.
            For Each sR As DataRow In Syomon_dt.Rows
                If dR("大問番号") = sR("大問番号") Then

                    Dim daimonGobunGunExist As Integer
                    ' The flag is 1 when 誤答群 has text and 0 when it is null or empty. It is passed
                    ' only on the blank-map row, whose text is empty and whose key is the fixed
                    ' "blank", so all blank-map rows share one image.
                    If NullToString(sR("誤答群")).Equals(String.Empty) Then
                        daimonGobunGunExist = 0
                    Else
                        daimonGobunGunExist = 1
                    End If
                    Dim midasiNo As String = String.Empty
                    Dim fileClass As TSMiniTestFiles = TSMiniTestFiles.GetInstance()
                    ' The heading number comes from 単語番号 when RangeWord1 is set, from 単語番号2 when
                    ' only RangeWord2 is set, and is empty otherwise. The question line pads 小問番号
                    ' to six characters, so 12 gives "    12. " before the display text. Its cache
                    ' key repeats that exact text.
                    If fileClass.RangeWord1 Then
                        midasiNo = sR("単語番号")
                    ElseIf fileClass.RangeWord2 Then
                        midasiNo = sR("単語番号2")
                    End If

                    '小問番号               
                    AddDataTableRow(Mondai, 5, sR("小問番号").ToString().PadLeft(6, " "c) & ". " & sR("表示用問題文") & _
                        IIf(_condition.見出し番号表示, "  【" & midasiNo & "】", ""), _
                            sR("問題番号"), sR("単語番号"), sR("単語番号2"), sR("大問番号"), _
                            sR("小問番号"), "", _
                            0, sR("編集フラグ"), sR("重複フラグ"), _
                            sR("他クラスフラグ"), 0, 0, CreateHashKey(DataTypeList.Question, sR("小問番号").ToString().PadLeft(6, " "c) & _
                                                                       ". " & sR("表示用問題文") & _
                                                                        IIf(_condition.見出し番号表示, "  【" & midasiNo & "】", "")))
                    '左下地図
                    AddDataTableRow(Mondai, 6, "", sR("問題番号"), sR("単語番号"), sR("単語番号2"), _
                                    sR("大問番号"), sR("小問番号"), "", _
                                    0, sR("編集フラグ"), sR("重複フラグ"), sR("他クラスフラグ"), _
                                    daimonGobunGunExist, 0, CreateHashKey(DataTypeList.BlankMap, "blank"))
                    '解答欄
                    Dim miniTestFile As TSMiniTestFiles = TSMiniTestFiles.GetInstance()
                    Dim answerStr As String = ""
                    ' When no answer blank is wanted, the answer row is still added with empty
                    ' text.
                    If Not _condition.解答欄不要 Then
                        ' Brackets selects the vertical or the horizontal name table. A null
                        ' 解答欄の長さ is treated as 0 before the lookup.
                        answerStr = IIf(miniTestFile.Brackets, _
                                        VirticalAnswerLength.Name(NullToZero(sR("解答欄の長さ"))), _
                                        HorizonAnswerLength.Name(NullToZero(sR("解答欄の長さ"))))
                    End If

                    ' The key is the answer-blank text, so rows with the same blank share one image.
                    AddDataTableRow(Mondai, 7, answerStr, _
                            sR("問題番号"), sR("単語番号"), sR("単語番号2"), _
                            sR("大問番号"), sR("小問番号"), sR("正解"), _
                            sR("解答欄の長さ"), sR("編集フラグ"), sR("重複フラグ"), _
                            sR("他クラスフラグ"), 0, 0, CreateHashKey(DataTypeList.Answer, answerStr))
                End If
            Next
            ' A blank row follows every large-question block, including the last one.
            AddBlankRow(Mondai) '空行作成
        Next
        ' Drops the blank row left after the last block, or after the header if Daimon_dt is
        ' empty. The table always has at least four rows here, so the index is valid.
        Mondai.Rows.RemoveAt(Mondai.Rows.Count - 1) '一番下の不必要な空行を削除

        ' The caller receives the rows in display order, ready for the grid builders.
        Return Mondai
    End Function

End Class
