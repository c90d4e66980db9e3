Imports Xunit
Imports fenrorex.telmeRa

''' <summary>fenrorex.telmeRa: the rich text box whose underlines go in and out as &lt;U&gt; tags (問題編集, the output body).</summary>
Public Class RichTextBoxWithMenuTests

    <Theory>
    <InlineData("図書館で<U>静か</U>に本を読む。")>
    <InlineData("I <U>(　　　)</U> to school every day.")>
    Public Sub UnderlinedTextComesBackWithItsTagsOnTheSameCharacters(ByVal tagged As String)
        ' As 問題編集 fills its boxes: a box with its own font gets the text before the dialog shows.
        Using f As New Form(), box As New RichTextBoxWithMenu With {.Font = New Font("ＭＳ Ｐ明朝", 9.75F)}
            box.Text = tagged
            f.Controls.Add(box)
            f.Show()
            Assert.Equal(tagged, box.TextWithTag)
        End Using
    End Sub

End Class
