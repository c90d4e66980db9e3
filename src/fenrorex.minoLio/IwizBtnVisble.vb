''' <summary>
''' Holds seven public Boolean flags, one per named button, with no logic; all start False until
''' callers set them.
''' </summary>
Public Class IwizBtnVisble
    Public VisibleReturn As Boolean
    Public VisibleNext As Boolean
    Public VisibleOpen As Boolean
    Public VisibleMake As Boolean
    Public VisibleEasy As Boolean
    Public VisibleDetail As Boolean
    Public visibleCopy As Boolean
End Class
