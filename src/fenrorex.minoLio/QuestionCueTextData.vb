' Holds a file name and its DataTable, with a Columns enum whose members index, name and default
' take the default values 0, 1 and 2.
Imports fenrorex.telmeRa.TSConstants

Public Class QuestionCueTextData
    Private _name As String
    Private _data As DataTable

    Public Overrides Function ToString() As String
        Return _name
    End Function

    Public Property Name As String
        Get
            ' Strips every ".asc" occurrence from the stored name; ToString keeps the raw name
            ' with its extension.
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

    Public Enum Columns
        index
        name
        [default]
    End Enum
End Class
