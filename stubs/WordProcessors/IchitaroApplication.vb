Imports System.Runtime.InteropServices

' Stands in for the Ichitaro automation server (ProgID JXW.Application) that IchitaroLib drives by
' CreateObject: only the members frmOutputDialog.ProcIchitaro reaches through IchitaroLib.

<ComVisible(True), ProgId("JXW.Application")>
Public Class IchitaroApplication

    Public Property Visible As Boolean
    Public ReadOnly Property Documents As IchitaroDocuments
    Public ReadOnly Property TaroLibrary As TaroLibrary
    Public Property ActiveDocument As IchitaroDocument

    Public Sub New()
        Documents = New IchitaroDocuments(Me)
        TaroLibrary = New TaroLibrary(Me)
    End Sub

    Public Sub Quit()
        ActiveDocument = Nothing
    End Sub

End Class

Public Class IchitaroDocuments

    Private ReadOnly _app As IchitaroApplication

    Friend Sub New(ByVal app As IchitaroApplication)
        _app = app
    End Sub

    Public Function Open(ByVal fileName As String) As IchitaroDocument
        _app.ActiveDocument = New IchitaroDocument(fileName, _app)
        Return _app.ActiveDocument
    End Function

End Class

Public Class IchitaroDocument

    Friend ReadOnly Document As StandInDocument
    Private ReadOnly _app As IchitaroApplication

    Friend Sub New(ByVal fileName As String, ByVal app As IchitaroApplication)
        Document = New StandInDocument(fileName)
        _app = app
    End Sub

    ' 書式（用紙・ページ番号・余白・段組）と、選択範囲に掛けた文字間隔・行間
    Public Property Paper As String
    Public Property PageNumberPosition As Integer
    Public Property PageNumberMargin As Integer
    Public Property Margins As Integer()
    Public Property MarginUnit As Integer
    Public Property Columns As Integer = 1
    Public Property CharacterSpace As Single
    Public Property LineSpacing As Single
    Public Property FileTypeName As String
    Public Property TextCodeSetName As String

    Public Sub SaveAs(ByVal fileName As String, ByVal title As String, ByVal passWord As String, ByVal keyWord As String,
                      ByVal fileTypeName As String, ByVal textCodeSetName As String,
                      ByVal fast As Boolean, ByVal [readOnly] As Boolean, ByVal linkItemNumber As Integer)
        Document.Save(fileName)
        Me.FileTypeName = fileTypeName
        Me.TextCodeSetName = textCodeSetName
    End Sub

    Public Sub Close()
        If _app.ActiveDocument Is Me Then _app.ActiveDocument = Nothing
    End Sub

End Class

''' <summary>
''' The DocumentStyle* calls keep their values until SetDocumentStyle puts them on the active
''' document; CharacterSpace and LineSpacing apply to the document while it is selected.
''' </summary>
Public Class TaroLibrary

    Private ReadOnly _app As IchitaroApplication
    Private _paper As String
    Private _pageNumberPosition As Integer
    Private _pageNumberMargin As Integer
    Private _margins As Integer()
    Private _marginUnit As Integer
    Private _selected As Boolean

    Friend Sub New(ByVal app As IchitaroApplication)
        _app = app
    End Sub

    Public Sub DocumentStylePaper(ByVal name As String)
        _paper = name
    End Sub

    Public Sub DocumentStylePage(ByVal pos As Integer, ByVal margin As Integer, ByVal unit As Integer)
        _pageNumberPosition = pos
        _pageNumberMargin = margin
    End Sub

    Public Sub DocumentStyleMargin(ByVal top As Integer, ByVal bottom As Integer, ByVal left As Integer, ByVal right As Integer, ByVal unit As Integer)
        _margins = New Integer() {top, bottom, left, right}
        _marginUnit = unit
    End Sub

    Public Sub SetDocumentStyle()
        With _app.ActiveDocument
            .Paper = _paper
            .PageNumberPosition = _pageNumberPosition
            .PageNumberMargin = _pageNumberMargin
            .Margins = _margins
            .MarginUnit = _marginUnit
        End With
    End Sub

    Public Sub Columns(ByVal count As Integer)
        _app.ActiveDocument.Columns = count
    End Sub

    Public Sub SelectAll(ByVal unit As Integer)
        _selected = True
    End Sub

    Public Sub CancelSelectRange()
        _selected = False
    End Sub

    Public Sub CharacterSpace(ByVal mode As Integer, ByVal space As Single, ByVal unit As Integer)
        If _selected Then _app.ActiveDocument.CharacterSpace = space
    End Sub

    Public Sub LineSpacing(ByVal type As Integer, ByVal size As Single, ByVal basis As Integer)
        If _selected Then _app.ActiveDocument.LineSpacing = size
    End Sub

    Public Sub PrintDocument()
        _app.ActiveDocument.Document.Print()
    End Sub

End Class
