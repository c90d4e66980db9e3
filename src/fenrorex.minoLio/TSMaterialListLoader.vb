' Builds a book list for one subject from a data file that may exist in two subject folders: the
' standard folder, read only when the install state is 準備, and the search folder, read whenever
' the file exists there. Each file is read through the Jet text driver, or through
' TSCommon.ReadCSV if that fails. Rows from both files are merged into one table and tagged in an
' installstate column with the run mode they came from. The merged rows are cut down to the
' highest バージョン per ID and returned sorted by 略称.
Option Explicit On 

Imports fenrorex.telmeRa

''' <summary>
''' 試験実行する書籍管理クラス
''' </summary>
Public Class TSMaterialListLoader
	''' <summary>
	''' Subject whose folders are searched; it is fixed at construction.
	''' </summary>
	Private _subjectId As TSConstants.Subject.Id
	Sub New(ByVal subjectId As TSConstants.Subject.Id)
		_subjectId = subjectId
	End Sub
	''' <summary>
	''' データファイルを読み込む
	''' </summary>
	Public Function LoadFiles(ByVal dataName As String) As DataTable
           ' SubjectFolderPath with True gives the search folder and with False the standard
           ' folder for this subject.
           Dim 検索フォルダ As String = TSCommon.SubjectFolderPath(True, _subjectId)
           Dim 標準 As String = TSCommon.SubjectFolderPath(False, _subjectId)
           Dim con As TSSysCondition = TSSysCondition.GetInstance
           Dim dtStandard, dtSchool, dtMain As DataTable
           Dim dtBook As DataTable
           dtSchool = Nothing
           dtStandard = Nothing
           ' The standard file is required only in 準備 mode, and a missing one shows an error and
           ' returns Nothing; in other modes dtStandard stays Nothing.
           If con.インストール状況 = TSConstants.runMode.準備 Then
               dtStandard = New DataTable
               Dim fn As String = System.IO.Path.Combine(標準, dataName)
               If System.IO.File.Exists(fn) Then
                   dtStandard = LoadData(標準, dataName)
               Else
                   MsgBoxErr("書籍一覧の読込に失敗しました。書籍一覧が存在しません。")
                   Return Nothing
               End If
           End If
           Dim fn2 As String = System.IO.Path.Combine(検索フォルダ, dataName)
           If System.IO.File.Exists(fn2) Then
               dtSchool = New DataTable
               dtSchool = LoadData(検索フォルダ, dataName)
           End If
           dtBook = New DataTable
           ' The merged schema comes from the standard table when present, otherwise from the
           ' search folder's table; with neither file the method returns Nothing.
           If dtStandard Is Nothing Then
               If dtSchool Is Nothing Then
                   Return Nothing
               End If

               dtBook = dtSchool.Clone
           Else
               dtBook = dtStandard.Clone
           End If
           ' Added after cloning, so it follows the cloned columns; dataCopy writes it by index 5.
           dtBook.Columns.Add("installstate", Type.GetType("System.Int32"))
           If dtStandard IsNot Nothing Then
               ' 標準が読み込まれていれば、データをコピー
               Me.dataCopy(TSConstants.runMode.準備, dtStandard, dtBook)
           End If
           If dtSchool IsNot Nothing Then
               ' 学校が読み込まれていれば、データをコピー
               Me.dataCopy(TSConstants.runMode.運用, dtSchool, dtBook)
           End If

           dtMain = New DataTable
           dtMain = dtBook.Clone
           Dim dvTemp As DataView = dtBook.DefaultView
           dvTemp.RowFilter = ""
           ' ID ascending with バージョン descending puts each ID's newest row first, so the loop
           ' imports only the first row of each ID. Example: rows (3,1,準備), (3,2,運用), (5,1,準備)
           ' give (3,2) and (5,1).
           dvTemp.Sort = "ID ASC,バージョン DESC"
           Dim book As String = String.Empty
           Dim temp As String = String.Empty
           Console.WriteLine("書籍一覧の読込")
           For index As Integer = 0 To dvTemp.Count - 1
               book = dvTemp(index).Item("ID")
               Console.WriteLine(dvTemp(index).Item("ID") & "," & dvTemp(index).Item("バージョン") & "," & dvTemp(index).Item("installstate"))
               If temp.Equals(book) = False Then
                   dtMain.ImportRow(dvTemp(index).Row)
                   temp = book
               End If
           Next
           Dim dv_ As DataView = dtMain.DefaultView
           ' ToTable copies the rows in 略称 order into a new table.
           dv_.Sort = "略称"
           Return dv_.ToTable
       End Function

       Private Function LoadData(ByVal dataPath As String, ByVal dataName As String) As DataTable
           Dim cn As System.Data.OleDb.OleDbConnection = Nothing
           Dim cmd As OleDb.OleDbCommand

           Dim dtl As New DataTable
           Dim sql As New System.Text.StringBuilder
           ' Any ] is removed from the file name so it cannot end the bracketed table name early;
           ' order by 1, 2 sorts on the file's first two columns.
           sql.AppendLine(" SELECT * FROM [" & Replace(dataName, "]", "") & "] order by 1, 2")
           Try
               Try
               cn = New System.Data.OleDb.OleDbConnection
               ' The Jet text driver treats the folder as the database and each delimited file as
               ' a table, taking the first line as headers.
               cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dataPath & "\;Extended Properties=""Text;HDR=YES;Read-only=TRUE;FMT=Delimited"""
               cmd = cn.CreateCommand
                   cmd.CommandText = sql.ToString
                   cn.Open()
                   Dim adp As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmd)
                   adp.Fill(dtl)
               Catch ex As System.Exception
                   Try
                       ' Fallback when the Jet read fails; only the five named columns are carried
                       ' over.
                       Dim dtCSV As DataTable = TSCommon.ReadCSV(dataPath, dataName)
                       Dim dvCSV As DataView
                       Dim dtWork As New DataTable
                       ' 書籍を新規作成する
                       dtWork.Clear()
                       dtWork.Columns.Add("ID", GetType(Integer))
                       dtWork.Columns.Add("バージョン", GetType(Integer))
                       dtWork.Columns.Add("目的", GetType(String))
                       dtWork.Columns.Add("名称", GetType(String))
                       ' CSV values must convert to these column types, otherwise assigning them
                       ' throws and the error reaches the caller.
                       dtWork.Columns.Add("略称", GetType(Integer))
                       ' データ移行
                       For Each drCSV As DataRow In dtCSV.Rows
                           Dim drWork As DataRow
                           drWork = dtWork.NewRow()
                           drWork.Item(0) = drCSV.Item("ID")
                           drWork.Item(1) = drCSV.Item("バージョン")
                           drWork.Item(2) = drCSV.Item("目的")
                           drWork.Item(3) = drCSV.Item("名称")
                           drWork.Item(4) = drCSV.Item("略称")
                           dtWork.Rows.Add(drWork)
                       Next
                       dvCSV = dtWork.DefaultView
                       ' Unlike the Jet query, this path sorts by 略称 first.
                       dvCSV.Sort = " 略称 ASC,ID ASC,バージョン DESC "
                       dtl = dvCSV.ToTable
                   Catch eff As System.Exception
                       Throw eff
                   End Try
               Finally
                   ' The null-conditional calls skip objects that were never created when the
                   ' failure came before them.
                   cn?.Close()
                   cmd?.Dispose()
                   cn?.Dispose()
               End Try

           Catch ex As System.Exception
               Throw ex
           End Try
           Console.WriteLine("読み取り成功！  " & dataName)
           Return dtl
       End Function

	''' <summary>
	''' Appends each source row to dtTo by position, so dtTo's first five columns must be ID, バージョン,
	''' 目的, 名称, 略称 in that order and column 5 must be installstate, which receives mode.
	''' </summary>
	Private Sub dataCopy(ByVal mode As TSConstants.runMode, ByRef dtFrom As DataTable, ByRef dtTo As DataTable)
		Dim dr As DataRow, drD As DataRow
		For Each drD In dtFrom.Rows
			dr = dtTo.NewRow
			dr.Item(0) = drD.Item("ID")
			dr.Item(1) = drD.Item("バージョン")
			dr.Item(2) = drD.Item("目的")
			dr.Item(3) = drD.Item("名称")
			dr.Item(4) = drD.Item("略称")
			dr.Item(5) = mode
			dtTo.Rows.Add(dr)
		Next
	End Sub
End Class
