Imports fenrorex.telmeRa

''' <summary>
''' ヘルプ。プログラムと共に配布する help フォルダの「コンテンツID.html」を既定のアプリケーションで開く。
''' </summary>
Public Class TsHelp

    ''' <summary>ヘルプの格納フォルダ</summary>
    Private Const cst_HelpFolder As String = "help"

    ''' <summary>
    ''' 指定されたコンテンツのヘルプを開く
    ''' </summary>
    ''' <param name="contentsId">コンテンツID（例：02040101）</param>
    Public Shared Sub OpenHelpWindow(ByVal contentsId As String)
        Dim helpPath As String = System.IO.Path.Combine(TSCommon.ApplicationFolderPath, cst_HelpFolder, contentsId & ".html")
        Try
            System.Diagnostics.Process.Start(helpPath)
        Catch ex As Exception
            MsgBoxErr("ヘルプを表示できませんでした。" & vbCrLf & helpPath)
        End Try
    End Sub

End Class
