' Keeps process-wide system information in one Hashtable behind a singleton, so every caller of
' GetInstance reads and writes the same entries. The default Item property gives free access by
' any key, while the typed properties below wrap fixed string keys and convert the stored Object
' back to their declared type. Reading an unset key yields Nothing, which the typed getters turn
' into the type's default value. Remove, RemoveAll and Keys work directly on the same table.
Imports fenrorex.telmeRa.TSConstants
''' <summary>
''' mini-test/単語テストシステム情報
''' </summary>
Public Class TSSysCondition
    'システム情報ディクショナリー
    Private _holder As System.Collections.IDictionary = New Hashtable

    'シングルトンのためのテンプレート
    Private Shared ReadOnly _instance As New TSSysCondition

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function GetInstance() As TSSysCondition
        ' The private constructor means this field holds the only instance, created when the type
        ' is first used.
        Return _instance
    End Function

    ''' <summary>
    ''' システム情報のGetter/Setter
    ''' </summary>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal key) As Object
        Get
            ' Hashtable returns Nothing for an absent key instead of throwing, so an unset entry
            ' reads as Nothing.
            Return _holder.Item(key)
        End Get
        Set(ByVal value As Object)
            ' The existing entry is removed before the indexer assignment, so the net effect of a
            ' set is always replacing any earlier value for the key.
            If _holder.Contains(key) Then
                _holder.Remove(key)
            End If
            _holder.Item(key) = value
        End Set
    End Property

    ''' <summary>
    ''' システム情報から指定されたキーを削除します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal key As String)
        ' Removing a key that is not present leaves the table unchanged without raising an error.
        _holder.Remove(key)
    End Sub

    ''' <summary>
    ''' システム情報を削除します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RemoveAll()
        _holder.Clear()
    End Sub

    ''' <summary>
    ''' キーの一覧を返します。
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Keys As Collections.ICollection
        Get
            ' Returns the table's live key collection, so it reflects later changes, and changing
            ' the table while enumerating it throws.
            Return _holder.Keys
        End Get
    End Property

#Region "エディション"

    ''' <summary>
    ''' エディション
    ''' </summary>
    ''' <remarks></remarks>
    Private Const editionKey As String = "エディション"
    Public Property エディション() As Edition.Id
        Get
            ' Before the key has been set this reads Nothing, which converts to the enum value 0.
            Return _holder.Item(editionKey)
        End Get
        Set(value As Edition.Id)
            ' Goes through Item so the remove-then-set logic applies to typed writes as well.
            Me.Item(editionKey) = value
        End Set
    End Property

#End Region

#Region "インストール状況"

    ''' <summary>
    ''' インストール状況
    ''' </summary>
    ''' <remarks></remarks>
    Private Const install As String = "インストール状況"
    Public Property インストール状況() As runMode
        Get
            ' An unset install state converts from Nothing to the enum value 0.
            Return _holder.Item(install)
        End Get
        Set(value As runMode)
            Me.Item(install) = value
        End Set
    End Property

#End Region

#Region "外字インストール済"

    ''' <summary>
    ''' 外字インストール済
    ''' </summary>
    ''' <remarks></remarks>
    Private Const gaijiInstalled As String = "外字インストール済"
    Public Property 外字インストール済() As Boolean
        Get
            ' An unset entry converts from Nothing to False.
            Return _holder.Item(gaijiInstalled)
        End Get
        Set(value As Boolean)
        End Set
    End Property

#End Region

End Class
