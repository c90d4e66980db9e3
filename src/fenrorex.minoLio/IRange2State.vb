''' <summary>
''' uctlRange2 の状態（KiseiDataState：既成データ、HonbunDataState：本文データ）。
''' </summary>
Public Interface IRange2State
    ''' <summary>読み込んだ目次データ</summary>
    ReadOnly Property MokujiData() As TSDSMokuji
    ''' <summary>目次データを context から読み込む</summary>
    Function GetData(ByVal context As IRange2Context) As Boolean
    ''' <summary>開いたファイル名を条件に保存する</summary>
    Sub SaveOpenFileName(ByVal fileName As String)
End Interface
