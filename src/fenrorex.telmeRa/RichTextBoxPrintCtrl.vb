Imports System.Drawing.Printing

Namespace RichTextBoxPrintCtrl

''' <summary>
''' 内容を印刷できる RichTextBox。描画は DataGridViewRichTextBox.RichTextBoxPrinter が行います。
''' </summary>
Public Class RichTextBoxPrintCtrl
    Inherits System.Windows.Forms.RichTextBox

    ''' <summary>
    ''' charFrom から charTo までのうち余白内に収まる分を印刷し、次に印刷する文字の位置を返します。
    ''' </summary>
    Public Function Print(ByVal charFrom As Integer, ByVal charTo As Integer, ByVal e As PrintPageEventArgs) As Integer
        ' Mono の SendMessage(EM_FORMATRANGE) は何も描かないので、余白の幅で組んだコントロール自身を描き、
        ' charFrom の行から余白の高さに収まる行までを写す
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            Dim area As Rectangle = e.MarginBounds
            Me.BorderStyle = BorderStyle.None
            Me.ScrollBars = RichTextBoxScrollBars.None
            ' Mono would give its pending default font to all the loaded text when it makes the handle
            If Not Me.IsHandleCreated Then
                RichTextBoxWithMenu.DropPendingFont(Me)
                Me.CreateHandle()
            End If
            Me.Width = area.Width
            Dim textBottom As Integer = Me.GetPositionFromCharIndex(charTo - 1).Y + Me.Font.Height
            Me.Height = textBottom + area.Height
            Dim top As Integer = Me.GetPositionFromCharIndex(charFrom).Y
            Dim nextChar As Integer = charFrom
            Dim bottom As Integer = top
            Do While nextChar < charTo
                Dim line As Integer = Me.GetLineFromCharIndex(nextChar) + 1
                Dim start As Integer = If(line > Me.GetLineFromCharIndex(charTo - 1), charTo, Me.GetFirstCharIndexFromLine(line))
                Dim y As Integer = If(start = charTo, textBottom, Me.GetPositionFromCharIndex(start).Y)
                ' 行の下端が余白を越えたら、その行から次のページ（ページの1行目は高さを問わず載せる）
                If y - top > area.Height AndAlso nextChar > charFrom Then Exit Do
                nextChar = start
                bottom = y
            Loop
            ' 最後のページは余白の下端まで写す（最後の行の高さは測れない）
            If nextChar = charTo Then bottom = top + area.Height
            ' the slice is cut out first: Mono's printer draws the pixels of a source rectangle as points
            Using image As New Bitmap(area.Width, Me.Height)
                Me.DrawToBitmap(image, New Rectangle(0, 0, area.Width, Me.Height))
                Using slice As Bitmap = image.Clone(New Rectangle(0, top, area.Width, bottom - top), image.PixelFormat)
                    e.Graphics.DrawImage(slice, New Rectangle(area.Left, area.Top, area.Width, bottom - top))
                End Using
            End Using
            Return nextChar
        End If
        Return DataGridViewRichTextBox.RichTextBoxPrinter.Print(Me.Handle, charFrom, charTo, e)
    End Function

End Class

End Namespace
