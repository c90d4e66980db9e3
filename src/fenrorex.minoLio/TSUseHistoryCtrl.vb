' Keeps one BitArray of usage-history flags for a book on a shared singleton and persists it as
' hist.dat in that book's question folder. The caller sets SubjectId, BookCd and BookVersion
' first, because both the load and the save build the folder from these fields and from the
' current purpose in TSConditionData. GetUseHistoryData fills UseHistory from the file, and
' SaveUseHistory writes it back, storing each bit as one Boolean byte. Neither method raises an
' error: a failed load yields an all-False array, and a failed save is silently ignored.
Imports fenrorex.telmeRa
Imports fenrorex.telmeRa.TSConstants
Imports System.IO

Public Class TSUseHistoryCtrl
    ' 科目コード
    Private _subjectId As String
    ' 書籍コード
    Private _bookCd As String
    ' 書籍バージョン
    Private _bookVersion As String

    ''' <summary>
    ''' Bit i holds the flag for index i; the array is sized length+1 so that index length itself is
    ''' valid.
    ''' </summary>
    Private _useHistory As BitArray
    ' シングルトン用変数
    Private Shared _instance As New TSUseHistoryCtrl

#Region "設定読込/保存"
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Write-only; the value is consumed only when the question folder path is built.
    ''' </summary>
    Public WriteOnly Property SubjectId() As String
        Set(ByVal Value As String)
            _subjectId = Value
        End Set
    End Property

    Public WriteOnly Property BookCd() As String
        Set(ByVal Value As String)
            _bookCd = Value
        End Set
    End Property

    Public WriteOnly Property BookVersion() As String
        Set(ByVal Value As String)
            _bookVersion = Value
        End Set
    End Property

    ''' <summary>
    ''' Callers may replace the array; SaveUseHistory writes whatever array is current, at its own
    ''' length.
    ''' </summary>
    Public Property UseHistory As BitArray
        Get
            Return _useHistory
        End Get
        Set(value As BitArray)
            _useHistory = value
        End Set
    End Property


    Public Shared Function GetInstance() As TSUseHistoryCtrl
        Return _instance
    End Function

    ''' <summary>
    ''' The file is read byte by byte, each byte becoming one bit. Example: with length 3 the array
    ''' has 4 bits; a 2-byte file sets bits 0 and 1 and leaves 2 and 3 False, while a 5-byte file
    ''' overruns index 4, which lands in the Catch and resets all bits to False.
    ''' </summary>
    Public Sub GetUseHistoryData(ByVal length As Integer)
        Dim _conditionData As TSConditionData = TSConditionData.GetInstance()

        Dim questionPath As String
        questionPath = TSCommon.QuestionFolderPath( _
            True, _subjectId, _bookCd, _bookVersion, _conditionData.目的)

        Try
            Dim holder As New BitArray(length + 1)

            ' With no file, the history starts as length+1 False bits.
            If (Not File.Exists(System.IO.Path.Combine(questionPath, "hist.dat"))) Then
                _useHistory = New BitArray(length + 1)
                Return
            End If

            Using fs As New FileStream(System.IO.Path.Combine(questionPath, "hist.dat"), FileMode.Open)
                Using bw As New BinaryReader(fs)
                    For i As Integer = 0 To bw.BaseStream.Length - 1
                        ' The loop bound comes from the file size, not from length, which is why a
                        ' file longer than the array ends in the Catch.
                        holder(i) = bw.ReadBoolean()
                        ' Writes each set index to the console; this has no effect on the loaded
                        ' data.
                        If holder(i) Then Console.WriteLine(i)
                    Next
                    ' Assigned only after the whole file has been read, so a failure partway
                    ' through never leaves a partly filled array in place.
                    _useHistory = holder
                End Using
            End Using
        Catch ex As Exception
            ' Any read failure falls back to an all-False array instead of reporting an error.
            _useHistory = New BitArray(length + 1)
        End Try

    End Sub

    ''' <summary>
    ''' FileMode.Create replaces any existing hist.dat. One byte is written per bit, so the file
    ''' length equals the array length, and reloading with the same length restores the bits
    ''' exactly.
    ''' </summary>
    Public Sub SaveUseHistory()
        Dim _conditionData As TSConditionData = TSConditionData.GetInstance()

        Dim questionPath As String
        questionPath = TSCommon.QuestionFolderPath( _
            True, _subjectId, _bookCd, _bookVersion, _conditionData.目的)

        ' The same file name that GetUseHistoryData reads.
        questionPath = System.IO.Path.Combine(questionPath, "hist.dat")
        Try
            Dim holder As String

            Using fs As New FileStream(questionPath, FileMode.Create)
                holder = TSCommon.BitArrayToString(_useHistory, 1, 0)
                Using bw As New BinaryWriter(fs)
                    For i As Integer = 0 To _useHistory.Length - 1
                        ' BinaryWriter writes each Boolean as a single byte, which matches
                        ' ReadBoolean on load.
                        bw.Write(_useHistory(i))
                    Next
                End Using
            End Using

        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
