''' <summary>
''' The program's message boxes: one per kind of message, each with its buttons and icon.
''' </summary>
Public Module MsgBox

    ''' <summary>
    ''' Each box is captioned with Application.ProductName and blocks until the user closes it. The
    ''' three OK-only boxes give the caller no result.
    ''' </summary>
    Public Sub MsgBoxErr(ByVal message As String)
        MessageBox.Show(message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Sub MsgBoxWrn(ByVal message As String)
        MessageBox.Show(message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Public Sub MsgBoxInf(ByVal message As String)
        MessageBox.Show(message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' The box returns DialogResult.OK or DialogResult.Cancel. Pressing Esc or closing the box also
    ''' gives Cancel.
    ''' </summary>
    Public Function MsgBoxOKCancel(ByVal message As String) As DialogResult
        Return MessageBox.Show(message, Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
    End Function

    ''' <summary>
    ''' The box returns DialogResult.Yes or DialogResult.No. With YesNo buttons the box has no
    ''' Cancel, so Esc and the close button do nothing.
    ''' </summary>
    Public Function MsgBoxYesNo(ByVal message As String) As DialogResult
        Return MessageBox.Show(message, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

End Module
