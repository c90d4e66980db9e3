''' <summary>
''' 書籍一覧用データセット（uctlBook）。教材一覧.asc の列と、TSMaterialListLoader が加える installstate。
''' </summary>
Public Class TSDSBookList
    Inherits DataSet

    Private _bookList As DataTable

    Public Sub New()
        Me.DataSetName = "TSDSBookList"
        ' The table is created once here and bookList returns this same instance, so rows added
        ' through it belong to the dataset; installstate is the only Integer column.
        _bookList = Me.Tables.Add("bookList")
        With _bookList.Columns
            .Add("ID", GetType(String))
            .Add("バージョン", GetType(String))
            .Add("目的", GetType(String))
            .Add("名称", GetType(String))
            .Add("略称", GetType(String))
            .Add("installstate", GetType(Integer))
        End With
    End Sub

    ''' <summary>書籍一覧</summary>
    Public ReadOnly Property bookList() As DataTable
        Get
            Return _bookList
        End Get
    End Property
End Class
