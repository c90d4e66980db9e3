' Holds a name and its DataTable; unlike the other name and data holders, Name comes back exactly
' as set, with no ".asc" removed.
Imports fenrorex.telmeRa.TSConstants

Public Class TreeData
    Private _name As String
    Private _data As DataTable

    Public Overrides Function ToString() As String
        Return _name
    End Function

    Public Property Name As String
        Get
            Return _name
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

    ''' <summary>
    ''' The members index, chapter, section, paragraph and name take the default values 0 through 4.
    ''' </summary>
    Public Enum Columns
        index
        chapter
        section
        paragraph
        name
    End Enum
End Class
