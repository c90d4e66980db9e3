' Pairs a file name with its loaded DataTable; both setters store the value as given, and
' EditedMondaiData inherits this behaviour without adding anything.
Imports fenrorex.telmeRa.TSConstants

Public Class MondaiData
    Private _name As String
    Private _data As DataTable

    Public Overrides Function ToString() As String
        Return _name
    End Function

    Public Property Name As String
        Get
            ' Every ".asc" occurrence is removed, not only a suffix: "sample.asc" reads back as
            ' "sample", while ToString still returns "sample.asc".
            Return _name.Replace(".asc", "")
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property


    Public Property Data As DataTable
        Get
            Return _data
        End Get
        Set(value As DataTable)
            _data = value
        End Set
    End Property

End Class

Public Class EditedMondaiData        '編集用問題ファイルデータ
    Inherits MondaiData

End Class
