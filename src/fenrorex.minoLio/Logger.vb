''' <summary>
''' 動作ログ。ApplicationDataFolderPath の下に、種類ごとのログファイルへ日時付きの行を追記する。
''' </summary>
Public Class TSLog

    ''' <summary>ログの種類（ファイル名になる）</summary>
    Public Enum EventName
        再起動ログ
    End Enum

    ''' <summary>
    ''' ログを1行追記する。書込みに失敗しても呼出し元の処理は止めない。
    ''' </summary>
    ''' <param name="message">メッセージ</param>
    ''' <param name="kind">ログの種類</param>
    Public Shared Sub WriteLog(ByVal message As String, ByVal kind As EventName)
        ' Appends one timestamped, tab-separated line, encoded as Shift_JIS, to a log file named
        ' after the enum value inside the application data folder; any failure is swallowed.
        Try
            Dim folder As String = TSCommon.ApplicationDataFolderPath
            TSCommon.checkFolder(folder)
            ' AppendAllText creates the file if it is absent; kind 再起動ログ writes to 再起動ログ.log.
            System.IO.File.AppendAllText(System.IO.Path.Combine(folder, kind.ToString & ".log"), _
                                         Format(Now, "yyyy/MM/dd HH:mm:ss") & vbTab & message & vbCrLf, _
                                         System.Text.Encoding.GetEncoding("Shift_JIS"))
        Catch ex As Exception
            ' Errors reach only the console, so a failed write leaves no trace in the log.
            Console.WriteLine("TSLog:WriteLog:" & ex.Message)
        End Try
    End Sub

End Class
