''' <summary>
''' Holds a book code, book version and test object, all starting as empty strings.
''' </summary>
Public Class TSBookHistData
    Public BookCd As String
    Public BookVersion As String
    Public TestObject As String

    'Constructor
    Public Sub New()
        BookCd = String.Empty
        BookVersion = String.Empty
        TestObject = String.Empty
    End Sub

End Class
