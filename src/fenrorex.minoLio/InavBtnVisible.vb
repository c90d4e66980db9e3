''' <summary>
''' Holds seven public Boolean flags whose names mirror the Integer fields of InavBtnTag; each
''' starts False until a caller sets it.
''' </summary>
Public Class InavBtnVisible
    Public VisibleBook As Boolean
    Public VisibleRange As Boolean
    Public VisibleVolume As Boolean
    Public VisibleOption As Boolean
    Public VisiblePreview As Boolean
    Public VisibleRange2 As Boolean
    Public VisibleRange3 As Boolean
End Class
