' Narrows a table of question rows to the range and narrowing conditions held in the
' TSConditionData singleton, groups what is left and decides how many questions each group gets.
' It also turns question rows from the TSMiniTestFiles singleton into output rows, with shuffled
' and numbered choices, and marks duplicates across output tables. NarrowDownToRangesData uses
' getIndexJokenString for its 目次 and ツリー modes, and GetShutsudaiCount relies on GroupBy and
' GetFilterString to count rows per group. Filters are built as DataView RowFilter strings by
' joining clauses and then removing the first joining keyword.
Imports fenrorex.telmeRa

''' <summary>
''' Holds no fields of its own; the narrowing and counting methods read the TSConditionData
''' singleton each time they are called, so settings changed between calls take effect at once.
''' </summary>
Public Class TSMiniTestDataControler

#Region "フィルタをかける"
    ''' <summary>
    ''' 範囲指定でデータを絞り込む
    ''' </summary>
    ''' <param name="data">対象となるデータ</param>
    ''' <returns>範囲指定で絞られたデータテーブル</returns>
    Public Function NarrowDownToRangesData(ByVal data As DataTable) As DataTable
        ' DefaultView belongs to the caller's table, so the RowFilter set below stays on that view
        ' after return; ToTable then copies only the rows the filter lets through.
        Dim view As DataView = data.DefaultView

        Dim cond As TSConditionData
        Dim selectedModeTS As TSConstants.conditionWay_range

        cond = TSConditionData.GetInstance()
        ' The range mode picks exactly one branch of the Select Case; a mode not listed there
        ' leaves fltstr empty, and an empty RowFilter shows every row.
        selectedModeTS = cond.出題範囲指定方法

        Dim fltstr As String
        fltstr = String.Empty

        Console.WriteLine("範囲指定 フィルタ文字列作成 開始：" & Now.ToString)

        Dim rangeString As String

        Try
            Select Case selectedModeTS
                Case TSConstants.conditionWay_range.範囲1指定
                    rangeString = cond.範囲1文字列
                    ' The range string goes into the IN list as it stands, so it must already be a
                    ' comma-separated list in filter syntax; for example "1,3" gives " 範囲選択1 in
                    ' (1,3)". An empty string adds no filter at all.
                    If Not rangeString.Equals(String.Empty) Then
                        fltstr = " 範囲選択1 in (" & rangeString & ")"
                    End If
                Case TSConstants.conditionWay_range.範囲2指定
                    rangeString = cond.範囲2文字列
                    If Not rangeString.Equals(String.Empty) Then
                        fltstr = " 範囲選択2 in (" & rangeString & ")"
                    End If
                Case TSConstants.conditionWay_range.範囲3指定
                    rangeString = cond.範囲3文字列
                    If Not rangeString.Equals(String.Empty) Then
                        fltstr = " 範囲選択3 in (" & rangeString & ")"
                    End If
                Case TSConstants.conditionWay_range.範囲4指定
                    rangeString = cond.範囲4文字列
                    If Not rangeString.Equals(String.Empty) Then
                        fltstr = " 範囲選択4 in (" & rangeString & ")"
                    End If
                Case TSConstants.conditionWay_range.範囲5指定
                    rangeString = cond.範囲5文字列
                    If Not rangeString.Equals(String.Empty) Then
                        fltstr = " 範囲選択5 in (" & rangeString & ")"
                    End If
                Case TSConstants.conditionWay_range.目次指定
                    ' The 目次 and ツリー modes pass the selection hashtable and the name of the column
                    ' to match, and use the returned expression as the whole filter.
                    fltstr = getIndexJokenString(cond.目次, "目次")
                Case TSConstants.conditionWay_range.ツリー指定
                    fltstr = getIndexJokenString(cond.ツリー, "ツリー")
                Case TSConstants.conditionWay_range.ページ指定
                    ' A pair counts only when both start and end are above zero. The clause keeps
                    ' a row whose span ページ1..ページ2 overlaps the range, meaning the span neither
                    ' starts after the end nor ends before the start. Example: range 10-20 and a
                    ' row with ページ1=18, ページ2=25 gives 18>20 false and 25<10 false, so the row is
                    ' kept.
                    If TSCommon.NullToZero(cond.ページ開始1) > 0 And TSCommon.NullToZero(cond.ページ終了1) > 0 Then
                        fltstr &= " or (not (ページ1 > " & cond.ページ終了1 & " or ページ2 <  " & cond.ページ開始1 & " )) "
                    End If
                    If TSCommon.NullToZero(cond.ページ開始2) > 0 And TSCommon.NullToZero(cond.ページ終了2) > 0 Then
                        fltstr &= " or (not (ページ1 > " & cond.ページ終了2 & " or ページ2 <  " & cond.ページ開始2 & " )) "
                    End If
                    If TSCommon.NullToZero(cond.ページ開始3) > 0 And TSCommon.NullToZero(cond.ページ終了3) > 0 Then
                        fltstr &= " or (not (ページ1 > " & cond.ページ終了3 & " or ページ2 <  " & cond.ページ開始3 & " )) "
                    End If
                    If TSCommon.NullToZero(cond.ページ開始4) > 0 And TSCommon.NullToZero(cond.ページ終了4) > 0 Then
                        fltstr &= " or (not (ページ1 > " & cond.ページ終了4 & " or ページ2 <  " & cond.ページ開始4 & " )) "
                    End If
                    If TSCommon.NullToZero(cond.ページ開始5) > 0 And TSCommon.NullToZero(cond.ページ終了5) > 0 Then
                        fltstr &= " or (not (ページ1 > " & cond.ページ終了5 & " or ページ2 <  " & cond.ページ開始5 & " )) "
                    End If
                    ' Every clause starts with " or ", so removing the first "or" leaves the
                    ' clauses joined by or with no operator in front. If no pair qualified, the
                    ' string stays empty and every row passes.
                    fltstr = Replace(fltstr, "or", "", 1, 1)
                Case TSConstants.conditionWay_range.単語番号指定
                    ' This is the same overlap test against a single column, so it works as an
                    ' inclusive range check; start 5 and end 8 keeps 単語番号 5, 6, 7 and 8.
                    If TSCommon.NullToZero(cond.単語番号開始1) > 0 And TSCommon.NullToZero(cond.単語番号終了1) > 0 Then
                        fltstr &= " or (not (単語番号 > " & cond.単語番号終了1 & " or 単語番号 < " & cond.単語番号開始1 & ")) "
                    End If
                    If TSCommon.NullToZero(cond.単語番号開始2) > 0 And TSCommon.NullToZero(cond.単語番号終了2) > 0 Then
                        fltstr &= " or (not (単語番号 > " & cond.単語番号終了2 & " or 単語番号 < " & cond.単語番号開始2 & ")) "
                    End If
                    If TSCommon.NullToZero(cond.単語番号開始3) > 0 And TSCommon.NullToZero(cond.単語番号終了3) > 0 Then
                        fltstr &= " or (not (単語番号 > " & cond.単語番号終了3 & " or 単語番号 < " & cond.単語番号開始3 & ")) "
                    End If
                    If TSCommon.NullToZero(cond.単語番号開始4) > 0 And TSCommon.NullToZero(cond.単語番号終了4) > 0 Then
                        fltstr &= " or (not (単語番号 > " & cond.単語番号終了4 & " or 単語番号 < " & cond.単語番号開始4 & ")) "
                    End If
                    If TSCommon.NullToZero(cond.単語番号開始5) > 0 And TSCommon.NullToZero(cond.単語番号終了5) > 0 Then
                        fltstr &= " or (not (単語番号 > " & cond.単語番号終了5 & " or 単語番号 < " & cond.単語番号開始5 & ")) "
                    End If
                    fltstr = Replace(fltstr, "or", "", 1, 1)
                Case TSConstants.conditionWay_range.単語番号２指定
                    ' Works as the 単語番号 branch does, but uses the second set of start and end
                    ' properties and tests the 単語番号2 column.
                    If TSCommon.NullToZero(cond.単語番号２開始1) > 0 And TSCommon.NullToZero(cond.単語番号２終了1) > 0 Then
                        fltstr &= " or (not (単語番号2 > " & cond.単語番号２終了1 & " or 単語番号2 < " & cond.単語番号２開始1 & ")) "
                    End If
                    If TSCommon.NullToZero(cond.単語番号２開始2) > 0 And TSCommon.NullToZero(cond.単語番号２終了2) > 0 Then
                        fltstr &= " or (not (単語番号2 > " & cond.単語番号２終了2 & " or 単語番号2 < " & cond.単語番号２開始2 & ")) "
                    End If
                    If TSCommon.NullToZero(cond.単語番号２開始3) > 0 And TSCommon.NullToZero(cond.単語番号２終了3) > 0 Then
                        fltstr &= " or (not (単語番号2 > " & cond.単語番号２終了3 & " or 単語番号2 < " & cond.単語番号２開始3 & ")) "
                    End If
                    If TSCommon.NullToZero(cond.単語番号２開始4) > 0 And TSCommon.NullToZero(cond.単語番号２終了4) > 0 Then
                        fltstr &= " or (not (単語番号2 > " & cond.単語番号２終了4 & " or 単語番号2 < " & cond.単語番号２開始4 & ")) "
                    End If
                    If TSCommon.NullToZero(cond.単語番号２開始5) > 0 And TSCommon.NullToZero(cond.単語番号２終了5) > 0 Then
                        fltstr &= " or (not (単語番号2 > " & cond.単語番号２終了5 & " or 単語番号2 < " & cond.単語番号２開始5 & ")) "
                    End If
                    fltstr = Replace(fltstr, "or", "", 1, 1)
            End Select

            Console.WriteLine("範囲指定 フィルタ文字列作成 終了：" & Now.ToString)
            Console.WriteLine("範囲指定 フィルタ処理 開始：" & Now.ToString)
            ' Setting RowFilter parses the expression, so a malformed range string raises its
            ' exception here and the Catch passes it on.
            view.RowFilter = fltstr
            Console.WriteLine("範囲指定 フィルタ処理 終了：" & Now.ToString)

            Return view.ToTable

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' 絞り込み指定でのフィルタ文字列を作成する
    ''' </summary>
    Public Function NarrowDownToConditionsData(ByVal data As DataTable) As DataTable

        Dim view As DataView = data.DefaultView
        ' Conditions apply only when 目的 is 理解度テスト or アンケート; for any other purpose strbFilter stays
        ' empty and RowFilter becomes "", so every row is returned.
        Dim cond As TSConditionData = TSConditionData.GetInstance()
        Dim strbFilter As New System.Text.StringBuilder
        Dim strDsp As String = String.Empty

        Try

            Console.WriteLine("絞込み指定 フィルタ文字列作成 開始：" & Now.ToString)

            If cond.目的 = TSConstants.TestType.Id.理解度テスト Or cond.目的 = TSConstants.TestType.Id.アンケート Then
                strDsp = cond.絞込み条件１文字列
                If Not strDsp.Equals(String.Empty) Then
                    ' Clauses are joined by " and ", so a row must meet every non-empty condition.
                    ' For example, 条件1 "2,4" and 条件3 "1" keep only rows whose 絞込条件1 is 2 or 4 and
                    ' whose 絞込条件3 is 1.
                    strbFilter.AppendLine(" and 絞込条件1 in (").Append(strDsp).Append(")")
                End If
                strDsp = cond.絞込み条件２文字列
                If Not strDsp.Equals(String.Empty) Then
                    strbFilter.AppendLine(" and 絞込条件2 in (").Append(strDsp).Append(")")
                End If
                strDsp = cond.絞込み条件３文字列
                If Not strDsp.Equals(String.Empty) Then
                    strbFilter.AppendLine(" and 絞込条件3 in (").Append(strDsp).Append(")")
                End If
                strDsp = cond.絞込み条件４文字列
                If Not strDsp.Equals(String.Empty) Then
                    strbFilter.AppendLine(" and 絞込条件4 in (").Append(strDsp).Append(")")
                End If
                strDsp = cond.絞込み条件５文字列
                If Not strDsp.Equals(String.Empty) Then
                    strbFilter.AppendLine(" and 絞込条件5 in (").Append(strDsp).Append(")")
                End If
                strDsp = cond.絞込み条件６文字列
                If Not strDsp.Equals(String.Empty) Then
                    strbFilter.AppendLine(" and 絞込条件6 in (").Append(strDsp).Append(")")
                End If
                strDsp = cond.絞込み条件７文字列
                If Not strDsp.Equals(String.Empty) Then
                    strbFilter.AppendLine(" and 絞込条件7 in (").Append(strDsp).Append(")")
                End If
                strDsp = cond.絞込み条件８文字列
                If Not strDsp.Equals(String.Empty) Then
                    strbFilter.AppendLine(" and 絞込条件8 in (").Append(strDsp).Append(")")
                End If
                ' The usage-history selection filters the useHistory column in the same IN-list
                ' form as the numbered conditions.
                strDsp = cond.条件使用履歴文字列()
                If Not strDsp.Equals(String.Empty) Then
                    strbFilter.AppendLine(" and useHistory in (").Append(strDsp).Append(")")
                End If
            End If

            Console.WriteLine("絞込み指定 フィルタ文字列作成 終了：" & Now.ToString)
            Console.WriteLine("絞込み指定 フィルタ処理 開始：" & Now.ToString)

            ' Each clause begins with " and ", so the first "and" found is always the leading one,
            ' and removing it leaves a valid expression.
            view.RowFilter = Replace(strbFilter.ToString, "and", "", 1, 1)

            Console.WriteLine("絞込み指定 フィルタ処理 終了：" & Now.ToString)

            Return view.ToTable

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "フィルタ文字列作成"

    ''' <summary>
    ''' 目次および服次ツリーのフィルタ文字列を作成する
    ''' </summary>
    ''' <param name="hashTable">設定値が記録されたハッシュテーブル</param>
    ''' <param name="fieldName">フィールド名</param>
    ''' <returns>フィルタ文字列</returns>
    Private Function getIndexJokenString(ByVal hashTable As Hashtable, ByVal fieldName As String) As String

        ' Each hashtable key is split on "." into 章, 節 and 項, and each value is split on "," into
        ' 値1 and 値2. For example, key "2.1.0" with value "1,True" becomes 章=2, 節=1, 項=0, 値1=1,
        ' 値2="True". A key with fewer than three parts, or a value with fewer than two, makes the
        ' indexing below throw.
        Dim table As New DataTable
        table.Columns.Add("章", GetType(Integer))
        table.Columns.Add("節", GetType(Integer))
        table.Columns.Add("項", GetType(Integer))
        table.Columns.Add("値1", GetType(Integer))
        table.Columns.Add("値2", GetType(String))

        For Each entry As DictionaryEntry In hashTable
            Dim key() As String = Split(entry.Key, ".")
            Dim value() As String = Split(entry.Value, ",")
            table.Rows.Add(key(0), key(1), key(2), value(0), value(1))
        Next

        ' allFalse stays True only when no entry has 値2 False, either because every entry is
        ' checked or because the hashtable is empty. In both cases an empty string is returned and
        ' the caller's filter is left empty.
        Dim allFalse As Boolean = True
        Dim dv2 As New DataView(table)
        dv2.RowFilter = ""
        dv2.Sort = ""
        For Each drv As DataRowView In dv2
            If Boolean.Parse(drv.Item("値2")) = False Then
                allFalse = False
                Exit For
            End If
        Next
        If allFalse Then
            Return String.Empty
        End If

        Dim dv As New DataView(table)
        ' A numeric sort places each chapter row (節=0, 項=0) before its sections, and each section
        ' row (項=0) before its items. The state tracking below needs that order to skip children
        ' of a chapter or section that was already emitted.
        dv.Sort = "章,節,項"
        Dim isFindChapter As Boolean = False
        Dim isFindSection As Boolean = False
        Dim alreadyHit As Boolean = False
        ' chapProcessed and secProcessed record the chapter and section of the last row that
        ' emitted a clause. isFindChapter and isFindSection say whether that clause covered a
        ' whole chapter or a whole section.
        Dim chapProcessed As Integer = -1
        Dim secProcessed As Integer = -1

        Dim sb As New System.Text.StringBuilder
        sb.Length = 0

        For Each drv As DataRowView In dv

            Dim chap As Integer = drv.Item("章")
            Dim sec As Integer = drv.Item("節")
            Dim ko As Integer = drv.Item("項")
            Dim val1 As Integer = drv.Item("値1")
            Dim val2 As Boolean = Boolean.Parse(drv.Item("値2"))

            ' Example trace: chapter 3 is unchecked, section 3.1 is checked and item 3.2.1 is
            ' checked. Row 3.1.0 emits '.3.1.%' and sets isFindSection. Row 3.1.2 then matches
            ' chapter 3 and section 1, so alreadyHit is True and the row is skipped. Row 3.2.1 has
            ' a new section, so the flags reset and it emits its own clause.
            If chap.Equals(chapProcessed) Then ' カレント章に決まる項目があった場合
                If isFindChapter Then ' すでに章が決まっている場合
                    alreadyHit = True '   すでにヒット
                Else '       章が決まっていない場合
                    If sec.Equals(secProcessed) Then 'カレント節に決まる項目があった場合
                        alreadyHit = IIf(isFindSection, True, False) 'すでに節が決まっているならヒット
                    Else '　　カレント節に決まる項目が無かった場合
                        isFindSection = False '節が決まっていない場合　　→　未ヒット
                        alreadyHit = False
                    End If
                End If
            Else 'カレント章に決まる項目が無かった場合
                ' A chapter different from the last one that emitted a clause starts with every
                ' flag cleared, so its rows are judged fresh.
                isFindChapter = False '章が決まっていない　→　未ヒット
                isFindSection = False
                alreadyHit = False
            End If

            If Not alreadyHit Then
                ' 項=0 with 節=0 marks a chapter row, 項=0 with any other 節 marks a section row, and
                ' any other 項 marks a single item.
                If ko.Equals(0) Then ' 項目が章または節
                    If sec.Equals(0) Then ' 項目が章
                        ' A row produces a clause only when 値1 is 1 and 値2 is True; rows with any
                        ' other 値1 are ignored.
                        If val1.Equals(1) Then
                            If val2 Then
                                ' LIKE with % matches every value that begins with the chapter
                                ' prefix. Chapter 3 gives "like '.3.%'", which matches '.3.1.2.'
                                ' but not '.30.1.'.
                                sb.Append(" or (").Append(fieldName).Append(" like '.").Append(chap).Append(".%') ")
                                isFindChapter = True
                                chapProcessed = chap
                                secProcessed = sec
                            End If
                        End If
                    Else '項目が節
                        If val1.Equals(1) Then
                            If val2 Then
                                sb.Append(" or (").Append(fieldName).Append(" like '.").Append(chap).Append(".").Append(sec).Append(".%') ")
                                isFindSection = True
                                chapProcessed = chap
                                secProcessed = sec
                            End If
                        End If
                    End If
                Else ' 項目が項
                    If val1.Equals(1) Then
                        If val2 Then
                            ' Items use exact equality, so only a value of the form '.章.節.項.' (for
                            ' example '.3.2.1.') matches.
                            sb.Append(" or (").Append(fieldName).Append(" = '.").Append(chap).Append(".").Append(sec).Append(".").Append(ko).Append(".') ")
                            chapProcessed = chap
                            secProcessed = sec
                        End If
                    End If
                End If
            End If
        Next
        ' Clauses are joined by or, and the leading "or" is removed. If no row emitted a clause
        ' the result is empty, and the caller then filters nothing.
        Return Replace(sb.ToString(), "or", "", 1, 1)
    End Function

