' Loads mini-test question data from a folder fixed at construction and returns it as a DataTable,
' taking one of three paths depending on the file name passed to LoadJpgFiles. The two question
' file names are read as Shift_JIS text, split into rows of fields by CsvToArrayList, mapped onto
' the column set built by AddColumnMondaiData, and returned sorted by 問題番号. The name "問題" yields a
' one-row placeholder table with the same columns. Any other name is queried as a delimited text
' table through the Jet OLE DB text driver, and TSCommon.ReadCSV is used instead when that query
' throws.
Imports System.IO
Imports fenrorex.telmeRa.TSConstants

Public Class TSMiniTestFileLoader

    'ミニ模試問題データ

    Private _subjectId As Subject.Id
    Private _bookCd As String
    Private _bookVersion As String

    ''' <summary>
    ''' Folder that every file lookup in LoadJpgFiles resolves against, except the fallback read,
    ''' which computes its own folder from TSConditionData.
    ''' </summary>
    Private _mondaiRootPath As String = String.Empty

    Public Sub New(ByVal subjectId As Subject.Id, ByVal bookCd As String, ByVal bookVersion As String, ByVal isInstalled As Boolean)
        ' The folder is resolved once here with test type M, so later changes to the book or
        ' install settings do not affect this loader's question file reads.
        _mondaiRootPath = TSCommon.QuestionFolderPath(isInstalled, subjectId, bookCd, bookVersion, TestType.Id.M)
    End Sub

    ''' <summary>
    ''' When progressBar is given, it is moved within 40 to 80 while question rows are parsed; the
    ''' other two paths leave it alone. A missing non-question file returns Nothing, while a missing
    ''' question file returns an empty table that still has all columns.
    ''' </summary>
    Public Function LoadJpgFiles(ByVal dataName As String, Optional ByRef progressBar As frmProgressBar = Nothing) As DataTable

        Try
            '問題データしか見ない
            If dataName = "問題.asc" OrElse dataName = "編集問題.asc" Then

                '----------------------------------------------------------
                '問題データ
                '----------------------------------------------------------
                Console.WriteLine("reader開始 --- " & Format(Now(), "HH:mm:ss.fff"))


                '返すデータ
                Dim dt As New DataTable
                ' The schema is added before the existence check, so even the missing-file result
                ' carries every column.
                AddColumnMondaiData(dt)

                '問題データファイルがない場合
                If Not File.Exists(Path.Combine(_mondaiRootPath, dataName)) Then Return dt

                Dim strCSV As String = String.Empty


                ' The whole file is read into one string because CsvToArrayList parses a complete
                ' text, including quoted fields that span lines.
                Using reader As StreamReader = New StreamReader(Path.Combine(_mondaiRootPath, dataName), System.Text.Encoding.GetEncoding("Shift_JIS"))
                    strCSV = reader.ReadToEnd
                End Using

                Dim formolaLines As ArrayList = CsvToArrayList(strCSV)

                ' no counts only rows that passed the length check, not file lines; the first such
                ' row (no = 0) is treated as the header and is never added.
                Dim no As Integer = 0
                ' Rows below the minimum field count are skipped entirely and do not advance no:
                ' at least 36 fields are needed normally and 37 when purposeType is S or DS. Under
                ' S a 36-field row is dropped, while under another type it is kept with 削除フラグ 0.
                For Each row As ArrayList In formolaLines
                    Dim r As DataRow = dt.NewRow()

                    'ミニテストの問題データの項目数は36だよー
                    If (TSCommon.purposeType <> TestType.Id.S And TSCommon.purposeType <> TestType.Id.DS) And row.Count < 36 Then
                    ElseIf (TSCommon.purposeType = TestType.Id.S Or TSCommon.purposeType = TestType.Id.DS) And row.Count < 37 Then
                    Else

                        ' Fields 0 through 34 go, in order, to the columns 問題番号 through ツリー3;
                        ' numeric columns are filled through NullToZero and text columns through
                        ' NullToString.
                        r.Item("問題番号") = TSCommon.NullToZero(row(0))                             '0
                        r.Item("章番号") = TSCommon.NullToZero(row(1))                               '1
                        r.Item("節番号") = TSCommon.NullToZero(row(2))                               '2
                        r.Item("項番号") = TSCommon.NullToZero(row(3))                               '3
                        r.Item("単語") = TSCommon.NullToString(row(4))                               '4
                        r.Item("問題") = TSCommon.ConvertKaigyoCodeToVbLF(TSCommon.NullToString(row(5)))      '5
                        r.Item("正解") = TSCommon.ConvertKaigyoCodeToVbLF(TSCommon.NullToString(row(6)))      '6
                        r.Item("誤答群") = TSCommon.ConvertKaigyoCodeToVbLF(TSCommon.NullToString(row(7)))    '7
                        r.Item("選択問題フラグ") = TSCommon.NullToZero(row(8))                       '8
                        r.Item("問題形式") = TSCommon.NullToZero(row(9))                             '9
                        r.Item("問題指示文") = TSCommon.NullToZero(row(10))                          '10
                        r.Item("改題") = TSCommon.NullToZero(row(11))                                '11
                        'paragraphSectionChapter
                        r.Item("単語番号") = TSCommon.NullToZero(row(12))                            '12
                        r.Item("単語番号2") = TSCommon.NullToZero(row(13))                           '13
                        r.Item("ページ1") = TSCommon.NullToZero(row(14))                             '14
                        r.Item("ページ2") = TSCommon.NullToZero(row(15))                             '15
                        r.Item("番号") = TSCommon.NullToString(row(16))                              '16
                        r.Item("重複1") = TSCommon.NullToZero(row(17))                               '17
                        r.Item("重複2") = TSCommon.NullToString(row(18))                             '18
                        r.Item("範囲選択1") = TSCommon.NullToZero(row(19))                           '19
                        r.Item("範囲選択2") = TSCommon.NullToZero(row(20))                           '20
                        r.Item("範囲選択3") = TSCommon.NullToZero(row(21))                           '21
                        r.Item("範囲選択4") = TSCommon.NullToZero(row(22))                          '22
                        r.Item("範囲選択5") = TSCommon.NullToZero(row(23))                          '23
                        r.Item("絞込条件1") = TSCommon.NullToZero(row(24))
                        r.Item("絞込条件2") = TSCommon.NullToZero(row(25))
                        r.Item("絞込条件3") = TSCommon.NullToZero(row(26))
                        r.Item("絞込条件4") = TSCommon.NullToZero(row(27))
                        r.Item("絞込条件5") = TSCommon.NullToZero(row(28))
                        r.Item("絞込条件6") = TSCommon.NullToZero(row(29))
                        r.Item("絞込条件7") = TSCommon.NullToZero(row(30))
                        r.Item("絞込条件8") = TSCommon.NullToZero(row(31))
                        '日常試験範囲
                        r.Item("ツリー1") = TSCommon.NullToZero(row(32))
                        r.Item("ツリー2") = TSCommon.NullToZero(row(33))
                        r.Item("ツリー3") = TSCommon.NullToZero(row(34))
                        ' 目次 and ツリー join three numbers with a dot before, between and after them;
                        ' for example, fields 1 to 3 holding 3, 2 and 1 give ".3.2.1.".
                        r.Item("目次") = "." & TSCommon.NullToZero(row(1)) & "." & TSCommon.NullToZero(row(2)) & "." & TSCommon.NullToZero(row(3)) & "."
                        r.Item("ツリー") = "." & TSCommon.NullToZero(row(32)) & "." & TSCommon.NullToZero(row(33)) & "." & TSCommon.NullToZero(row(34)) & "."
                        r.Item("変換しないフラグ") = TSCommon.NullToZero(row(35)) ' “取説上、不要項目”を、最後に保持
                        ' Field 36 can only be absent for purposes other than S and DS, and in
                        ' that case the row gets 削除フラグ 0.
                        r.Item("削除フラグ") = If(row.Count > 36, TSCommon.NullToZero(row(36)), 0)
                        If TSCommon.purposeType = TestType.Id.S Or TSCommon.purposeType = TestType.Id.DS Then
                            ' URL is set only under S or DS when a 38th field exists; otherwise
                            ' the column stays DBNull.
                            If row.Count > 37 Then r.Item("URL") = TSCommon.NullToString(row(37))
                        End If
                        '編集用項目の追加
                        r.Item("random") = 0
                        ' These four columns start at 0 for every loaded row.
                        r.Item("useHistory") = 0
                        r.Item("finished") = 0
                        r.Item("edited") = 0

                        'タグを消した問題分を元データに追加する
                        r.Item("タグなし問題") = Replace(Replace(TSCommon.NullToString(row(5)), "<U>", ""), "</U>", "")
                        ' タグなし問題 takes the raw field 5 with only <U> and </U> removed and no
                        ' line-break conversion. 読み上げ文 comes from field 38 when it exists and is
                        ' otherwise an empty string.
                        If row.Count > 38 Then
                            r.Item("読み上げ文") = TSCommon.ConvertKaigyoCodeToVbLF(TSCommon.NullToString(row(38)))
                        Else
                            r.Item("読み上げ文") = String.Empty
                        End If

                        'ヘッダとか、TestWordLevelK、T、R_1、2、削除対象はスルー
                        If no > 0 And If(row.Count > 36, TSCommon.NullToZero(row(36)), 0) <> 1 And TSCommon.NullToZero(row(0)) <> 0 Then
                            ' A row is added only when it comes after the header, its 削除フラグ is not
                            ' 1 and its 問題番号 is not 0. Rows left out here still advance no.
                            dt.Rows.Add(r)
                        End If
                        no += 1

                        ' Progress is updated every 500 counted rows and scaled into 40 to 80
                        ' against all parsed rows, including short ones. With 2000 parsed rows, no
                        ' = 500 gives 40 + 500 / 2000 * 40 = 50.
                        If Not progressBar Is Nothing AndAlso no Mod 500 = 0 Then
                            progressBar.ProgressValue = CInt(40 + no / formolaLines.Count * 40)
                        End If
                    End If
                Next

                Dim dv As DataView = dt.DefaultView
                ' Sorting the default view and then calling ToTable returns a new table whose rows
                ' are stored in 問題番号 order.
                dv.Sort = "問題番号 asc"
                Console.WriteLine("reader終了 --- " & Format(Now(), "HH:mm:ss.fff"))

                Return dv.ToTable
            ElseIf dataName = "問題" Then
                '----------------------------------------------------------
                '出題データ
                '----------------------------------------------------------
                '1件だけ追加して返す
                Dim dt As New DataTable
                AddColumnMondaiData(dt)
                ' The result has the full schema and exactly one row, whose 問題 is an empty string
                ' and whose other columns are DBNull.
                Dim r As DataRow = dt.NewRow
                r.Item("問題") = ""
                dt.Rows.Add(r)
                Return dt
            End If

            '----------------------------------------------------------
            '設定データとか（かんすう）
            '----------------------------------------------------------
            Console.WriteLine("SQL開始 --- " & Format(Now(), "HH:mm:ss.fff"))

            Dim cn As OleDb.OleDbConnection = Nothing
            Dim dt2 As New Data.DataTable

            '------------------------ SQL ------------------------
            Dim sql As New Text.StringBuilder
            ' The file name serves as the table name, and Jet's text driver finds the file in the
            ' folder given in the connection string. ORDER BY 1 sorts on the first column, and
            ' rows with an empty 番号 are excluded.
            sql.AppendLine(String.Concat(" SELECT * FROM ", dataName, " WHERE 番号 IS NOT NULL order by 1"))

            Try
                ' A missing file returns Nothing here rather than an empty table.
                If Not File.Exists(Path.Combine(_mondaiRootPath, dataName)) Then Return Nothing
                Dim cmd As OleDb.OleDbCommand = Nothing
                Try
                cn = New OleDb.OleDbConnection
                ' HDR=YES takes the first line as column names, which is how 番号 in the query is
                ' resolved; FMT=Delimited reads the file as delimited text.
                cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + _mondaiRootPath + "\;Extended Properties=""Text;HDR=YES;Read-only=TRUE;FMT=Delimited"""
                cmd = cn.CreateCommand
                    cmd.CommandText = sql.ToString
                    cn.Open()

                    Dim adapter As New OleDb.OleDbDataAdapter(cmd)
                    adapter.Fill(dt2)


                Catch ex As Exception               'SQLで行内の"が混在するCSVが読み込めなかった場合にExcel版を読み込む対応
                    Try
                        Dim conditionData As TSConditionData = TSConditionData.GetInstance()
                        ' This folder comes from the TSConditionData singleton's install state,
                        ' subject, book code and version, not from _mondaiRootPath, so it is the
                        ' same folder only when those settings match the constructor's arguments.
                        Dim bookPath As String = TSCommon.QuestionFolderPath(conditionData.書籍インストール状況, conditionData.科目, conditionData.書籍コード, conditionData.書籍バージョン, TestType.Id.M)
                        '読み込み！！
                        Dim CSVData As DataTable = TSCommon.ReadCSV(bookPath, dataName)
                        ' Any earlier filter on the returned table's default view is cleared
                        ' first. This path applies the 番号 filter but no ordering.
                        CSVData.DefaultView.RowFilter = String.Empty
                        Dim CSVDV As DataView = CSVData.DefaultView
                        CSVDV.RowFilter = " 番号 IS NOT NULL "
                        dt2 = CSVDV.ToTable
                    Catch ex2 As Exception
                        Throw ex2
                    End Try

                Finally
                    ' Cleanup runs on both paths; the null-conditional calls cover a failure
                    ' before cn or cmd was assigned.
                    cn?.Close()   'データベースの接続を切る
                    cmd?.Dispose()
                    cn?.Dispose()
                End Try

                '------------------------------------------------------------
                Console.WriteLine("読み取り成功！ " & " " & dataName & "　件数=" & dt2.Rows.Count)
                Console.WriteLine("SQL終了 --- " & Format(Now(), "HH:mm:ss.fff"))

                ' dt2 holds either the query result or the fallback table; when both reads fail,
                ' the exception reaches the caller.
                Return dt2
            Catch ex As Exception
                Throw ex
            End Try
        Catch ex As Exception
            Throw ex
        End Try

    End Function


    '問題データのカラムの追加
    Private Sub AddColumnMondaiData(ByVal table As DataTable)

        With table
            ' Clear removes rows only, so the table passed in must not already have these column
            ' names, because Columns.Add throws on a duplicate name; both callers pass a new
            ' table.
            table.Clear()

            ' These names must match the r.Item keys in LoadJpgFiles exactly, and each value
            ' assigned there must convert to the column type set here.
            .Columns.Add("問題番号", GetType(Integer))
            .Columns.Add("章番号", GetType(Integer))
            .Columns.Add("節番号", GetType(Integer))
            .Columns.Add("項番号", GetType(Integer))
            .Columns.Add("単語", GetType(String))
            .Columns.Add("問題", GetType(String))
            .Columns.Add("正解", GetType(String))
            .Columns.Add("誤答群", GetType(String))
            .Columns.Add("選択問題フラグ", GetType(Integer))
            .Columns.Add("問題形式", GetType(Integer))
            .Columns.Add("問題指示文", GetType(Integer))
            .Columns.Add("改題", GetType(Integer))
            .Columns.Add("単語番号", GetType(Integer))
            .Columns.Add("単語番号2", GetType(Integer))
            .Columns.Add("ページ1", GetType(Integer))
            .Columns.Add("ページ2", GetType(Integer))
            .Columns.Add("番号", GetType(String))
            .Columns.Add("重複1", GetType(Integer))
            .Columns.Add("重複2", GetType(String))
            .Columns.Add("範囲選択1", GetType(Integer))
            .Columns.Add("範囲選択2", GetType(Integer))
            .Columns.Add("範囲選択3", GetType(Integer))
            .Columns.Add("範囲選択4", GetType(Integer))
            .Columns.Add("範囲選択5", GetType(Integer))
            .Columns.Add("絞込条件1", GetType(Integer))
            .Columns.Add("絞込条件2", GetType(Integer))
            .Columns.Add("絞込条件3", GetType(Integer))
            .Columns.Add("絞込条件4", GetType(Integer))
            .Columns.Add("絞込条件5", GetType(Integer))
            .Columns.Add("絞込条件6", GetType(Integer))
            .Columns.Add("絞込条件7", GetType(Integer))
            .Columns.Add("絞込条件8", GetType(Integer))
            .Columns.Add("ツリー1", GetType(Integer))
            .Columns.Add("ツリー2", GetType(Integer))
            .Columns.Add("ツリー3", GetType(Integer))
            .Columns.Add("目次", GetType(String))
            .Columns.Add("ツリー", GetType(String))
            .Columns.Add("変換しないフラグ", GetType(Integer))
            .Columns.Add("削除フラグ", GetType(Integer))

            '編集用項目の追加
            .Columns.Add("random", GetType(Integer))
            .Columns.Add("useHistory", GetType(Integer))
            .Columns.Add("finished", GetType(Integer))
            .Columns.Add("edited", GetType(Integer))

            'タグを消した問題分を元データに追加する
            .Columns.Add("タグなし問題", GetType(String))
            ' URL and 読み上げ文 exist in every returned question table, even when the file supplies no
            ' such fields.
            .Columns.Add("URL", GetType(String))
            .Columns.Add("読み上げ文", GetType(String))
        End With
    End Sub

    '''-----------------------------------------------------------------------------------------------
    ''' <summary>
    ''' CSV文字列の構文解析
    ''' </summary>
    ''' <param name="csvText">解析するCSV文字列</param>
    ''' <returns>格納されているデータ</returns>
    '''-----------------------------------------------------------------------------------------------
    Private Shared Function CsvToArrayList(ByVal csvText As String) As ArrayList

        '前後の改行を削除する
        csvText = csvText.Trim(ControlChars.CrLf.ToCharArray())

        'CSVを解析してデータを読み取る
        Dim rowList As ArrayList = New ArrayList()
        ' Scans the text once: each field starts at colStart and ends at a comma or LF, and a row
        ' is completed at each LF or at the end of the text. For example, a, "b""c" ,d followed by
        ' CRLF and then x gives the rows [a, b"c, d] and [x]. Empty text gives one row holding one
        ' empty field.
        Dim colVal As String
        Dim colList As ArrayList = New ArrayList()
        Dim colStart As Integer
        Dim textLen As Integer, textPos As Integer
        textLen = csvText.Length
        colStart = 0
        textPos = 0
        colVal = ""
        ' Leaves only from inside, when a row ends at the end of the text; a trailing comma
        ' therefore produces a final empty field, as "a," gives [a, ""].
        While True
            '空白を読み飛ばす
            While colStart < textLen AndAlso (csvText.Chars(colStart) = " "c OrElse csvText.Chars(colStart) = ControlChars.Tab)
                ' Leading spaces and tabs are skipped so that a quote after them still opens a
                ' quoted field; they are also dropped from unquoted fields.
                colStart += 1
            End While
            If colStart < textLen AndAlso csvText.Chars(colStart) = ControlChars.Quote Then
                '「"」が現れた時は、対応する「"」まで読み込む
                textPos = colStart
                'while文内で終了するけど、(textPos < 0)で置き換えられないため。
                While True
                    ' IndexOf searches past LF and commas, so a quoted field may contain line
                    ' breaks and commas.
                    textPos = csvText.IndexOf(ControlChars.Quote, textPos + 1)
                    If textPos < 0 Then
                        '対応する「"」が見つからない時は例外を発生させる
                        Throw New ApplicationException("""が不正")
                    End If
                    ' A quote followed by another quote is an escaped pair; textPos steps over the
                    ' second quote and the search resumes after it.
                    If textPos + 1 = textLen OrElse csvText.Chars(textPos + 1) <> ControlChars.Quote Then
                        'text文字列の最後、または、""""でない時はループを抜ける
                        Exit While
                    End If
                    'したがって、""""の時は二つに減らす
                    textPos += 1
                End While
                ' The substring includes both enclosing quotes; the next line drops them and turns
                ' each doubled quote into a single one.
                colVal = csvText.Substring(colStart, textPos - colStart + 1)
                '前後の「"」を消し、「""」を「"」にする
                colVal = colVal.Substring(1, colVal.Length - 2).Replace("""""", """")
                textPos += 1

                '次の「,」か改行の位置まで飛ばす
                While textPos < textLen AndAlso (csvText.Chars(textPos) <> ","c AndAlso csvText.Chars(textPos) <> ControlChars.Lf)
                    ' Anything between the closing quote and the next comma or LF, such as spaces
                    ' or a CR, is discarded.
                    textPos += 1
                End While
            Else
                '「"」がない時は、「,」か改行、テキストの終わりまで読み込む
                textPos = colStart
                While textPos < textLen AndAlso (csvText.Chars(textPos) <> ","c AndAlso csvText.Chars(textPos) <> ControlChars.Lf)
                    textPos += 1
                End While
                ' TrimEnd also removes the CR of a CRLF line ending, since only LF ends a row.
                colVal = csvText.Substring(colStart, textPos - colStart)
                '行末のスペースを削除する場合
                colVal = colVal.TrimEnd()
            End If
            'フィールドを追加
            colList.Add(colVal)
            If textPos >= textLen OrElse csvText.Chars(textPos) = ControlChars.Lf Then
                'テキストの終わりか改行の時は、行の終了
                colList.TrimToSize()
                rowList.Add(colList)

                ' The finished list stays in rowList, and a new list sized to this row's field
                ' count collects the next row.
                colList = New ArrayList(colList.Count)
                'テキストの終わりの時は、ループを抜ける
                If textPos >= textLen Then
                    Exit While
                End If
            End If
            '次のフィールドへ
            colStart = textPos + 1
        End While
        'ArrayListのサイズを調整する
        rowList.TrimToSize()
        Return rowList
    End Function

End Class
