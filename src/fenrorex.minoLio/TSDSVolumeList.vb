''' <summary>
''' 出題数一覧用データセット（uctlEasy、uctlVolumeQuestionCount）。
''' DTMONDAI は列位置で値が設定されるため、列の並びを変えないこと。
''' DTMONDAI の各行から、問題形式・章・節・項の名称をリレーションで引く。
''' </summary>
Public Class TSDSVolumeList
    Inherits DataSet

    Public Sub New()
        Me.DataSetName = "TSDSVolumeList"

        Dim mondai As DataTable = Me.Tables.Add("DTMONDAI")
        With mondai.Columns
            .Add("章番号", GetType(Integer))         '0
            .Add("節番号", GetType(Integer))         '1
            .Add("項番号", GetType(Integer))         '2
            .Add("問題形式", GetType(Integer))       '3
            .Add("章名", GetType(String))            '4 表示用
            .Add("節名", GetType(String))            '5 表示用
            .Add("項名", GetType(String))            '6 表示用
            .Add("設問順", GetType(String))          '7 表示用
            .Add("設問形式", GetType(String))        '8 表示用
            For i As Integer = 1 To 8
                .Add("絞込条件" & i, GetType(Integer)) '9-16
            Next
            .Add("代表1", GetType(String))           '17
            .Add("count", GetType(Integer))          '18 出題可能数
            .Add("出題数", GetType(Integer))         '19
        End With

        ' 番号 is matched against DTMONDAI.問題形式 by the first relation below.
        Dim keisiki As DataTable = Me.Tables.Add("DTKEISIKI")
        keisiki.Columns.Add("番号", GetType(Integer))
        keisiki.Columns.Add("名前", GetType(String))

        Dim chapter As DataTable = addIndexTable("DTCHAPTER")
        Dim section As DataTable = addIndexTable("DTSECTION")
        Dim paragraph As DataTable = addIndexTable("DTPARAGRAPH")

        ' 親（DTMONDAI）の列は一意でないため、制約は作らない
        Me.Relations.Add("DTMONDAI_DTKEISIKI", mondai.Columns("問題形式"), keisiki.Columns("番号"), False)
        ' keys(mondai, 1) is {章番号}, so chapter names match on the chapter alone, sections on
        ' chapter and section, and paragraphs on all three; for a row (2, 3, 1) the section match
        ' is 章番号 2 and 節番号 3.
        Me.Relations.Add("DTMONDAI_DTCHAPTER", keys(mondai, 1), keys(chapter, 1), False)
        ' Because DTMONDAI is the parent side, a question row finds its names through
        ' GetChildRows, not GetParentRow.
        Me.Relations.Add("DTMONDAI_DTSECTION", keys(mondai, 2), keys(section, 2), False)
        Me.Relations.Add("DTMONDAI_DTPARAGRAPH", keys(mondai, 3), keys(paragraph, 3), False)
    End Sub

    ''' <summary>
    ''' The three name tables share the same four columns, so index rows can be loaded into any of
    ''' them.
    ''' </summary>
    Private Function addIndexTable(ByVal tableName As String) As DataTable
        Dim dt As DataTable = Me.Tables.Add(tableName)
        dt.Columns.Add("章番号", GetType(Integer))
        dt.Columns.Add("節番号", GetType(Integer))
        dt.Columns.Add("項番号", GetType(Integer))
        dt.Columns.Add("表示内容", GetType(String))
        Return dt
    End Function

    ''' <summary>章番号から数えて count 個のキー列</summary>
    Private Function keys(ByVal dt As DataTable, ByVal count As Integer) As DataColumn()
        ' count must be 1 to 3: keys(dt, 2) gives {章番号, 節番号}, and 4 would run past the names
        ' array.
        Dim names() As String = {"章番号", "節番号", "項番号"}
        Dim cols(count - 1) As DataColumn
        For i As Integer = 0 To count - 1
            cols(i) = dt.Columns(names(i))
        Next
        Return cols
    End Function
End Class
