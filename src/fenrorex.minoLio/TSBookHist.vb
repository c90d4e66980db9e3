' Keeps, in one shared instance, a history record per subject and a subject choice per edition.
' GetInstance returns that instance, and Clear must run before any record accessor, because it
' allocates the record array and reads the current edition from TSSysCondition; until then _holder
' is Nothing. The current-edition property routes reads and writes to one of four edition fields,
' while the explicit edition properties bypass that routing. The indexer and the named record
' properties map subjects onto fixed slots of the same array.
Imports fenrorex.telmeRa

Public Class TSBookHist

    ''' <summary>
    ''' Slots 1 to 5 hold records; Clear leaves slot 0 empty.
    ''' </summary>
    Private _holder() As TSBookHistData
    ''' <summary>
    ''' Captured only in Clear, so a later edition change is not seen until Clear runs again.
    ''' </summary>
    Private _currentEditionId As TSConstants.Edition.Id
    Private _editionEng As TSConstants.Edition.Id           'エディション別に直近使用した教材を保持する(英語)
    Private _editionJpnSoc As TSConstants.Edition.Id        'エディション別に直近使用した教材を保持する(国語社会)
    Private _editionNt As TSConstants.Edition.Id            'エディション別に直近使用した教材を保持する(NT1対応)
    Private _editionNt3rd As TSConstants.Edition.Id         'エディション別に直近使用した教材を保持する(NT3rd対応)

    'シングルトンインスタンス
    Private Shared ReadOnly _instance As New TSBookHist

    'コンストラクタ
    Private Sub New()
    End Sub
    Public Shared Function GetInstance() As TSBookHist
        Return _instance
    End Function

    ''' <summary>
    ''' クラスの保持する情報初期化
    ''' </summary>
    Public Sub Clear()
        ' ReDim discards all earlier records and makes six slots, 0 to 5, of which 1 to 5 get
        ' fresh empty records.
        ReDim _holder(5)
        _holder(1) = New TSBookHistData '英語
        _holder(2) = New TSBookHistData '国社
        _holder(3) = New TSBookHistData '社会
        _holder(4) = New TSBookHistData 'NT対応
        _holder(5) = New TSBookHistData 'NT3rd対応
        ' All four edition choices reset to 0, the same value the getter returns for an unknown
        ' edition.
        _editionEng = CType(0, TSConstants.Edition.Id)      '英語エディション
        _editionJpnSoc = CType(0, TSConstants.Edition.Id)   '国語社会検定版
        _editionNt = CType(0, TSConstants.Edition.Id)       'NT対応
        _editionNt3rd = CType(0, TSConstants.Edition.Id)    'NT3rd対応

        Dim SysCond As TSSysCondition = TSSysCondition.GetInstance()
        _currentEditionId = SysCond.エディション
    End Sub

    'Propaty(クラスで保持している値へのアクセッサ)
    '①現在のエディションにより使い分ける場合-------------------------------------------
    Public Property エディション別教科() As TSConstants.Subject.Id
        Get
            ' Picks the field by the edition captured in Clear, not by any edition passed in.
            Select Case _currentEditionId
                Case TSConstants.Edition.Id.英語
                    Return _editionEng
                Case TSConstants.Edition.Id.国語社会
                    Return _editionJpnSoc
                Case TSConstants.Edition.Id.NT対応
                    Return _editionNt
                Case TSConstants.Edition.Id.NT3rd対応
                    Return _editionNt3rd
                Case Else
                    Return CType(0, TSConstants.Subject.Id)
            End Select
        End Get
        Set(ByVal value As TSConstants.Subject.Id)
            Select Case _currentEditionId
                Case TSConstants.Edition.Id.英語
                    _editionEng = value
                Case TSConstants.Edition.Id.国語社会
                    _editionJpnSoc = value
                Case TSConstants.Edition.Id.NT対応
                    _editionNt = value
                Case TSConstants.Edition.Id.NT3rd対応
                    _editionNt3rd = value
                Case Else
                    _editionJpnSoc = CType(0, TSConstants.Subject.Id)
            End Select
        End Set
    End Property

    '②各エディションにより個別に持つ場合----------------------------------------------
    Public Property エディション別教科英語() As TSConstants.Subject.Id
        Get
            Return _editionEng
        End Get
        Set(ByVal value As TSConstants.Subject.Id)
            _editionEng = value
        End Set
    End Property
    Public Property エディション別教科国社() As TSConstants.Subject.Id
        Get
            Return _editionJpnSoc
        End Get
        Set(ByVal value As TSConstants.Subject.Id)
            _editionJpnSoc = value
        End Set
    End Property
    Public Property エディション別教科NT対応() As TSConstants.Subject.Id
        Get
            Return _editionNt
        End Get
        Set(ByVal Value As TSConstants.Subject.Id)
            _editionNt = Value
        End Set
    End Property
    Public Property エディション別教科NT3rd対応() As TSConstants.Subject.Id
        Get
            Return _editionNt3rd
        End Get
        Set(ByVal Value As TSConstants.Subject.Id)
            _editionNt3rd = Value
        End Set
    End Property

    ''' <summary>
    ''' Subjects map to slots as 英語 1, 国語 2, 社会 3, NT対応 4, NT3rd対応 5; any other subject reads as
    ''' Nothing and a write is ignored, and the named properties below use the same slots, so both
    ''' views share records.
    ''' </summary>
    Default Public Property CurrentSubjectData(ByVal currentSubject As TSConstants.Subject.Id) As TSBookHistData
        Get
            Select Case currentSubject
                Case TSConstants.Subject.Id.英語
                    Return _holder(1)
                Case TSConstants.Subject.Id.国語
                    Return _holder(2)
                Case TSConstants.Subject.Id.社会
                    Return _holder(3)
                Case TSConstants.Subject.Id.NT対応
                    Return _holder(4)
                Case TSConstants.Subject.Id.NT3rd対応
                    Return _holder(5)
                Case Else
                    Return Nothing
            End Select
        End Get
        Set(ByVal value As TSBookHistData)
            Select Case currentSubject
                Case TSConstants.Subject.Id.英語
                    _holder(1) = value
                Case TSConstants.Subject.Id.国語
                    _holder(2) = value
                Case TSConstants.Subject.Id.社会
                    _holder(3) = value
                Case TSConstants.Subject.Id.NT対応
                    _holder(4) = value
                Case TSConstants.Subject.Id.NT3rd対応
                    _holder(5) = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Named shortcuts for slots 1 to 5, equal to indexing by the matching subject.
    ''' </summary>
    Public Property 英語() As TSBookHistData
        Get
            Return _holder(1)
        End Get
        Set(ByVal value As TSBookHistData)
            _holder(1) = value
        End Set
    End Property
    Public Property 国語() As TSBookHistData
        Get
            Return _holder(2)
        End Get
        Set(ByVal value As TSBookHistData)
            _holder(2) = value
        End Set
    End Property
    Public Property 社会() As TSBookHistData
        Get
            Return _holder(3)
        End Get
        Set(ByVal Value As TSBookHistData)
            _holder(3) = Value
        End Set
    End Property
    Public Property NT対応() As TSBookHistData
        Get
            Return _holder(4)
        End Get
        Set(ByVal Value As TSBookHistData)
            _holder(4) = Value
        End Set
    End Property
    Public Property NT3rd対応() As TSBookHistData
        Get
            Return _holder(5)
        End Get
        Set(ByVal Value As TSBookHistData)
            _holder(5) = Value
        End Set
    End Property
End Class
