' Provides a user control with five rows of paired NumericUpDown boxes (txtStart1–5 and
' txtEnd1–5), each row with a unit label, for entering up to five ranges. InitForm sets the shared
' bounds, unit text and range caption and blanks every box. Typing in a row enables the next row,
' and clearing both boxes of a row blanks and disables every later row. The default Item and
' EndNum properties read and write rows as strings. Inputchk checks the filled rows and reports
' through IsValid and ErrorCode.
Imports System.ComponentModel
Imports fenrorex.telmeRa.MsgBox

Public Class uctlRangeFromTo

    ''' <summary>
    ''' Result of the last check by Inputchk or txtStartEnd_Validating; IsValid can also overwrite
    ''' it.
    ''' </summary>
    Private _validate As Boolean
    ''' <summary>
    ''' 0 when no error, 1 for a blank or half-filled row, 2 when a row's end is below its start;
    ''' InitForm and Inputchk reset it to 0.
    ''' </summary>
    Private _ErrorCode As Integer

    ''' <summary>
    ''' Default constructor 
    ''' </summary>
    Public Sub New()

        MyBase.New()

        InitializeComponent()
        ' The control starts hidden, so the host must set Visible itself.
        Visible = False

    End Sub

    ''' <summary>
    ''' Constructor 
    ''' </summary>
    Public Sub New(ByVal unitName As String, ByVal minimum As Decimal, ByVal maximum As Decimal)

        MyBase.New()

        InitializeComponent()

        ' InitForm looks controls up by name, so it must run after InitializeComponent has created
        ' them.
        InitForm(unitName, minimum, maximum)
        Visible = False

    End Sub

    ''' <summary>
    ''' Unit name
    ''' </summary>
    Public WriteOnly Property UnitName() As String
        Set(ByVal value As String)

            ' Writes the same text to lblUnit1 to lblUnit5, which must exist as direct children of
            ' this control.
            For i As Integer = 1 To 5

                Controls("lblUnit" & i).Text = value

            Next

        End Set
    End Property

    ''' <summary>
    ''' Default indexer for the start value of row index (1–5), so ctl(2) reads or writes txtStart2;
    ''' reading gives an empty string for an out-of-range index, a disabled box or a blank box.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As String
        Get
            Return getNum(index, "txtStart")
        End Get
        Set(ByVal value As String)
            setNum(index, "txtStart", value)
        End Set
    End Property

    ''' <summary>
    ''' Same as the default indexer but for the end box of the row.
    ''' </summary>
    Public Property EndNum(ByVal index As Integer) As String
        Get
            Return getNum(index, "txtEnd")
        End Get
        Set(ByVal value As String)
            setNum(index, "txtEnd", value)
        End Set
    End Property

    ''' <summary>
    ''' Maximum value 
    ''' </summary>
    ''' <value>Maximum value </value>
    ''' <returns>Maximum value </returns>
    Public WriteOnly Property Maximum() As Decimal
        Set(ByVal value As Decimal)

            ' Applies one upper bound to all ten boxes; NumericUpDown clamps each Value into the
            ' new bounds.
            For i As Integer = 1 To 5
                Dim startTextBox As NumericUpDown = CType(Controls("txtStart" & i), NumericUpDown)
                Dim endTextBox As NumericUpDown = CType(Controls("txtEnd" & i), NumericUpDown)

                startTextBox.Maximum = value
                endTextBox.Maximum = value

            Next

        End Set
    End Property

    ''' <summary>
    ''' Minimum value 
    ''' </summary>
    ''' <value>Minimum value </value>
    ''' <returns>Minimum value </returns>
    Public WriteOnly Property Minimum() As Decimal
        Set(ByVal value As Decimal)

            ' Applies one lower bound to all ten boxes, in the same way as Maximum.
            For i As Integer = 1 To 5
                Dim startTextBox As NumericUpDown = CType(Controls("txtStart" & i), NumericUpDown)
                Dim endTextBox As NumericUpDown = CType(Controls("txtEnd" & i), NumericUpDown)

                startTextBox.Minimum = value
                endTextBox.Minimum = value

            Next

        End Set
    End Property

    ''' <summary>
    ''' Valid
    ''' </summary>
    Public Property IsValid() As Boolean
        Get
            Return _validate
        End Get
        Set(ByVal Value As Boolean)
            _validate = Value
        End Set
    End Property

    ''' <summary>
    ''' Visibility property of unit Label
    ''' </summary>
    Public WriteOnly Property ShowUnit() As Boolean
        Set(ByVal value As Boolean)

            For i As Integer = 1 To 5

                ' Shows or hides all five unit labels together; InitForm hides them, so set this
                ' afterwards to show them.
                Dim unitLabel As Label = CType(Controls("lblUnit" & i), Label)
                unitLabel.Visible = value

            Next

        End Set
    End Property

    Public ReadOnly Property ErrorCode() As Integer
        Get
            Return _ErrorCode
        End Get
    End Property

    Private Sub txtStartEnd1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStart1.Validating, txtEnd1.Validating

    End Sub

    Private Sub txtStartEnd2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStart2.Validating, txtEnd2.Validating

    End Sub

    Private Sub txtStartEnd3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStart3.Validating, txtEnd3.Validating

    End Sub

    Private Sub txtStartEnd4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStart4.Validating, txtEnd4.Validating
    End Sub

    Private Sub txtStartEnd5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStart5.Validating, txtEnd5.Validating
    End Sub

    ''' <summary>
    ''' Every text change in either box of a row re-runs changeEnable for that row, so later rows
    ''' open or close as the user types.
    ''' </summary>
    Private Sub txtStartEnd1_TextValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStart1.TextChanged, txtEnd1.TextChanged
        changeEnable(1)
    End Sub

    Private Sub txtStartEnd2_TextValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStart2.TextChanged, txtEnd2.TextChanged
        changeEnable(2)
    End Sub

    Private Sub txtStartEnd3_TextValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStart3.TextChanged, txtEnd3.TextChanged
        changeEnable(3)
    End Sub

    Private Sub txtStartEnd4_TextValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStart4.TextChanged, txtEnd4.TextChanged
        changeEnable(4)
    End Sub

    Private Sub txtStartEnd5_TextValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStart5.TextChanged, txtEnd5.TextChanged
        changeEnable(5)
    End Sub

    Private Sub txtStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStart1.ValueChanged, _
                                                                                                  txtEnd1.ValueChanged, _
                                                                                                  txtStart2.ValueChanged, _
                                                                                                  txtEnd2.ValueChanged, _
                                                                                                  txtStart3.ValueChanged, _
                                                                                                  txtEnd3.ValueChanged, _
                                                                                                  txtStart4.ValueChanged, _
                                                                                                  txtEnd4.ValueChanged, _
                                                                                                  txtStart5.ValueChanged, _
                                                                                                  txtEnd5.ValueChanged

        ' One handler serves all ten boxes; when a box's text is blank, its Value is pulled to
        ' Minimum so a blank box holds the lowest allowed number.
        Dim nud As NumericUpDown = TryCast(sender, NumericUpDown)

        If nud.Text = String.Empty Then
            nud.Value = nud.Minimum
        End If

    End Sub

    ''' <summary>
    ''' Checks one row; a row with either box blank passes, and only end below start fails, with a
    ''' warning; on failure _validate is left False.
    ''' </summary>
    Private Function txtStartEnd_Validating(ByVal sender As Object, ByVal index As Integer) As Boolean

        _validate = False

        Try


            If index > 5 Then

                Return False
            End If

            Dim txtStart As NumericUpDown = CType(Controls("txtStart" & index), NumericUpDown)
            Dim txtEnd As NumericUpDown = CType(Controls("txtEnd" & index), NumericUpDown)

            If txtStart.Text.Equals(String.Empty) Then

            ElseIf txtEnd.Text.Equals(String.Empty) Then

            ElseIf txtEnd.Value < txtStart.Value Then
                ' InInStr gives 0 when "Start" is absent from the sender's name, so the start-box
                ' message is shown only when the start box raised the check; sender.name is
                ' resolved late-bound.
                If 0 < InStr(sender.name, "Start") Then
                    MsgBoxWrn("開始値は終了値より小さい値を設定してください。")
                Else
                    MsgBoxWrn("終了値は開始値より大きい値を設定してください。")
                End If
                Return _validate
            End If

        Catch ex As Exception

            Throw ex

        End Try

        _validate = True
        Return _validate

    End Function

    ''' <summary>
    ''' Controls whether the row after index is usable, based on whether row index is completely
    ''' blank.
    ''' </summary>
    Private Sub changeEnable(ByVal index As Integer)
        Try
            Dim txtStart As NumericUpDown
            Dim txtEnd As NumericUpDown

            txtStart = CType(Controls("txtStart" & index), NumericUpDown)
            txtEnd = CType(Controls("txtEnd" & index), NumericUpDown)

            ' Row 5 has no following row, so nothing changes for it.
            If index >= 5 Then
                Return
            End If

            If (txtStart.Text.Equals(String.Empty) AndAlso txtEnd.Text.Equals(String.Empty)) Then
                'テキストをリセット
                Dim i As Integer
                ' Resets every later row; for index 2 the loop runs i = 2 to 4 and clears and
                ' disables rows 3, 4 and 5.
                For i = index To 4
                    Dim nextTxtStart As NumericUpDown = CType(Controls("txtStart" & i + 1), NumericUpDown)
                    Dim nextTxtEnd As NumericUpDown = CType(Controls("txtEnd" & i + 1), NumericUpDown)
                    ' Value is set before Text is blanked because setting Value writes the number
                    ' back into the text; blanking afterwards leaves the box empty.
                    nextTxtStart.Value = nextTxtStart.Minimum
                    nextTxtStart.Text = String.Empty
                    monoBlank(nextTxtStart)
                    nextTxtStart.Enabled = False
                    nextTxtEnd.Value = nextTxtEnd.Minimum
                    nextTxtEnd.Text = String.Empty
                    monoBlank(nextTxtEnd)
                    nextTxtEnd.Enabled = False
                Next
            Else
                'テキストリセットを行わない
                Dim nextTxtStart As NumericUpDown = CType(Controls("txtStart" & index + 1), NumericUpDown)
                Dim nextTxtEnd As NumericUpDown = CType(Controls("txtEnd" & index + 1), NumericUpDown)

                nextTxtStart.Enabled = True
                nextTxtEnd.Enabled = True

            End If

        Catch ex As Exception

            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Mono puts Value back into a NumericUpDown's Text at once (and again when a box with a user
    ''' edit loses focus), so there the edit box is blanked and the blank is not taken as a user edit.
    ''' </summary>
    Private Shared Sub monoBlank(ByVal box As NumericUpDown)
        ' Mono is detected by the presence of the Mono.Runtime type; on other runtimes nothing
        ' else is done.
        If Type.GetType("Mono.Runtime") Is Nothing Then Return
        ' Single expects exactly one TextBox child inside the NumericUpDown and throws otherwise.
        box.Controls.OfType(Of TextBox)().Single().Text = String.Empty
        ' UserEdit is a non-public property of UpDownBase, so it can only be cleared through
        ' reflection.
        GetType(UpDownBase).GetProperty("UserEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(box, False)
    End Sub

    ''' <summary>
    ''' Returns Value formatted as text, so a box whose text is "12" gives "12"; it never returns
    ''' the raw text.
    ''' </summary>
    Private Function getNum(ByVal index As Integer, ByVal controlName As String) As String

        If index < 1 OrElse index > 5 Then
            Return String.Empty
        End If

        Dim box As NumericUpDown = CType(Controls(controlName & index), NumericUpDown)

        If Not box.Enabled Then
            Return String.Empty
        End If

        If String.IsNullOrEmpty(box.Text.Trim) Then
            Return String.Empty
        End If

        Return box.Value.ToString


    End Function

    Private Sub setNum(ByVal index As Integer, ByVal controlName As String, ByVal value As String)

        ' A Nothing, empty or whitespace-only value, or an index outside 1–5, leaves the box
        ' unchanged.
        If index < 1 OrElse index > 5 OrElse value Is Nothing OrElse value.Trim.Length.Equals(0) Then
            Return
        End If

        Dim box As NumericUpDown = CType(Controls(controlName & index), NumericUpDown)

        Try
            ' Text is written first, then Value is parsed from the same string with the current
            ' culture; text that is not a number raises FormatException, which is rethrown.
            box.Text = value
            box.Value = Decimal.Parse(value)

        Catch ex As ArgumentOutOfRangeException
            ' A value outside Minimum..Maximum (say "150" with Maximum 100) makes the Value setter
            ' throw, and that is ignored; the box then still shows the text written above.
            Return
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Initial
    ''' </summary>
    Public Sub InitForm(ByVal unitName As String, _
                        ByVal minimum As Decimal, _
                        ByVal maximum As Decimal)

        _ErrorCode = 0

        ' Me. picks the properties rather than the parameters of the same names; Maximum is set
        ' before Minimum, and NumericUpDown adjusts the other bound if the two cross.
        Me.UnitName = unitName
        Me.Maximum = maximum
        Me.Minimum = minimum

        'UI
        lblMinMax.Text = String.Format("{0} ～ {1}", minimum, maximum)

        'Reset
        For index As Integer = 1 To 5
            Dim txtStart As NumericUpDown = CType(Controls("txtStart" & index), NumericUpDown)
            Dim txtEnd As NumericUpDown = CType(Controls("txtEnd" & index), NumericUpDown)

            ' All ten boxes are blanked, so every row starts empty whatever was typed before.
            txtStart.Text = String.Empty
            txtEnd.Text = String.Empty
            monoBlank(txtStart)
            monoBlank(txtEnd)
        Next

        ' Unit labels are hidden after every InitForm call.
        ShowUnit = False

    End Sub

    ''' <summary>
    ''' Input check
    ''' </summary>
    Public Function Inputchk() As Boolean

        ' The state is reset first, so any early return leaves IsValid False.
        _validate = False
        _ErrorCode = 0

        'Input check 1 : [空文字禁止]
        Dim chk1 As Boolean = True 'check 1 = True

        ' Only rows whose two boxes are both enabled take part in the blank check. Row 1 must be
        ' filled; a later row may be left blank but not half filled.
        For index As Integer = 5 To 1 Step -1

            ' Rows are checked from 5 down to 1, and the loop stops at the first failing row, so
            ' chk1 stays False once set.
            Dim txtStart As NumericUpDown = CType(Controls("txtStart" & index), NumericUpDown)
            Dim txtEnd As NumericUpDown = CType(Controls("txtEnd" & index), NumericUpDown)

            If (txtStart.Enabled AndAlso txtEnd.Enabled) Then
                If (Not String.IsNullOrEmpty(txtStart.Text) AndAlso Not String.IsNullOrEmpty(txtEnd.Text)) Then
                    chk1 = True
                ElseIf index = 1 OrElse String.IsNullOrEmpty(txtStart.Text) <> String.IsNullOrEmpty(txtEnd.Text) Then
                    chk1 = False
                    Exit For

                End If

            End If
        Next

        ' Error code 1 ends the check before any range comparison.
        If Not chk1 Then
            _ErrorCode = 1

            Return _validate

            'Input check 2 : 開始の値が小さくなるか、終了の値を大きくしてください。
        Else
            ' Second pass from row 1 up; rows with either box blank are skipped, and the first row
            ' whose end is below its start stops the check.
            For index As Integer = 1 To 5

                If index > 5 Then
                    Return False

                Else
                    Dim txtStart As NumericUpDown = CType(Controls("txtStart" & index), NumericUpDown)
                    Dim txtEnd As NumericUpDown = CType(Controls("txtEnd" & index), NumericUpDown)

                    If txtStart.Text.Equals(String.Empty) Then

                    ElseIf txtEnd.Text.Equals(String.Empty) Then

                    ElseIf txtEnd.Value < txtStart.Value Then
                        ' Example: start 10 and end 5 gives code 2; equal values such as 5 and 5
                        ' pass.
                        _ErrorCode = 2

                        Return _validate
                    End If

                End If
            Next

        End If

        ' Reached only when every row passed both checks.
        _validate = True
        Return _validate

    End Function

End Class
