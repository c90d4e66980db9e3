' Draws rich text through the Win32 EM_FORMATRANGE message, either onto a print page or into a
' bitmap. The handle-based Print converts the page bounds to twips and copies a FORMATRANGE into
' unmanaged memory. It then has the control draw the character range on the page's device context,
' frees the memory, releases the context and clears the control's cached layout. The image-based
' Print wraps a bitmap's Graphics in a PrintPageEventArgs and passes the whole text to the first.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Drawing
Namespace DataGridViewRichTextBox
Public Class RichTextBoxPrinter

    ' Declarations 
    Private Const anInch As Double = 14.4    ' # of twips per inch. 1440/100 
    Private Const WM_USER As Integer = &H400S

    Private Const EM_FORMATRANGE As Integer = WM_USER + 57

    Private Declare Function SendMessage Lib "USER32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wp As IntPtr, ByVal lp As IntPtr) As IntPtr
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure CHARRANGE

        Public cpMin As Integer

        Public cpMax As Integer

    End Structure

    <StructLayout(LayoutKind.Sequential)> _
    Private Structure FORMATRANGE

        Public hdc As IntPtr

        Public hdcTarget As IntPtr

        Public rc As RECT

        Public rcPage As RECT

        Public chrg As CHARRANGE

    End Structure

    <StructLayout(LayoutKind.Sequential)> _
    Private Structure RECT

        Public Left As Integer

        Public Top As Integer

        Public Right As Integer

        Public Bottom As Integer

    End Structure


    ' Definitions 

    Public Shared Function Print(ByVal richTextBoxHandle As IntPtr, ByVal charFrom As Integer, ByVal charTo As Integer, ByVal e As PrintPageEventArgs) As Integer

        Dim fr As FORMATRANGE
        Dim hdc As IntPtr
        Dim lParam As IntPtr
        Dim marginArea As RECT
        Dim pageArea As RECT

        ' Page bounds are in hundredths of an inch and the message expects twips, so each edge is
        ' multiplied by 14.4; a one-inch margin of 100 becomes 1440.
        marginArea.Top = CInt(Math.Truncate((e.MarginBounds.Top * anInch)))
        marginArea.Bottom = CInt(Math.Truncate((e.MarginBounds.Bottom * anInch)))
        marginArea.Left = CInt(Math.Truncate((e.MarginBounds.Left * anInch)))
        marginArea.Right = CInt(Math.Truncate((e.MarginBounds.Right * anInch)))

        pageArea.Top = CInt(Math.Truncate((e.PageBounds.Top * anInch)))
        pageArea.Bottom = CInt(Math.Truncate((e.PageBounds.Bottom * anInch)))
        pageArea.Left = CInt(Math.Truncate((e.PageBounds.Left * anInch)))
        pageArea.Right = CInt(Math.Truncate((e.PageBounds.Right * anInch)))

        hdc = e.Graphics.GetHdc()
        fr.chrg.cpMax = charTo
        fr.chrg.cpMin = charFrom
        fr.hdc = hdc
        fr.hdcTarget = hdc
        fr.rc = marginArea
        fr.rcPage = pageArea

        Dim res As IntPtr = IntPtr.Zero
        Dim wpar As IntPtr = IntPtr.Zero
        ' A nonzero wParam makes the control draw; zero would only measure.
        wpar = New IntPtr(1)

        lParam = IntPtr.Zero
        lParam = Marshal.AllocCoTaskMem(Marshal.SizeOf(fr))
        ' False because the freshly allocated block holds no earlier structure that would need
        ' freeing.
        Marshal.StructureToPtr(fr, lParam, False)

        ' The result is the index just past the last character that fit, which a caller can pass
        ' as charFrom for the next page.
        res = SendMessage(richTextBoxHandle, EM_FORMATRANGE, wpar, lParam)

        Marshal.FreeCoTaskMem(lParam)
        e.Graphics.ReleaseHdc(hdc)
        ' A null lParam makes the control drop the layout data it cached during the call.
        SendMessage(richTextBoxHandle, EM_FORMATRANGE, IntPtr.Zero, IntPtr.Zero)

        Return res.ToInt32()
    End Function

    Public Shared Function Print(ByVal ctl As RichTextBox, ByVal width As Integer, ByVal height As Integer) As Image

        Dim img As Image = New Bitmap(width, height)
        Using g As Graphics = Graphics.FromImage(img)

            Dim res As Single
            ' Converts pixels to hundredths of an inch; at 96 dpi a width of 960 gives 1000, which
            ' the first overload turns into 14400 twips, ten inches.
            res = (width * 100S) / img.HorizontalResolution
            width = CInt(Math.Truncate(res))
            res = (height * 100S) / img.VerticalResolution
            height = CInt(Math.Truncate(res))

            Dim bounds As New Rectangle(0, 0, width, height)
            ' Margin and page bounds are equal, so text runs edge to edge; the returned position
            ' is ignored, so only what fits is drawn.
            Dim pageBounds As New Rectangle(0, 0, width, height)
            Dim pe As New PrintPageEventArgs(g, bounds, pageBounds, Nothing)

            RichTextBoxPrinter.Print(ctl.Handle, 0, ctl.Text.Length, pe)

        End Using
        Return img

    End Function

    Public Sub New()


    End Sub

End Class
End Namespace
