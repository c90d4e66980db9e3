Imports System.IO
Imports System.Text
Imports Xunit
Imports fenrorex.minoLio

''' <summary>The editor: a book's 教材定義.ini (CP932, Japanese keys) read through IniFile from a Japanese path.</summary>
Public Class IniFileTests

    ''' <summary>Writes 教材定義.ini in CP932 under …\英語\単文問題 and returns an IniFile on it.</summary>
    Private Shared Function BookIni(ByVal folder As String) As IniFile
        Dim dir As String = Path.Combine(folder, "英語", "単文問題")
        Directory.CreateDirectory(dir)
        Dim fileName As String = Path.Combine(dir, "教材定義.ini")
        File.WriteAllText(fileName, "[Setting]" & vbCrLf & "範囲1=単元.asc" & vbCrLf & "目次=目次.asc" & vbCrLf & "章名=Lesson" & vbCrLf,
                          Encoding.GetEncoding(932))
        Return New IniFile With {.FileName = fileName}
    End Function

    <Fact>
    Public Sub APresentKeyGivesItsValue()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "教材_" & Guid.NewGuid().ToString("N"))
        Try
            Assert.Equal("目次.asc", BookIni(folder).GetIni("Setting", "目次", ""))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub AMissingKeyGivesTheDefault()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "教材_" & Guid.NewGuid().ToString("N"))
        Try
            Assert.Equal("なし", BookIni(folder).GetIni("Setting", "ツリー", "なし"))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
