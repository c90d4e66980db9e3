Imports System.Runtime.InteropServices

' Stands in for the Word automation server (ProgID Word.Application) that output and print drive
' by CreateObject: only the members frmOutputDialog.ProcWord calls.

<ComVisible(True), ProgId("Word.Application")>
Public Class WordApplication

    Public Property Visible As Boolean
    Public ReadOnly Property Documents As New WordDocuments

    Public Sub Quit(Optional ByVal SaveChanges As Integer = 0)
        Documents.Opened.Clear()
    End Sub

End Class

Public Class WordDocuments

    Friend ReadOnly Opened As New List(Of WordDocument)

    Public Function Open(ByVal FileName As String) As WordDocument
        Dim doc As New WordDocument(FileName, Opened)
        Opened.Add(doc)
        Return doc
    End Function

End Class

Public Class WordDocument

    Private ReadOnly _document As StandInDocument
    Private ReadOnly _opened As List(Of WordDocument)

    Friend Sub New(ByVal fileName As String, ByVal opened As List(Of WordDocument))
        _document = New StandInDocument(fileName)
        _opened = opened
    End Sub

    Public ReadOnly Property Paragraphs As New WordParagraphs
    Public Property FileFormat As Integer

    ''' <summary>
    ''' Writes the opened bytes unchanged and only records FileFormat, whereas Word saves in the
    ''' format FileFormat names.
    ''' </summary>
    Public Sub SaveAs(ByVal FileName As String, Optional ByVal FileFormat As Integer = 0)
        _document.Save(FileName)
        Me.FileFormat = FileFormat
    End Sub

    ''' <summary>
    ''' Background is ignored: printing ends before this returns, unlike Word's background printing.
    ''' </summary>
    Public Sub PrintOut(Optional ByVal Background As Boolean = True)
        _document.Print()
    End Sub

    Public Sub Close()
        _opened.Remove(Me)
    End Sub

End Class

Public Class WordParagraphs

    Public Property LineSpacingRule As Integer
    Public Property LineSpacing As Single

End Class
