Imports fenrorex.telmeRa
''' <summary>
''' コメント（大問の問題指示文・クラス名）を編集するダイアログ。下線は &lt;U&gt; タグで受け渡す。
''' </summary>
Public Class frmEditComment

    Private _editedTextWithTag As String
    Private _ret As Boolean

    ''' <summary>編集後のコメント（下線は &lt;U&gt;…&lt;/U&gt;）</summary>
    Public ReadOnly Property EditedTextWithTag() As String
        Get
            Return _editedTextWithTag
        End Get
    End Property

    ''' <summary>
    ''' コメントを編集する。OK で閉じたときだけ True
    ''' </summary>
    Public Function ShowForm(ByVal comment As String) As Boolean
        ' _ret is reset on each call, so a form shown again does not return an earlier OK.
        _ret = False
        Me.txtComment.Text = comment
        ' Clearing the undo buffer keeps Undo from going back past the loaded comment.
        Me.txtComment.ClearUndo()
        Me.ActiveControl = Me.txtComment
        ' ShowDialog blocks until a button handler closes the form, and _ret is read only after
        ' that.
        Me.ShowDialog()
        Return _ret
    End Function

    Private Sub frmEditComment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape goes through the Cancel button, so it takes the same path and leaves _ret
            ' False.
            Me.btnCancel.PerformClick()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The tagged text is stored only on OK; after Cancel the property keeps its earlier value,
        ' or Nothing on first use.
        _editedTextWithTag = Me.txtComment.TextWithTag
        _ret = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _ret = False
        Me.Close()
    End Sub

End Class
