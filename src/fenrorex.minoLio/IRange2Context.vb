Imports fenrorex.telmeRa

''' <summary>
''' 既成データ／本文データ画面（uctlRange2）のインターフェース。状態（IRange2State）から GetData が呼ばれる。
''' </summary>
Public Interface IRange2Context
    ''' <summary>
    ''' Of these five members only GetData returns anything, the TSDSMokuji holding the 目次, 問題対応表
    ''' and 問題 tables.
    ''' </summary>
    Sub InitForm(ByVal testype As TSConstants.TestType.Id)
    Sub SetData()
    Sub OpenFile()
    Sub CopyFile()
    ''' <summary>書籍の目次データを読み込む</summary>
    Function GetData() As TSDSMokuji
End Interface