#End Region

#Region "データをグループ化する"

    ''' <summary>
    ''' Groups the narrowed rows and writes 出題数 for each group. 問題形式 is always a grouping column.
    ''' For 理解度テスト, 原則一定数指定 adds 章, 節 and 項 as the 目次 flags allow, and both 原則一定数指定 and 同じ比率 add
    ''' each displayed 絞込条件 that has a selection. Other purposes group by 問題形式 only.
    ''' </summary>
    Public Function GetShutsudaiCount(ByVal narrowDownedData As DataTable) As DataTable
        Dim conData As TSConditionData = TSConditionData.GetInstance
        Dim groupByColumnNames As New List(Of String)

        ' Maps a display slot number (DispConditionNo) to the 絞込条件 column shown there. Only slots
        ' 1 and 2 are read when building the count key; index 0 is never read.
        Dim OrengijokenfieldNo As String() = {"", "", ""}

        Dim nendosuu As Integer = 0

        Console.WriteLine("問題形式ごとの出題数算出開始：" & Now.ToString)

        Dim minitestFiles As TSMiniTestFiles = TSMiniTestFiles.GetInstance()

        '###1.問題形式単位での出題数決定アルゴリズム###　
        '1. グループ単位のカラム名をリストに格納
        groupByColumnNames.Add("問題形式")
        Dim cond As TSConstants.conditionWay_volume
        cond = conData.出題数指定方法

        ' The nesting means 節番号 is added only with 章番号, and 項番号 only with 節番号.
        If conData.目的 = TSConstants.TestType.Id.理解度テスト Then
            If cond = TSConstants.conditionWay_volume.原則一定数指定 Then

                With conData
                    If .目次章 Then
                        groupByColumnNames.Add("章番号")
                        If .目次節 Then
                            groupByColumnNames.Add("節番号")
                            If .目次項 Then
                                groupByColumnNames.Add("項番号")
                            End If
                        End If
                    End If
                End With
            End If
            If cond = TSConstants.conditionWay_volume.原則一定数指定 Or cond = TSConstants.conditionWay_volume.同じ比率 Then

                With conData
                    ' A condition becomes a grouping column only if it is displayed and its
                    ' selection string is non-empty; its column name is stored under that
                    ' condition's display slot.
                    If minitestFiles.ConditionData1.IsDispCondition AndAlso Not .絞込み条件１文字列.Equals(String.Empty) Then
                        groupByColumnNames.Add("絞込条件1")
                        OrengijokenfieldNo(minitestFiles.ConditionData1.DispConditionNo) = "絞込条件1"
                    End If
                    If minitestFiles.ConditionData2.IsDispCondition AndAlso Not .絞込み条件２文字列.Equals(String.Empty) Then
                        groupByColumnNames.Add("絞込条件2")
                        OrengijokenfieldNo(minitestFiles.ConditionData2.DispConditionNo) = "絞込条件2"
                    End If
                    If minitestFiles.ConditionData3.IsDispCondition AndAlso Not .絞込み条件３文字列.Equals(String.Empty) Then
                        groupByColumnNames.Add("絞込条件3")
                        OrengijokenfieldNo(minitestFiles.ConditionData3.DispConditionNo) = "絞込条件3"
                    End If
                    If minitestFiles.ConditionData4.IsDispCondition AndAlso Not .絞込み条件４文字列.Equals(String.Empty) Then
                        groupByColumnNames.Add("絞込条件4")
                        OrengijokenfieldNo(minitestFiles.ConditionData4.DispConditionNo) = "絞込条件4"
                    End If
                    If minitestFiles.ConditionData5.IsDispCondition AndAlso Not .絞込み条件５文字列.Equals(String.Empty) Then
                        groupByColumnNames.Add("絞込条件5")
                        OrengijokenfieldNo(minitestFiles.ConditionData5.DispConditionNo) = "絞込条件5"
                    End If
                    If minitestFiles.ConditionData6.IsDispCondition AndAlso Not .絞込み条件６文字列.Equals(String.Empty) Then
                        groupByColumnNames.Add("絞込条件6")
                        OrengijokenfieldNo(minitestFiles.ConditionData6.DispConditionNo) = "絞込条件6"
                    End If
                    If minitestFiles.ConditionData7.IsDispCondition AndAlso Not .絞込み条件７文字列.Equals(String.Empty) Then
                        groupByColumnNames.Add("絞込条件7")
                        OrengijokenfieldNo(minitestFiles.ConditionData7.DispConditionNo) = "絞込条件7"
                    End If
                    If minitestFiles.ConditionData8.IsDispCondition AndAlso Not .絞込み条件８文字列.Equals(String.Empty) Then
                        groupByColumnNames.Add("絞込条件8")
                        OrengijokenfieldNo(minitestFiles.ConditionData8.DispConditionNo) = "絞込条件8"
                    End If
                End With

            End If
        End If

        '2. 絞り込みデータをグループ化し、現れた問題内形式×単位（章、節）の数をカウントする
        Dim groupedData As DataTable
        ' GroupBy returns one row for each distinct combination of the grouping columns, with a
        ' Count of 問題番号 in that combination, and adds the standard columns it did not group by.
        groupedData = GroupBy(groupByColumnNames, "問題番号", narrowDownedData)

        '3. ワークテーブルにデータを格納
        groupedData.Columns.Add("出題数", GetType(Integer))

        '4. 出題数指定方法に基づいて問題形式×単位ごとの出題数を決定する
        '4-3. 原則一定数指定
        Select Case cond
            ' Both modes look up a preset count keyed by "問題形式,章,節,項,slot1,slot2", with unused
            ' parts left empty. Example: 問題形式 3, grouped by 章 only, chapter 2, no display
            ' conditions gives the key "3,2,,,,".
            Case TSConstants.conditionWay_volume.原則一定数指定, TSConstants.conditionWay_volume.同じ比率

                For Each row As DataRow In groupedData.Rows
                    Dim class_type As String = row.Item("問題形式")
                    Dim class_chapNo As String = String.Empty
                    Dim class_secNo As String = String.Empty
                    Dim class_koNo As String = String.Empty
                    Dim class_jokenfieldNo1 As String = String.Empty
                    Dim class_jokenfieldNo2 As String = String.Empty
                    Dim keyJoken As String
                    If groupByColumnNames.Contains("章番号") Then
                        class_chapNo = row.Item("章番号")
                    End If
                    If groupByColumnNames.Contains("節番号") Then
                        class_secNo = row.Item("節番号")
                    End If
                    If groupByColumnNames.Contains("項番号") Then
                        class_koNo = row.Item("項番号")
                    End If
                    ' Only the columns mapped to display slots 1 and 2 go into the key; any other
                    ' grouped condition still splits the groups but does not appear in the key.
                    If Not OrengijokenfieldNo(1).Equals(String.Empty) Then
                        class_jokenfieldNo1 = row.Item(OrengijokenfieldNo(1))
                    Else
                        class_jokenfieldNo1 = String.Empty
                    End If
                    If Not OrengijokenfieldNo(2).Equals(String.Empty) Then
                        class_jokenfieldNo2 = row.Item(OrengijokenfieldNo(2))
                    Else
                        class_jokenfieldNo2 = String.Empty
                    End If
                    keyJoken = String.Format("{0},{1},{2},{3},{4},{5}", _
                                   class_type, class_chapNo, class_secNo, class_koNo, class_jokenfieldNo1, class_jokenfieldNo2)
                    ' 理解度テスト and アンケート read 出題数指定, and every other purpose reads 簡単モード出題数指定. For
                    ' those other purposes the key holds only 問題形式, for example "3,,,,,".
                    If conData.目的 = TSConstants.TestType.Id.理解度テスト OrElse conData.目的 = TSConstants.TestType.Id.アンケート Then
                        nendosuu = NullToZero(conData.出題数指定(keyJoken))
                    Else
                        nendosuu = NullToZero(conData.簡単モード出題数指定(keyJoken))
                    End If
                    row.Item("出題数") = nendosuu
                    Console.WriteLine("問題形式：" & row.Item(0) & " 出題数=" & row.Item("出題数") & " Key=" & keyJoken)
                Next

            ' Shares a total among the groups in proportion to their row counts. Example: total 10
            ' over 30 narrowed rows gives about 0.333 per row; three groups of 10 rows round to 3
            ' each, adding up to 9, so the last group is raised to 3+10-9=4.
            Case TSConstants.conditionWay_volume.問題数指定
                ' 以下の方式はテスト用に残しておく。本番運用では上記の方式を使用する。

                '絞込みデータ数に対する各問題形式の出題数の比率から各問題形式の出題数の実数を求める
                '0をセットした問題形式に対して比率の高さ順に出題数を加算する
                Try

                    Dim shutsudaiNo As Integer
                    ' Purposes other than 理解度テスト and 簡単な問題 leave shutsudaiNo at 0, so every group
                    ' rounds to 0 and is removed by the filter below.
                    If conData.目的 = TSConstants.TestType.Id.理解度テスト Then
                        shutsudaiNo = conData.総出題数
                    ElseIf conData.目的 = TSConstants.TestType.Id.簡単な問題 Then
                        shutsudaiNo = conData.簡単モード総出題数
                    End If

                    Dim mondaiView As DataView
                    mondaiView = groupedData.DefaultView
                    ' Sorting by 問題形式 fixes which group comes last, and that group absorbs the
                    ' rounding difference.
                    mondaiView.Sort = "問題形式 asc"
                    groupedData = mondaiView.ToTable

                    Dim allRowCount, countAllQuestion As Integer
                    Dim shutsudaiCountPerRow As Single
                    allRowCount = narrowDownedData.Rows.Count

                    shutsudaiCountPerRow = shutsudaiNo / allRowCount
                    countAllQuestion = 0

                    nendosuu = 0
                    For Each row As DataRow In groupedData.Rows
                        Dim number As Single
                        ' "Count" is the group's row count from GroupBy. CInt rounds half to even,
                        ' so 2.5 becomes 2 and 3.5 becomes 4.
                        number = CInt(row.Item("Count")) * shutsudaiCountPerRow
                        row.Item("出題数") = CInt(number)

                        Console.WriteLine("問題形式：" & row.Item(0) & " 出題数=" & row.Item("出題数"))
                        countAllQuestion += row.Item("出題数")
                    Next

                    '最後の行で端数分の問題数を調整
                    Dim data As DataView = groupedData.DefaultView
                    ' Groups that rounded to 0 are dropped first, so the table returned from this
                    ' branch holds only groups with a positive count. The difference between the
                    ' total and the rounded sum, which can be positive or negative, goes to the
                    ' last remaining row.
                    data.RowFilter = "出題数 > 0"
                    groupedData = data.ToTable
                    If groupedData.Rows.Count > 0 Then
                        With groupedData.Rows(groupedData.Rows.Count - 1)
                            .Item("出題数") = (.Item("出題数") + shutsudaiNo) - countAllQuestion
                        End With
                    End If

                Catch ex As Exception
                    Throw ex
                End Try

            Case Else
                ' Any other volume mode gives every group a count of 0.
                For Each row As DataRow In groupedData.Rows
                    row.Item("出題数") = 0
                Next
        End Select

        Console.WriteLine("問題形式ごとの出題数算出終了：" & Now.ToString)

        Return groupedData

    End Function

    ''' <summary>
    ''' 指定されたカラムでグルーピングして対象フィールドの集計結果のテーブルを返す
    ''' </summary>
    Public Function GroupBy(ByVal groupByColumn As List(Of String), ByVal aggregateColumn As String, _
                            ByVal sourceTable As DataTable, Optional ByVal addColumn As Boolean = False) As DataTable
        ' ToTable(True, columns) keeps only the grouping columns and removes duplicate
        ' combinations, giving one row per group.
        Dim dv As New DataView(sourceTable)

        'DataViewのToTableメソッドを使用して重複しない行を取得し、
        'データテーブルを返す
        Dim Table As DataTable = dv.ToTable(True, groupByColumn.ToArray)

        'カウントカラム追加
        Table.Columns.Add("Count", GetType(Integer))

        'データテーブルをループして必要な処理を行う
        Dim row As DataRow
        For Each row In Table.Rows
            '集計
            row.Item("Count") = sourceTable.Compute("Count(" & aggregateColumn & ")", GetFilterString(groupByColumn.ToArray, row))
        Next

        ' Every standard grouping column is added if it is absent, declared Integer with default
        ' 0, so callers can read any of them by name whatever the grouping was.
        With Table
            If Not groupByColumn.Contains("章番号") Then
                .Columns.Add("章番号", GetType(Integer))
                .Columns("章番号").DefaultValue = 0
            End If
            If Not groupByColumn.Contains("節番号") Then
                .Columns.Add("節番号", GetType(Integer))
                .Columns("節番号").DefaultValue = 0
            End If
            If Not groupByColumn.Contains("項番号") Then
                .Columns.Add("項番号", GetType(Integer))
                .Columns("項番号").DefaultValue = 0
            End If
            If Not groupByColumn.Contains("問題形式") Then
                .Columns.Add("問題形式", GetType(Integer))
                .Columns("問題形式").DefaultValue = 0
            End If
            If Not groupByColumn.Contains("絞込条件1") Then
                .Columns.Add("絞込条件1", GetType(Integer))
                .Columns("絞込条件1").DefaultValue = 0
            End If
            If Not groupByColumn.Contains("絞込条件2") Then
                .Columns.Add("絞込条件2", GetType(Integer))
                .Columns("絞込条件2").DefaultValue = 0
            End If
            If Not groupByColumn.Contains("絞込条件3") Then
                .Columns.Add("絞込条件3", GetType(Integer))
                .Columns("絞込条件3").DefaultValue = 0
            End If
            If Not groupByColumn.Contains("絞込条件4") Then
                .Columns.Add("絞込条件4", GetType(Integer))
                .Columns("絞込条件4").DefaultValue = 0
            End If
            If Not groupByColumn.Contains("絞込条件5") Then
                .Columns.Add("絞込条件5", GetType(Integer))
                .Columns("絞込条件5").DefaultValue = 0
            End If
            If Not groupByColumn.Contains("絞込条件6") Then
                .Columns.Add("絞込条件6", GetType(Integer))
                .Columns("絞込条件6").DefaultValue = 0
            End If
            If Not groupByColumn.Contains("絞込条件7") Then
                .Columns.Add("絞込条件7", GetType(Integer))
                .Columns("絞込条件7").DefaultValue = 0
            End If
            If Not groupByColumn.Contains("絞込条件8") Then
                .Columns.Add("絞込条件8", GetType(Integer))
                .Columns("絞込条件8").DefaultValue = 0
            End If
            If Not groupByColumn.Contains("useHistory") Then
                .Columns.Add("useHistory", GetType(Integer))
                .Columns("useHistory").DefaultValue = 0
            End If
        End With

        Return Table
    End Function

    ''' <summary>
    ''' Builds "col = 'value'" clauses joined by and, then removes the leading "and". Example:
    ''' columns 問題形式 and 章番号 with values 3 and 2 give "問題形式 = '3' and 章番号 = '2'". Values are always
    ''' quoted, and the filter engine compares them against the column's own type.
    ''' </summary>
    Private Function GetFilterString(ByVal columnNames As String(), ByVal row As DataRow) As String
        Dim filter As String = String.Empty

        For Each column As String In columnNames
            filter &= " and " & column & " = '" & row(column) & "'"
        Next

        Return Replace(filter, "and", "", 1, 1)
    End Function
#End Region

#Region "問題データの取得"

    ''' <summary>
    ''' 出力用問題データの新しい行を作成する
    ''' </summary>
    ''' <param name="mondaiNo">問題番号</param>
    ''' <returns>問題データのデータ行</returns>
    Public Shared Function GetMondaiDataRow(ByVal mondaiNo As Integer) As DataRow

        Dim minitest As TSMiniTestFiles = TSMiniTestFiles.GetInstance
        ' Filtering a Copy leaves the shared MondaiData table's DefaultView untouched; the
        ' returned row belongs to the copy. Only the first match is returned, and Nothing is
        ' returned when there is none.
        Dim mondaiView As DataView = minitest.MondaiData.Data.Copy.DefaultView
        mondaiView.RowFilter = "問題番号 = " & mondaiNo

        If mondaiView.Count > 0 Then
            Return mondaiView.Item(0).Row
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' 出力用問題データの新しい行を作成する
    ''' </summary>
    ''' <param name="mondaiNoList">問題番号のリスト</param>
    ''' <returns>問題データのデータテーブル</returns>
    Public Shared Function GetMondaiDataRows(ByVal mondaiNoList As List(Of Integer)) As DataTable

        Dim minitest As TSMiniTestFiles = TSMiniTestFiles.GetInstance
        ' Uses a copy of the question table, as GetMondaiDataRow does, so the shared table's view
        ' is not filtered.
        Dim mondaiView As DataView = minitest.MondaiData.Data.Copy.DefaultView

        If mondaiNoList.Count = 0 Then
            Return mondaiView.Table.Clone
        End If

        Dim wkStr1 As String = String.Empty
        For Each no As Integer In mondaiNoList
            wkStr1 &= "," & no
        Next
        ' For example, {5, 12} builds ",5,12", which becomes "問題番号 in (5,12)". An empty list
        ' returns an empty table with the same columns.
        mondaiView.RowFilter = "問題番号 in (" & Replace(wkStr1, ",", "", 1, 1) & ")"

        Return mondaiView.ToTable

    End Function

    ''' <summary>
    ''' 出力用問題データの全ての行を作成する
    ''' </summary>
    ''' <returns>問題データのデータ行</returns>
    Public Shared Function GetMondaiDataAllRow() As DataTable

        Dim minitest As TSMiniTestFiles = TSMiniTestFiles.GetInstance
        Dim mondaiView As DataView = minitest.MondaiData.Data.Copy.DefaultView

        ' Only rows with 問題番号 above 0 are kept. When none are left this returns Nothing, while
        ' GetMondaiDataRows returns an empty table instead.
        mondaiView.RowFilter = "問題番号 > 0 "

        If 0 < mondaiView.Count Then
            Return mondaiView.ToTable
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' マスターテーブルのルックアップ
    ''' </summary>
    ''' <param name="masterData">参照するマスタ</param>
    ''' <param name="checkKey">問題形式</param>
    Public Shared Function LookupMasterData(ByVal masterData As DataTable, ByVal checkKey As String) As DataRow

        Dim view As DataView = masterData.DefaultView
        ' The filter is set on the master table's own DefaultView and stays there. 番号 is compared
        ' as a quoted string, and the first match is returned from a ToTable copy. No match
        ' throws.
        view.RowFilter = "番号 = '" & checkKey & "'"

        If view.Count > 0 Then
            Return view.ToTable.Rows(0)
        Else
            Throw New Exception("マスタの参照に失敗しました。")
        End If

    End Function

    ''' <summary>
    ''' 問題文にシャッフルした選択肢を付加した表示用問題文を返す
    ''' </summary>
    ''' <param name="mondaiText">問題文</param>
    ''' <param name="correctAnswer">正解</param>
    ''' <param name="incorrectAnswer">誤答群</param>
    ''' <param name="correctAnswerNo">正解番号</param>
    ''' <returns>表示用問題文</returns>
    Public Shared Function ConvertMondaiText(ByVal mondaiText As String, ByVal correctAnswer As String, _
                                               ByVal incorrectAnswer As String, _
                                                Optional ByRef correctAnswerNo As String = "") As String

        Dim wkstr As String = String.Empty

        '選択肢をシャッフルする
        Dim shuffledArray As Array = ShuffleChoice(correctAnswer, incorrectAnswer)
        '出力する選択肢を取得する1行に収まる数を取得
        Dim nmbOfChoiceParRow As Integer

        Dim wkChoiceString, rowString As String
        wkChoiceString = String.Empty
        For i As Integer = 0 To shuffledArray.Length - 1
            ' The comparison runs before the marker is prefixed, so correctAnswerNo receives the
            ' marker of the position holding the correct answer; if a wrong answer has the same
            ' text, the later position wins.
            If shuffledArray(i) = correctAnswer Then
                correctAnswerNo = GetMarutsukiMoji(i)
            End If
            shuffledArray(i) = GetMarutsukiMoji(i) & " " & shuffledArray(i)
            wkChoiceString &= shuffledArray(i) & Space(5)
        Next
        ' All numbered choices are joined with five spaces, and that text is measured to decide
        ' how many choices fit on one row.
        nmbOfChoiceParRow = GetNumberOfChoiceParRow(wkChoiceString, shuffledArray.Length)

        Dim displayedChoice As String = String.Empty
        rowString = String.Empty
        For i As Integer = 0 To shuffledArray.Length - 1
            rowString &= shuffledArray(i) & Space(5)
            ' A row is closed after every nmbOfChoiceParRow choices. For example, 5 choices at 2
            ' per row give rows of 2, 2 and 1; the last partial row is added after the loop.
            If (i + 1) Mod nmbOfChoiceParRow = 0 Then
                displayedChoice &= vbCrLf & rowString
                rowString = String.Empty
            End If
        Next
        If rowString <> String.Empty Then
            displayedChoice &= vbCrLf & rowString
        End If

        ' Each row was added with a leading line break, so the first one is removed so that the
        ' choices start right after the question line.
        displayedChoice = Replace(displayedChoice, vbCrLf, "", 1, 1)

        Return mondaiText & vbCrLf & displayedChoice

    End Function

    ''' <summary>
    ''' 問題文の正解、誤答をシャッフルする
    ''' </summary>
    ''' <param name="correctAnswer">正解</param>
    ''' <param name="incorrectAnswer">誤答群</param>
    ''' <returns>正解、誤答のシャッフルされた配列</returns>
    Public Shared Function ShuffleChoice(ByVal correctAnswer As String, ByVal incorrectAnswer As String) As Array

        ' Wrong answers are separated by the full-width "／". The correct answer is placed first
        ' before shuffling. An empty wrong-answer string splits into one empty element, which
        ' becomes an empty choice.
        Dim arrayIncorrect() As String = Split(incorrectAnswer, "／")
        Dim wkList As New List(Of String)

        wkList.Add(correctAnswer)
        For Each choice As String In arrayIncorrect
            wkList.Add(choice)
        Next

        Return ShuffleArray(wkList.ToArray)

    End Function

    ''' <summary>
    ''' 選択肢を1行に指定数含む形式にフォーマットする
    ''' </summary>
    ''' <param name="choiceString">選択肢（１行に１選択肢）</param>
    ''' <param name="numberOfChoiceParRow">1行に含む選択肢数</param>
    ''' <returns>1行に指定数の選択肢を含んだ文字列</returns>
    Public Shared Function GetChoiceString(ByVal choiceString As String, ByVal numberOfChoiceParRow As Integer) As String

        Dim choiceCount As Integer = 0 '選択肢±単位の文字数
        Dim stringList As New List(Of String)

        Dim wkStr1 As String
        Dim choiceLength As Integer
        Dim checkIndex As Integer = 0
        choiceLength = 0

        ' Scans backward and counts marker characters. Each time the count reaches
        ' numberOfChoiceParRow, the text from the current position onward is cut off as one row.
        ' Example: "①a ②b ③c" at 2 per row cuts "②b ③c" first and keeps "①a " as the leading
        ' remainder.
        For i As Integer = choiceString.Length - 1 To 0 Step -1
            choiceLength += 1
            wkStr1 = choiceString.Substring(i, 1)
            If IsMarutsukiMoji(wkStr1) Then
                choiceCount += 1
            End If

            If choiceCount = numberOfChoiceParRow Then
                stringList.Add(choiceString.Substring(i, choiceLength))
                checkIndex = choiceString.Length - i
                choiceLength = 0
                choiceCount = 0
            End If
        Next
        ' Whatever is left at the start becomes the first row, so the full rows come last and the
        ' first row holds the remainder.
        If choiceLength > 0 Then
            stringList.Add(choiceString.Substring(0, choiceLength))
        End If

        wkStr1 = String.Empty

        ' Rows were collected from the end of the text, so they are walked in reverse to restore
        ' their order, then trimmed and joined with line breaks.
        For i As Integer = stringList.Count - 1 To 0 Step -1
            wkStr1 &= vbCrLf & stringList(i).Trim
        Next

        wkStr1 = Replace(wkStr1, vbCrLf, "", 1, 1)

        Return wkStr1

    End Function

    ''' <summary>
    ''' 1行に収まる選択肢の数を求める
    ''' </summary>
    ''' <param name="choiceString">１行に出力される選択肢（１行に１選択肢）</param>
    ''' <param name="numberOfChoice">選択肢の数</param>
    ''' <returns>1行に収まる選択肢</returns>
    Public Shared Function GetNumberOfChoiceParRow(ByVal choiceString As String _
                                                 , ByVal numberOfChoice As Integer) As Integer

        Dim maxOfLines As Integer
        Dim wkStr1 As String = String.Empty

        ' A 500-pixel word-wrapping RichTextBox is used to measure how many lines the choice text
        ' wraps to in the fonts used for output.
        Dim txtRTB As New RichTextBox

        txtRTB.WordWrap = True
        txtRTB.Multiline = True
        txtRTB.Width = 500 ' 幅をピクセルで設定

        ' フォントを設定　必ず全角の設定を先に行う。
        Dim FONT_MS_ZENKAKU As New Font("ＭＳ ゴシック", 12)
        ' フォントを設定　必ず半角の設定を後に行う。
        Dim FONT_MS_HANKAKU As New Font("Century", 12)

        '試験文のループ
        For i As Integer = 0 To choiceString.TrimEnd.Length - 1

            Dim moji As String = choiceString.Substring(i, 1)

            With txtRTB
                ' テキスト追加
                .AppendText(moji)
                'バックスクロール
                .Find(moji, RichTextBoxFinds.Reverse)
                'フォント選択（半角・全角切り替え）
                If LenB(moji) = 1 Then
                    .SelectionFont = FONT_MS_HANKAKU
                Else
                    .SelectionFont = FONT_MS_ZENKAKU
                End If
            End With

        Next

        txtRTB.SelectAll()

        '折り返し時の行数合計
        maxOfLines = txtRTB.GetLineFromCharIndex(txtRTB.SelectionLength) + 1
        ' With fewer choices than lines, one choice goes on each row; otherwise the choices are
        ' divided by the line count and rounded down. For example, 6 choices over 2 lines give 3
        ' per row.
        GetNumberOfChoiceParRow = IIf(numberOfChoice < maxOfLines, 1, Math.Truncate(numberOfChoice / maxOfLines))

        txtRTB.Dispose()
        FONT_MS_ZENKAKU.Dispose()
        FONT_MS_HANKAKU.Dispose()

    End Function

