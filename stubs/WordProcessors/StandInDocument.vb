Imports System.Drawing.Printing
Imports System.IO

''' <summary>
''' The document that the word-processor stand-ins (Word.Application, JXW.Application) open:
''' it holds the file as read, writes it under another name and prints its text to the default
''' printer through PrintDocument.
''' </summary>
Public Class StandInDocument

    Private _content As Byte()
    Private _name As String

    Public Sub New(ByVal fileName As String)
        _content = File.ReadAllBytes(fileName)
        _name = Path.GetFileName(fileName)
    End Sub

    Public Sub Save(ByVal fileName As String)
        File.WriteAllBytes(fileName, _content)
    End Sub

    Public Sub Print()
        ' Lines are drawn top to bottom within the margins; a form feed (\page) or a full page
        ' starts the next page.
        Dim lines As New Queue(Of String)(RtfText.ToText(_content).Replace(vbFormFeed, vbCrLf & vbFormFeed & vbCrLf).Split(New String() {vbCrLf}, StringSplitOptions.None))
        Using pd As New PrintDocument, font As New Font(FontFamily.GenericSansSerif, 10.5F)
            pd.DocumentName = _name
            AddHandler pd.PrintPage,
                Sub(sender As Object, e As PrintPageEventArgs)
                    ' drawn in points, the unit in which Mono's printer places and wraps text whatever the page unit
                    e.Graphics.PageUnit = GraphicsUnit.Point
                    Dim area As New RectangleF(e.MarginBounds.Left * 0.72F, e.MarginBounds.Top * 0.72F, e.MarginBounds.Width * 0.72F, e.MarginBounds.Height * 0.72F)
                    Dim y As Single = area.Top
                    While lines.Count > 0
                        If lines.Peek() = vbFormFeed Then
                            lines.Dequeue()
                            Exit While
                        End If
                        Dim h As Single = Math.Max(font.GetHeight(e.Graphics), e.Graphics.MeasureString(lines.Peek(), font, CInt(area.Width)).Height)
                        If y + h > area.Bottom AndAlso y > area.Top Then Exit While
                        e.Graphics.DrawString(lines.Dequeue(), font, Brushes.Black, New RectangleF(area.Left, y, area.Width, area.Bottom - y))
                        y += h
                    End While
                    e.HasMorePages = lines.Count > 0
                End Sub
            pd.Print()
        End Using
    End Sub

End Class
