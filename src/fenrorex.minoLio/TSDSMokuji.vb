''' <summary>
''' 既成データ・本文データ一覧用データセット（TSZTestLoader、uctlRange2）。
''' 目次.asc（番号, 階層1）、問題対応表.asc（番号, ファイル名）、問題.asc（番号, ファイル名, 階層1）を取り込む。
''' 目次_問題対応表：目次.番号 → 問題対応表.番号（その目次に載せるファイル）
''' 問題対応表_問題：問題対応表.ファイル名 → 問題.ファイル名（ファイルの表示名）
''' </summary>
Public Class TSDSMokuji
    Inherits DataSet

    Public Sub New()
        Me.DataSetName = "TSDSMokuji"

        Dim mokuji As DataTable = Me.Tables.Add("目次")
        mokuji.Columns.Add("番号", GetType(Integer))
        mokuji.Columns.Add("階層1", GetType(String))

        Dim taiou As DataTable = Me.Tables.Add("問題対応表")
        taiou.Columns.Add("番号", GetType(Integer))
        taiou.Columns.Add("ファイル名", GetType(String))

        Dim mondai As DataTable = Me.Tables.Add("問題")
        mondai.Columns.Add("番号", GetType(Integer))
        mondai.Columns.Add("ファイル名", GetType(String))
        mondai.Columns.Add("階層1", GetType(String))

        ' Both relations are added with createConstraints False, so no unique key is required on
        ' 目次.番号 or 問題対応表.ファイル名 and no foreign-key check runs; duplicate parent values are allowed,
        ' and child rows without a parent are kept.
        Me.Relations.Add("目次_問題対応表", mokuji.Columns("番号"), taiou.Columns("番号"), False)
        Me.Relations.Add("問題対応表_問題", taiou.Columns("ファイル名"), mondai.Columns("ファイル名"), False)
    End Sub
End Class
