' Keeps one shared DataTable that can hold rows for many names, and exposes through Data only the
' rows whose dataName column equals this object's Name.
Imports fenrorex.telmeRa.TSConstants

Public Class RangeData

    Private _name As String
    Private _data As DataTable

    Public Overrides Function ToString() As String
        Return _name
    End Function

    Public Property Name As String
        Get
            Return _name.Replace(".asc", "")
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property


    Public Property Data As DataTable
        Get
            If Name.Equals(String.Empty) Then
                Return Nothing
            End If
            Dim dv As DataView = _data.DefaultView
            ' Single quotes are doubled to escape them in the RowFilter expression, so a Name of
            ' O'Neil filters on dataName = 'O''Neil'. ToTable returns a new table, and the filter
            ' remains set on _data's DefaultView afterwards.
            dv.RowFilter = "dataName = '" & Name.Replace("'", "''") & "'"
            Return dv.ToTable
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
