''' <summary>
''' Bundles seven public Integer fields, one per named button, with no logic of its own; each starts
''' at zero until a caller sets it.
''' </summary>
Public Class InavBtnTag
    Public TagBook As Integer
    Public TagRange As Integer
    Public TagVolume As Integer
    Public TagOption As Integer
    Public TagPreview As Integer
    Public TagRange2 As Integer
    Public TagRange3 As Integer
End Class
