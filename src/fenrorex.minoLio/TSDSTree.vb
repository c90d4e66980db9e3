''' <summary>
''' 目次ツリー用データセット（uctlRangeTree）。章・節・項の各テーブルと、章_節・節_項のリレーション。
''' 各テーブルには目次データの行がそのまま取り込まれる（章：(c,0,0)、節：(c,s,0)、項：(c,s,p)）。
''' </summary>
Public Class TSDSTree
    Inherits DataSet

    Public Sub New()
        Me.DataSetName = "TSDSTree"
        Dim chapter As DataTable = addTable("章")
        Dim section As DataTable = addTable("節")
        Dim paragraph As DataTable = addTable("項")

        ' No constraints are created, so a chapter number may repeat; a paragraph row (2, 3, 1)
        ' relates to section rows with 章番号 2 and 節番号 3, and a section row (2, 3, 0) to chapter
        ' rows with 章番号 2.
        Me.Relations.Add("章_節", chapter.Columns("章番号"), section.Columns("章番号"), False)
        Me.Relations.Add("節_項", _
                         New DataColumn() {section.Columns("章番号"), section.Columns("節番号")}, _
                         New DataColumn() {paragraph.Columns("章番号"), paragraph.Columns("節番号")}, False)
    End Sub

    Private Function addTable(ByVal tableName As String) As DataTable
        Dim dt As DataTable = Me.Tables.Add(tableName)
        dt.Columns.Add("章番号", GetType(Integer))
        dt.Columns.Add("節番号", GetType(Integer))
        dt.Columns.Add("項番号", GetType(Integer))
        dt.Columns.Add("表示内容", GetType(String))
        Return dt
    End Function
End Class
