' Loads the three tables of a question set, 目次, 問題対応表 and 問題, from a folder fixed at construction
' into a typed TSDSMokuji data set. LoadData reads each file, first trying the Jet OLE DB text
' driver. If that throws, LoadData falls back to TSCommon.ReadCSV, types the first column as an
' integer and sorts by it. A missing file makes LoadFiles return Nothing, while a failure in both
' readers reaches the caller as an exception.
Imports System.Data
Imports System.Data.OleDb
Imports System.Text
Imports System.IO
Imports fenrorex.telmeRa.TSConstants
Imports System.Windows.Forms

Public Class TSZTestLoader
    Private _QuestionFolderPath As String = String.Empty

    ''' <summary>
    ''' The folder path is resolved once here, and every later LoadData call reads from it.
    ''' </summary>
    Sub New(ByVal isInstalled As Boolean, ByVal subjectId As Subject.Id, ByVal bookCd As String, ByVal bookVersion As String, ByVal testType As TestType.Id)
        'フォルダパスを取得
        _QuestionFolderPath = TSCommon.QuestionFolderPath(isInstalled, subjectId, bookCd, bookVersion, testType)
    End Sub

    ''' <summary>
    ''' CSVの目次・問題・問題対応表をDataSetに読み込む
    ''' </summary>
    ''' <returns>TSDSMokuji(DataSet)</returns>
    ''' <remarks></remarks>
    Public Function LoadFiles() As TSDSMokuji

        Dim ds As New TSDSMokuji
        Dim dt目次 As DataTable = ds.Tables("目次")
        Dim dt問題対応表 As DataTable = ds.Tables("問題対応表")
        Dim dt問題 As DataTable = ds.Tables("問題")
        Dim dt As DataTable

        '目次の読込み
        dt = LoadData("目次")
        ' Any missing file stops the whole load with Nothing, and tables already filled are
        ' dropped along with the data set.
        If dt Is Nothing Then
            Return Nothing
        End If

        ' The table of contents is sorted by 番号 before it is imported into the typed table. The
        ' other two tables keep file order because their sort strings are empty.
        Dim dv目次 As DataView = dt.Copy().DefaultView
        dv目次.RowFilter = ""
        dv目次.Sort = "番号"
        For i As Integer = 0 To dv目次.Count - 1
            dt目次.ImportRow(dv目次(i).Row)
        Next

        '問題対応表の読込み
        dt = LoadData("問題対応表")
        If dt Is Nothing Then
            Return Nothing
        End If

        Dim dv問題対応表 As DataView = dt.Copy().DefaultView
        dv問題対応表.RowFilter = ""
        dv問題対応表.Sort = ""
        For i As Integer = 0 To dv問題対応表.Count - 1
            dt問題対応表.ImportRow(dv問題対応表(i).Row)
        Next

        '問題データの読込み
        dt = LoadData("問題")
        If dt Is Nothing Then
            Return Nothing
        End If

        Dim dv問題 As DataView = dt.Copy().DefaultView
        dv問題.RowFilter = ""
        dv問題.Sort = ""
        For i As Integer = 0 To dv問題.Count - 1
            dt問題.ImportRow(dv問題(i).Row)
        Next

        Return ds
    End Function

    Private Function LoadData(ByVal dataFileName As String) As DataTable
        Dim cn As System.Data.OleDb.OleDbConnection = Nothing
        Dim cm As System.Data.OleDb.OleDbCommand
        Dim data As New DataTable
        Dim filename As String
        Dim sql As New StringBuilder

        '対象ファイルの存在チェック
        filename = dataFileName & ".asc"
        ' A missing file returns Nothing instead of throwing, and LoadFiles relies on this to stop
        ' early.
        If Not File.Exists(Path.Combine(_QuestionFolderPath, filename)) Then
            Console.WriteLine("ファイルなし:" & _QuestionFolderPath & "\" & filename)
            Return Nothing
        End If

        'CSVファイル読み込み用SQL作成
        sql.AppendLine(" SELECT * FROM ").Append(filename)

        Try
            Try
            '接続文字列
            cn = New System.Data.OleDb.OleDbConnection
            ' With the text driver, the folder is the data source and the file name is the table
            ' in the SELECT. HDR=YES takes the first line as the column names.
            cn.ConnectionString = _
                "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                "Data Source=" & _QuestionFolderPath & "\;" & _
                "Extended Properties=""Text;HDR=YES;Read-only=TRUE;FMT=Delimited"""

            cm = cn.CreateCommand

                cm.CommandText = sql.ToString()

                cn.Open()
                'データアダプタにコマンドを設定
                Dim da As New OleDbDataAdapter(cm)

                da.Fill(data)

            Catch ex As Exception
                'OLEDB非対応のPC用
                Try
                    ' Any exception from the OLE DB path ends up here, and the same file is read
                    ' again with TSCommon.ReadCSV.
                    data = TSCommon.ReadCSV(_QuestionFolderPath, filename)

                    Dim newDt As New DataTable
                    Dim isColumn As Boolean = True
                    Dim firstColumName As String = String.Empty
                    For Each col As DataColumn In data.Columns
                        'エクセル側でソートをII、III、設定をした時にCSVの一番上のレコードが遷移後単一帳票での
                        '設定で出力されてしまうので、数字を基点に並び変える
                        If isColumn Then
                            ' The first column is typed Int32 so the sort below is numeric. For
                            ' example, values 10, 2 and 1 come out as 1, 2, 10 instead of the text
                            ' order 1, 10, 2. All other columns stay strings.
                            newDt.Columns.Add(col.ColumnName, Type.GetType("System.Int32"))
                            firstColumName = col.ColumnName
                            isColumn = False
                        Else
                            newDt.Columns.Add(col.ColumnName, Type.GetType("System.String"))
                        End If

                    Next

                    For Each row As DataRow In data.Rows
                        newDt.ImportRow(row)
                    Next
                    Dim dv As DataView

                    dv = newDt.DefaultView
                    ' ToTable copies the view, so the returned table is physically in ascending
                    ' first-column order and not just sorted through a view.
                    dv.Sort = " " & firstColumName & " " & "ASC "
                    data = dv.ToTable()
                Catch ex2 As Exception
                    Throw ex2
                End Try
            Finally
                ' The Finally block runs on both paths, so a connection opened before the OLE DB
                ' read failed is still closed, and the null checks cover a failure before the
                ' objects existed.
                cn?.Close()
                cm?.Dispose()
                cn?.Dispose()
            End Try
        Catch ex As Exception
            ' Errors from the fallback reader are rethrown, and LoadFiles does not catch them, so
            ' a file that neither reader can parse fails the whole load.
            Throw ex
        End Try

        Console.WriteLine("読み取り成功！  " & dataFileName)
        Return data
    End Function


End Class
