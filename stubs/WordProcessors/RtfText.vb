Imports System.Text

''' <summary>
''' Reads the text of an RTF file for the word-processor stand-ins (printing) and the stand-in
''' viewer (display; stubs/StandIn links this file). Header tables and \* groups are skipped,
''' \'hh bytes are decoded with the document's \ansicpg code page, \uN gives the character N,
''' \par and \line end a line and \page gives a form feed.
''' </summary>
Public Module RtfText

    Public Function ToText(ByVal rtf As Byte()) As String
        ' Latin-1 keeps each byte as one character, so raw bytes and \'hh bytes are handled alike.
        Dim s As String = Encoding.GetEncoding(28591).GetString(rtf)
        Dim sb As New StringBuilder
        Dim bytes As New List(Of Byte)
        Dim enc As Encoding = Encoding.GetEncoding(1252)
        Dim skipDepth As New Stack(Of Boolean)
        Dim skip As Boolean = False
        Dim uc As Integer = 1
        Dim pendingSkip As Integer = 0
        Dim flush = Sub()
                        If bytes.Count > 0 Then
                            sb.Append(enc.GetString(bytes.ToArray()))
                            bytes.Clear()
                        End If
                    End Sub
        Dim i As Integer = 0
        While i < s.Length
            Dim c As Char = s(i)
            If c = "{"c Then
                flush()
                skipDepth.Push(skip)
                ' {\* ...} and the header tables are not text.
                If Not skip AndAlso i + 2 < s.Length AndAlso s.Substring(i + 1, 2) = "\*" Then skip = True
                i += 1
            ElseIf c = "}"c Then
                flush()
                If skipDepth.Count > 0 Then skip = skipDepth.Pop()
                i += 1
            ElseIf c = "\"c AndAlso i + 1 < s.Length Then
                Dim n As Char = s(i + 1)
                If n = "'"c AndAlso i + 3 < s.Length Then
                    If pendingSkip > 0 Then
                        pendingSkip -= 1
                    ElseIf Not skip Then
                        bytes.Add(Convert.ToByte(s.Substring(i + 2, 2), 16))
                    End If
                    i += 4
                ElseIf Char.IsLetter(n) Then
                    Dim j As Integer = i + 1
                    While j < s.Length AndAlso Char.IsLetter(s(j))
                        j += 1
                    End While
                    Dim word As String = s.Substring(i + 1, j - i - 1)
                    Dim k As Integer = j
                    If k < s.Length AndAlso (s(k) = "-"c OrElse Char.IsDigit(s(k))) Then
                        k += 1
                        While k < s.Length AndAlso Char.IsDigit(s(k))
                            k += 1
                        End While
                    End If
                    Dim param As String = s.Substring(j, k - j)
                    If k < s.Length AndAlso s(k) = " "c Then k += 1
                    i = k
                    Select Case word
                        Case "fonttbl", "colortbl", "stylesheet", "info", "pict", "listtable", "listoverridetable"
                            skip = True
                        Case "ansicpg"
                            enc = Encoding.GetEncoding(CInt(param))
                        Case "uc"
                            uc = CInt(param)
                        Case "u"
                            If Not skip Then
                                flush()
                                Dim code As Integer = CInt(param)
                                If code < 0 Then code += 65536
                                sb.Append(ChrW(code))
                            End If
                            pendingSkip = uc
                        Case "par", "line"
                            If Not skip Then flush() : sb.Append(vbCrLf)
                        Case "page", "sect"
                            If Not skip Then flush() : sb.Append(vbFormFeed)
                        Case "tab"
                            If Not skip Then flush() : sb.Append(vbTab)
                    End Select
                Else
                    ' \\ \{ \} are the characters themselves, \~ is a space; other symbols are dropped.
                    If Not skip Then
                        flush()
                        If n = "\"c OrElse n = "{"c OrElse n = "}"c Then sb.Append(n)
                        If n = "~"c Then sb.Append(" "c)
                    End If
                    i += 2
                End If
            ElseIf c = vbCr OrElse c = vbLf Then
                i += 1
            Else
                If pendingSkip > 0 Then
                    pendingSkip -= 1
                ElseIf Not skip Then
                    bytes.Add(CByte(AscW(c)))
                End If
                i += 1
            End If
        End While
        flush()
        Return sb.ToString()
    End Function

End Module
