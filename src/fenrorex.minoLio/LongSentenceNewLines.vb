''' <summary>
''' Holds layout settings for one long string: a line-break flag, a data type code, an optional
''' group name and a dispData index, all as plain settable properties.
''' </summary>
Public Class LongSentenceNewLines


    '--長い文字列について、改行する（改行した場合true)
    Property isNewLine As Boolean

    '--対象が記入欄の○囲み（またはダミー）のとき１を入れる
    Property dataType As Integer

    '--グループ名（ドラッグの際だいたいまとめて行く）
    Property groupName As String

    '--dispDataのIndex数
    Property dispDataIndex As Integer


    'コンストラクタ 
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Fills all four properties at once; pGroupName is optional and falls back to an empty string.
    ''' The parameterless constructor instead leaves every property at its type's default.
    ''' </summary>
    Public Sub New(ByVal pIsNewline As Boolean, ByVal pDataType As Integer, ByVal pdispDataIndex As Integer, Optional ByVal pGroupName As String = "")
        Me.isNewLine = pIsNewline
        Me.dataType = pDataType
        Me.groupName = pGroupName
        Me.dispDataIndex = pdispDataIndex
    End Sub

End Class
