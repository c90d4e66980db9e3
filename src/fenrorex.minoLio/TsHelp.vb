Imports fenrorex.telmeRa

''' <summary>
''' ヘルプ。プログラムと共に配布する help フォルダの「コンテンツID.txt」をヘルプウィンドウに表示する。
''' 1行目がウィンドウのタイトルになる。
''' </summary>
Public Class TsHelp

    ''' <summary>ヘルプの格納フォルダ</summary>
    Private Const cst_HelpFolder As String = "help"

    ''' <summary>
    ''' 指定されたコンテンツのヘルプを開く
    ''' </summary>
    ''' <param name="contentsId">コンテンツID（例：02040101）</param>
    Public Shared Sub OpenHelpWindow(ByVal contentsId As String)
        ' Path.Combine with three arguments joins the application folder, "help" and the ID plus
        ' ".txt", so "02040101" gives help\02040101.txt under the application folder.
        Dim helpPath As String = System.IO.Path.Combine(TSCommon.ApplicationFolderPath, cst_HelpFolder, contentsId & ".txt")
        Try
            Dim lines() As String = System.IO.File.ReadAllLines(helpPath)
            ' The title comes from lines(0), and the text box below shows every line, the title
            ' included; an empty file has no lines(0), so the index throws and the error message
            ' appears.
            Dim frm As New Form With {.Text = lines(0), .Size = New Size(560, 420), .StartPosition = FormStartPosition.CenterScreen}
            frm.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, _
                                               .Dock = DockStyle.Fill, .Text = String.Join(vbCrLf, lines)})
            ' Show keeps the window modeless, so the caller continues at once.
            frm.Show()
        Catch ex As Exception
            MsgBoxErr("ヘルプを表示できませんでした。" & vbCrLf & helpPath)
        End Try
    End Sub

End Class