#End Region

#Region "設問データの作成"

    ''' <summary>
    ''' 出力用問題データテーブルカラムを追加する
    ''' </summary>
    Public Shared Function AddColumnToOutputMondaiData() As DataTable

        ' Creates an empty table with the output question schema; rows passed to
        ' CreateShutsudaiDataRow and the tables passed to SetDuplicateFlag use these column names.
        Dim outputMondaiData As New DataTable
        With outputMondaiData
            .Rows.Clear()
            .Columns.Clear()
            .Columns.Add("大問番号", GetType(Integer))
            .Columns.Add("小問番号", GetType(Integer))
            .Columns.Add("設問形式番号", GetType(Integer))
            .Columns.Add("小問枝番", GetType(Integer))
            .Columns.Add("問題番号", GetType(Integer))
            .Columns.Add("表示用問題文", GetType(String))
            .Columns.Add("単語番号", GetType(Integer))
            .Columns.Add("単語番号2", GetType(Integer))
            .Columns.Add("問題", GetType(String))
            .Columns.Add("正解", GetType(String))
            .Columns.Add("誤答群", GetType(String))
            .Columns.Add("正解番号", GetType(String))
            .Columns.Add("解答欄の長さ", GetType(Integer))
            .Columns.Add("編集フラグ", GetType(Integer))
            .Columns.Add("重複フラグ", GetType(Integer))
            .Columns.Add("他クラスフラグ", GetType(Integer))
            .Columns.Add("重複1", GetType(Integer))
            .Columns.Add("重複2", GetType(String))
            .Columns.Add("改ページフラグ", GetType(Integer))
            .Columns.Add("改ページフラグ答え", GetType(Integer))
            .Columns.Add("章番号", GetType(Integer))
            .Columns.Add("節番号", GetType(Integer))
            .Columns.Add("項番号", GetType(Integer))
            .Columns.Add("iFiller1", GetType(Integer))
            .Columns.Add("iFiller2", GetType(Integer))
            .Columns.Add("iFiller3", GetType(Integer))
            .Columns.Add("sFiller1", GetType(Integer))
            .Columns.Add("sFiller2", GetType(Integer))
            .Columns.Add("sFiller3", GetType(Integer))
        End With
        Return outputMondaiData

    End Function

    ''' <summary>
    ''' 設問データの新しい行を作成する
    ''' </summary>
    ''' <param name="mondaiRow">マスターデータの対象行</param>
    ''' <param name="newShutsudaiRow">設問データのデータ行</param>
    Public Shared Sub CreateShutsudaiDataRow(ByVal mondaiRow As DataRow, _
                                                 ByRef newShutsudaiRow As DataRow, _
                                                 Optional ByVal isDuplicate2 As Boolean = False, _
                                                 Optional ByVal isDuplicateOther As Boolean = False)

        Dim dummy As DataTable = AddColumnToOutputMondaiData()

        Dim minitest As TSMiniTestFiles = TSMiniTestFiles.GetInstance
        ' The row must come from a table with the output schema. Numbering fields and page-break
        ' flags start at 0.
        With newShutsudaiRow
            .Item("大問番号") = 0
            .Item("設問形式番号") = mondaiRow("問題指示文")
            .Item("小問番号") = 0
            .Item("小問枝番") = 0
            .Item("問題番号") = mondaiRow("問題番号")

            Dim correctAnswerNo As String
            ' When 選択問題フラグ is 1, the display text has shuffled numbered choices and
            ' correctAnswerNo receives the marker through ByRef; otherwise the question text is
            ' used as it stands and 正解番号 is empty.
            If NullToZero(mondaiRow("選択問題フラグ")).Equals(1) Then
                correctAnswerNo = String.Empty
                .Item("表示用問題文") = _
                ConvertMondaiText(mondaiRow("問題"), mondaiRow("正解"), mondaiRow("誤答群"), correctAnswerNo)
                .Item("正解") = mondaiRow("正解")
                .Item("正解番号") = correctAnswerNo
            Else
                .Item("表示用問題文") = mondaiRow("問題")
                .Item("正解") = mondaiRow("正解")
                .Item("正解番号") = String.Empty
            End If
            .Item("単語番号") = mondaiRow("単語番号")
            .Item("単語番号2") = NullToZero(mondaiRow("単語番号2"))
            .Item("問題") = mondaiRow("問題")
            .Item("誤答群") = mondaiRow("誤答群")
            Dim questionTypeMaster As DataTable = minitest.QuestionTypeData.Data
            ' The answer-blank length is the 下線 value of the question-type master row whose 番号
            ' equals 問題形式; LookupMasterData throws when no row matches.
            .Item("解答欄の長さ") = LookupMasterData(questionTypeMaster, mondaiRow("問題形式"))("下線")
            .Item("編集フラグ") = mondaiRow("edited")
            .Item("重複フラグ") = IIf(isDuplicate2, 1, 0)
            .Item("他クラスフラグ") = IIf(isDuplicateOther, 1, 0)
            .Item("重複1") = mondaiRow("重複1")
            .Item("重複2") = mondaiRow("重複2")
            .Item("改ページフラグ") = 0
            .Item("改ページフラグ答え") = 0
            .Item("章番号") = mondaiRow("章番号")
            .Item("節番号") = mondaiRow("節番号")
            .Item("項番号") = mondaiRow("項番号")
        End With

    End Sub

    ''' <summary>
    ''' Resets both duplicate flags in place on every row of every table from index 1 on; the table
    ''' at index 0 is left untouched, and the same array is returned.
    ''' </summary>
    Private Shared Function ClearDuplicateFlag(outputMondaiData As DataTable()) As DataTable()

        For index1 As Integer = 1 To outputMondaiData.Length - 1
            For index2 As Integer = 0 To outputMondaiData(index1).Rows.Count - 1
                outputMondaiData(index1).Rows(index2).Item("重複フラグ") = 0
                outputMondaiData(index1).Rows(index2).Item("他クラスフラグ") = 0
            Next
        Next

        Return outputMondaiData

    End Function

    ''' <summary>
    ''' Recomputes duplicate flags for the tables from index 1 on. A row whose 問題番号 also appears in
    ''' an earlier table sets 他クラスフラグ on both rows. Within one table, rows with a non-zero 単語番号 are
    ''' compared with the later rows to set 重複フラグ.
    ''' </summary>
    Public Shared Function SetDuplicateFlag(outputMondaiData As DataTable()) As DataTable()

        Dim ret() As DataTable

        ret = ClearDuplicateFlag(outputMondaiData)

        Dim minitest As TSMiniTestFiles = TSMiniTestFiles.GetInstance

        For index1 As Integer = 1 To ret.Length - 1

            For index2 As Integer = 0 To ret(index1).Rows.Count - 1
                Dim currentTangoNo, currentTangoNo2, currentMondaiNo As Integer

                currentTangoNo = NullToZero(ret(index1).Rows(index2).Item("単語番号"))
                currentTangoNo2 = NullToZero(ret(index1).Rows(index2).Item("単語番号2"))
                currentMondaiNo = NullToZero(ret(index1).Rows(index2).Item("問題番号"))

                ' Only earlier tables are searched, because the loop stops on reaching the current
                ' table, so each pair of tables is compared once.
                For index3 As Integer = 1 To ret.Length - 1
                    If index1 = index3 Then
                        Exit For
                    End If
                    For index4 As Integer = 0 To ret(index3).Rows.Count - 1
                        If currentMondaiNo.ToString = ret(index3).Rows(index4).Item("問題番号") Then
                            ret(index3).Rows(index4).Item("他クラスフラグ") = 1
                            ret(index1).Rows(index2).Item("他クラスフラグ") = 1
                        End If
                    Next
                Next

                ' A row with 単語番号 0 skips the checks within its table but still took part in the
                ' check across tables above.
                If currentTangoNo.ToString = "0" Then
                    Continue For
                End If

                ' Only the later row's 重複1 and 重複2 are compared with the current row's numbers,
                ' and both rows are flagged on a match.
                For index3 As Integer = index2 + 1 To ret(index1).Rows.Count - 1
                    ' 重複１
                    If minitest.Duplicate1 _
                        AndAlso currentTangoNo.ToString = ret(index1).Rows(index3).Item("重複1") Then
                        ret(index1).Rows(index3).Item("重複フラグ") = 1
                        ret(index1).Rows(index2).Item("重複フラグ") = 1
                        Console.WriteLine("【重複1】単語番号=" & currentTangoNo.ToString)
                    End If
                    ' 重複２
                    If minitest.Duplicate2 Then
                        Dim dup As String = ret(index1).Rows(index3).Item("重複2")
                        Dim dup2 As String
                        ' A 重複2 value starting with "★" lists 単語番号2 values; otherwise it lists
                        ' 単語番号 values. Example: a later row with "★12/15" and a current 単語番号2 of
                        ' 15 flags both rows.
                        If dup.StartsWith("★") Then
                            dup = Replace(dup, "★", "")
                            Dim delimitedValues() As String = Split(dup, "/")
                            For Each dup2 In delimitedValues
                                If dup2 = currentTangoNo2.ToString() Then
                                    ret(index1).Rows(index3).Item("重複フラグ") = 1
                                    ret(index1).Rows(index2).Item("重複フラグ") = 1
                                    Console.WriteLine("【重複2】単語番号2=" & currentTangoNo2.ToString)
                                    Exit For
                                End If
                            Next
                        Else
                            Dim delimitedValues() As String = Split(ret(index1).Rows(index3).Item("重複2"), "/")
                            ' An empty 重複2 moves on to the next later row, because Continue For
                            ' applies to the index3 loop.
                            If delimitedValues(0) = "" Then Continue For
                            For Each dup2 In delimitedValues
                                If dup2 = currentTangoNo.ToString Then
                                    ret(index1).Rows(index3).Item("重複フラグ") = 1
                                    ret(index1).Rows(index2).Item("重複フラグ") = 1
                                    Console.WriteLine("【重複2】単語番号=" & currentTangoNo.ToString)
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                Next
            Next
        Next

        Return ret

    End Function

#End Region

End Class
