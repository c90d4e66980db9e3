' Reads the edition and the install flag from the application settings into one instance.
' GetAppSetting fills both fields and reports whether the edition is one of the four named ones,
' and the properties read those fields back.
Imports fenrorex.telmeRa

Public Class TSAppConfig
    ''' <summary>
    ''' -1 matches none of the four named editions, so EditionName returns an empty string until
    ''' GetAppSetting reads a valid id.
    ''' </summary>
    Private _editionId As TSConstants.Edition.Id = -1   'エディションID
    ''' <summary>
    ''' Per instance; New sets it to False until GetAppSetting runs.
    ''' </summary>
    Private _isInstalled As Boolean              'チェック制御用インストールフラグ

    Public Sub New()
        _isInstalled = False
    End Sub

    Public ReadOnly Property EditionName() As String
        Get
            If _editionId = TSConstants.Edition.Id.英語 Then
                Return CStr(TSConstants.Edition.Name(TSConstants.Edition.Id.英語))
            ElseIf _editionId = TSConstants.Edition.Id.国語社会 Then
                Return CStr(TSConstants.Edition.Name(TSConstants.Edition.Id.国語社会))
            ElseIf _editionId = TSConstants.Edition.Id.NT対応 Then
                Return CStr(TSConstants.Edition.Name(TSConstants.Edition.Id.NT対応))
            ElseIf _editionId = TSConstants.Edition.Id.NT3rd対応 Then
                Return CStr(TSConstants.Edition.Name(TSConstants.Edition.Id.NT3rd対応))

            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property EditionId() As fenrorex.telmeRa.TSConstants.Edition.Id
        Get
            Return _editionId
        End Get
    End Property

    Public ReadOnly Property IsInstalled() As Boolean
        Get
            Return _isInstalled
        End Get
    End Property

    ''' <summary>
    ''' インストールデータをセット
    ''' </summary>
    Public Function GetAppSetting() As Boolean
        Try

            ' Both values are stored before validation, so after a False return EditionId still
            ' holds whatever the settings had, and an exception after the first read leaves
            ' _isInstalled unchanged.
            _editionId = My.Settings.EditionId
            _isInstalled = My.Settings.IsInstalled

            If Not _editionId.Equals(TSConstants.Edition.Id.英語) _
           AndAlso Not _editionId.Equals(TSConstants.Edition.Id.国語社会) _
           AndAlso Not _editionId.Equals(TSConstants.Edition.Id.NT対応) _
           AndAlso Not _editionId.Equals(TSConstants.Edition.Id.NT3rd対応) Then

                Return False

            End If

            Return True

        Catch ex As Exception

            Return False

        End Try
    End Function

End Class
