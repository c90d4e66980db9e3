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
        Return DataGridViewRichTextBox.RichTextBoxPrinter.Print(Me.Handle, charFrom, charTo, e)
    End Function

End Class

End Namespace
