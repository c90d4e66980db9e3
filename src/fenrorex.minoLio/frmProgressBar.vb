''' <summary>
''' テスト作成中・表示中に出す進捗ダイアログ（モードレス）
''' </summary>
Public Class frmProgressBar

    ''' <summary>進捗（0～100）</summary>
    Public Property ProgressValue() As Integer
        Get
            Return pgbProgress.Value
        End Get
        Set(ByVal value As Integer)
            ' ProgressBar throws ArgumentOutOfRangeException for a value outside its Minimum to
            ' Maximum range.
            pgbProgress.Value = value
            pgbProgress.Refresh()           '処理中でも描画する
        End Set
    End Property

    ''' <summary>表示するメッセージ</summary>
    Public Property Message() As String
        Get
            Return lblMessage.Text
        End Get
        Set(ByVal value As String)
            lblMessage.Text = value
            ' Repaints now, like the bar, since busy work may delay queued paints.
            lblMessage.Refresh()
        End Set
    End Property

End Class
