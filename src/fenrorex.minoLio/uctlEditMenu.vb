' A pop-up menu control that acts on the selected question or comment: it can add, swap, edit or
' delete a question, or edit a comment. A caller first calls ShowMondaiEditMenu or
' ShowCommentEditMenu. These store the selected number or comment and choose which buttons are
' visible. Each button handler then opens a dialog or a confirmation, raises the matching event
' with the result, and hides the control. The add and swap handlers read OutputMondaiData and
' CurrentPattern, so those must be set before the user clicks.
Imports fenrorex.telmeRa
Imports fenrorex.telmeRa.TSConstants

Public Class uctlEditMenu

    Public Enum menuType
        none = 0
        add = 1
        edit = 2
        change = 3
        delete = 4
    End Enum

    Public Event DeleteEvent()
    Public Event ChangekEvent(ByVal newMondaiData As DataTable)
    Public Event AddEvent(ByVal newMondaiData As DataTable)
    Public Event EditEvent(ByVal newMondaiData As DataTable)
    Public Event CommentEditEvent(ByVal editedComment As String)

    ''' <summary>
    ''' Question number that is handed to the add, swap and edit dialogs. It is set by
    ''' ShowMondaiEditMenu or by the write-only property.
    ''' </summary>
    Private _selectedMondaiNo As Integer
    Private _selectedComment As String

    Private _outputMondaiData() As DataTable
    Private _outputSetsumonData() As DataTable
    Private _currentPattern As Integer

    Public WriteOnly Property SelectedMondaiNo() As Integer
        Set(ByVal value As Integer)
            _selectedMondaiNo = value
        End Set
    End Property

    Public Property SelectedComment() As String
        Get
            Return _selectedComment
        End Get
        Set(ByVal value As String)
            _selectedComment = value
        End Set
    End Property

    Public Property OutputMondaiData() As DataTable()
        Get
            Return _outputMondaiData
        End Get
        Set(ByVal value As DataTable())
            _outputMondaiData = value
        End Set
    End Property

    Public Property OutputSetsumonData() As DataTable()
        Get
            Return _outputSetsumonData
        End Get
        Set(ByVal value As DataTable())
            _outputSetsumonData = value
        End Set
    End Property

    Public Property CurrentPattern() As Integer
        Get
            Return _currentPattern
        End Get
        Set(ByVal value As Integer)
            _currentPattern = value
        End Set
    End Property

    Public Sub ShowMondaiEditMenu(ByVal outputMondaiData As DataTable(), ByVal outputSetsumonData As DataTable(), ByVal mondaiNo As Integer, ByVal 科目 As Subject.Id)

    End Sub

    Public Sub ShowMondaiEditMenu(ByVal mondaiNo As Integer, ByVal 科目 As Subject.Id)
        ' Suspending layout lets the visibility changes and the resize below lay out once, at
        ' ResumeLayout, instead of after each change.
        Me.SuspendLayout()

        _selectedMondaiNo = mondaiNo
        btnAdd.Visible = True
        btnEditComment.Visible = False
        btnEditQuestion.Visible = True
        btnSwich.Visible = True
        btnDelete.Visible = True
        Dim width As Integer = 48
        Dim height As Integer = 48

        ' Four question buttons are visible here. For 選択式 the control becomes one 48-pixel column
        ' of four cells (48 x 192) and stacks the buttons top-down. Other subjects keep the
        ' current size and flow left to right.
        If 科目 <> Subject.Id.選択式 Then
            FlowLayoutPanel1.FlowDirection = Windows.Forms.FlowDirection.LeftToRight
        Else
            Me.Size = New Drawing.Size(width, height * 4)
            FlowLayoutPanel1.FlowDirection = Windows.Forms.FlowDirection.TopDown
        End If
        Me.ResumeLayout()

    End Sub

    Public Sub ShowCommentEditMenu(ByVal comment As String)
        Me.SuspendLayout()

        _selectedComment = comment
        btnAdd.Visible = False
        btnEditComment.Visible = True
        btnEditQuestion.Visible = False
        btnSwich.Visible = False
        btnDelete.Visible = False
        Dim width As Integer = 48
        Dim height As Integer = 48
        ' Only the comment button is visible, so the control shrinks to a single 48 x 48 cell.
        Me.Size = New Drawing.Size(width, height)

        Me.ResumeLayout()

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        ' The Using block disposes the dialog after its result has been read, whether the user
        ' confirmed or cancelled.
        Using frm As New frmQuestionSelect2
        ' AddQuestion returns True only when the user confirms a choice. Only then are the chosen
        ' question data passed to listeners and the menu hidden.
        If frm.AddQuestion(_outputMondaiData, _currentPattern, _selectedMondaiNo) Then
            'OK
            RaiseEvent AddEvent(frm.SelectedQuestionData)
            Me.Visible = False
        Else
            'CANCEL
        End If
        End Using

    End Sub

    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwich.Click

        Using frm As New frmQuestionSelect2
        ' Same flow as adding, but ChangeQuestion replaces the selected question and the result
        ' goes out through ChangekEvent.
        If frm.ChangeQuestion(_outputMondaiData, _currentPattern, _selectedMondaiNo) Then
            'OK
            RaiseEvent ChangekEvent(frm.SelectedQuestionData)
            Me.Visible = False
        Else
            'CANCEL
        End If
        End Using

    End Sub

    Private Sub btnEditQuestion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditQuestion.Click

        Using frm As New frmEditQuestion
        ' Only the question number is passed; the edit dialog supplies the edited data itself
        ' through EditedMondaiData.
        If frm.ShowForm(_selectedMondaiNo) Then
            RaiseEvent EditEvent(frm.EditedMondaiData)
            Me.Visible = False
        End If
        End Using

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        ' Deletion happens only on OK. Any other dialog result leaves the menu open and raises
        ' nothing.
        Select Case fenrorex.telmeRa.MsgBox.MsgBoxOKCancel("選択した問題を削除します。" & vbCrLf & "よろしいですか？")
            Case Windows.Forms.DialogResult.OK
                RaiseEvent DeleteEvent()
                Me.Visible = False
        End Select

    End Sub

    Private Sub btnEditComment_Click(sender As System.Object, e As System.EventArgs) Handles btnEditComment.Click

        Using frm As New frmEditComment
        If frm.ShowForm(_selectedComment) Then
            ' Listeners receive EditedTextWithTag, the dialog's tagged text, rather than the plain
            ' comment that was passed in.
            RaiseEvent CommentEditEvent(frm.EditedTextWithTag)
            Me.Visible = False
        End If
        End Using

    End Sub

End Class
