' Downloads a URL to a local file through WebClient with a fixed User-Agent header, returning True
' on success and False when any exception occurs, which is swallowed.
Imports System.Net

Public Class zkHttpUtil

    Public Function DownloadFile(ByVal uri As String, _
            ByVal downFileName As String) As Boolean
        Dim blRet As Boolean = False
        Dim wc As WebClient = New WebClient


        Try

            wc.Headers.Add("User-Agent", "TestSupporter")
            wc.DownloadFile(uri, downFileName)
            blRet = True
        Catch ex As System.Exception

        Finally
            wc.Dispose()
        End Try

        Return blRet
    End Function


End Class
