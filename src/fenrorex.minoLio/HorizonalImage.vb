' Renders text or RTF into a transparent bitmap by laying it out in an off-screen RichTextBox and
' having rich edit draw it onto the bitmap's device context with EM_FORMATRANGE. Both GetRtfImage
' overloads first measure the pixel pitch of a three-line sample in the stored font. They then
' apply a scaled line spacing through SetLineFormat, estimate the bitmap height from a line count,
' and pass the box to the bitmap-sized Print. That Print converts pixels to hundredths of an inch
' and calls the handle-based Print, which converts them to twips and sends the message. White is
' then made transparent and TrimingImage crops a row or two; the plain-text overload also turns
' <U> and </U> markup into per-character underlined fonts.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Drawing

Public Class HorizonalImage
	''' <summary>
	''' Twips per hundredth of an inch: 1440 twips per inch divided by 100, so a PrintPageEventArgs
	''' bound of 100 becomes 1440 twips.
	''' </summary>
	Const anInch As Double = 14.4

	''' <summary>
	''' Pointer overload, used to pass a FORMATRANGE already copied into unmanaged memory.
	''' </summary>
	<DllImport("USER32.dll", EntryPoint:="SendMessage")> _
	Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wp As IntPtr, ByVal lp As IntPtr) As IntPtr
	End Function

	<StructLayout(LayoutKind.Sequential)> _
	Private Structure RECT
		Public Left As Int32
		Public Top As Int32
		Public Right As Int32
		Public Bottom As Int32
	End Structure

	<StructLayout(LayoutKind.Sequential)> _
	Private Structure CHARRANGE
		Public cpMin As Int32
		Public cpMax As Int32
	End Structure

	<StructLayout(LayoutKind.Sequential)> _
	Private Structure FORMATRANGE
		Public hdc As IntPtr
		Public hdcTarget As IntPtr
		Public rc As RECT
		Public rcPage As RECT
		Public chrg As CHARRANGE
	End Structure

	''' <summary>
	''' WM_USER + 57, that is 1081.
	''' </summary>
	Const EM_FORMATRANGE As Integer = WM_USER + 57
	Const WM_USER As Integer = &H400

	''' <summary>
	''' Overload where the runtime marshals PARAFORMAT by reference, used by SetLineFormat.
	''' </summary>
	<DllImport("user32", EntryPoint:="SendMessage", CharSet:=CharSet.Auto)> _
	Private Shared Function SendMessage(ByVal hWnd As HandleRef, ByVal msg As Integer, ByVal wParam As Integer, ByRef lParam As PARAFORMAT) As IntPtr
	End Function

	Const EM_GETFIRSTVISIBLELINE As Int32 = &HCE '// edit control messages

	Private _font As Font
	''' <summary>
	''' Render width in pixels, 95 percent of the constructor's size; it is both the bitmap width
	''' and the wrap width of the plain-text box.
	''' </summary>
	Private _描画サイズ As Int32
	''' <summary>
	''' Line spacing factor; exactly 1 also selects trimming two bottom rows instead of one top and
	''' one bottom row.
	''' </summary>
	Private _行間 As Double
	''' <summary>
	''' Hanging indent for the box; 30, 25 and 20 also add 11, 9 or 7 spaces after each line break.
	''' </summary>
	Private _インデント As Int32

	Public Sub New(font As Font, 描画サイズ As Int32, 行間 As Double, インデント As Int32)
		_font = font
		' Storing the Double product in Int32 rounds it, so 400 becomes 380 and 101 becomes 96.
		_描画サイズ = 描画サイズ * 0.95
		_行間 = 行間
		_インデント = インデント
	End Sub

	''' <summary>
	''' Lays out plain text at the stored width, sizing every character from the font argument, and
	''' returns a cropped transparent bitmap that the caller must dispose.
	''' </summary>
	Public Function GetRtfImage(ByVal text As String, 位置 As StringAlignment, font As Font, ByVal fontColor As Color)
		Dim 線外部幅 As RECT
		Dim margin As Int32

		'=============rtfテキストボックス作成==========
		Dim txtRtf As New RichTextBox
		With txtRtf
			.Margin = New Padding(0, 0, 0, 0)
			.Font = _font
			' Three lines of one full-width character give two line starts whose vertical distance
			' is the line pitch.
			.Text = "あ" & vbCrLf & "あ" & vbCrLf & "あ"
		End With

		' Rule 0 is single spacing, so 行間px0 is the font's natural pitch in pixels.
		Call SetLineFormat(txtRtf, 0, 0)
		Dim 行間px0 As Single = txtRtf.GetPositionFromCharIndex(txtRtf.GetFirstCharIndexFromLine(2)).Y - txtRtf.GetPositionFromCharIndex(txtRtf.GetFirstCharIndexFromLine(1)).Y
		' Rule 3 takes a twip distance between lines; the natural pitch times the factor is
		' requested, and 行間px1 re-measures what the control applied.
		Call SetLineFormat(txtRtf, 3, TSCommon.PixelToTwip(CInt(行間px0 * _行間)))

		Dim 行間px1 As Single = txtRtf.GetPositionFromCharIndex(txtRtf.GetFirstCharIndexFromLine(2)).Y - txtRtf.GetPositionFromCharIndex(txtRtf.GetFirstCharIndexFromLine(1)).Y

		txtRtf.Dispose()

		Dim selFonts As New List(Of Font)
		Dim txtRtfBuf As New RichTextBox
		With txtRtfBuf
			.Margin = New Padding(0, 0, 0, 0)
			.Font = _font
			.Width = _描画サイズ
			.SelectionHangingIndent = _インデント
			If 位置 = StringAlignment.Near Then
				.SelectionAlignment = HorizontalAlignment.Left
			ElseIf 位置 = StringAlignment.Far Then
				.SelectionAlignment = HorizontalAlignment.Right
			ElseIf 位置 = StringAlignment.Center Then
				.SelectionAlignment = HorizontalAlignment.Center
			End If
			.ForeColor = Color.Red
			.AppendText("")
			.ForeColor = fontColor

			Dim uTagStartIndexList As New List(Of Int32)
			Dim uTageEndIndexList As New List(Of Int32)

			Dim rtn As String = text
			Dim change As String = vbLf

			' CR LF and lone CR become LF, so the indent and tag indexes see one character per
			' line break.
			rtn = rtn.Replace(vbCrLf, change)
			rtn = rtn.Replace(vbCrLf, change)
			rtn = rtn.Replace(vbCr, change)
			rtn = rtn.Replace(vbCr, change)
			rtn = rtn.Replace(vbLf, change)
			rtn = rtn.Replace(vbLf, change)

			Dim インデント As String = String.Empty
			Select Case _インデント
				Case 30
					インデント = Space(11)
				Case 25
					インデント = Space(9)
				Case 20
					インデント = Space(7)
			End Select

			' Each explicit break is followed by the padding, shifting the next line's start.
			rtn = rtn.Replace(change, change & インデント)

			'開閉タグの場所を保存する
			Dim uTagIndexOffset As Int32 = 0
			' Each pass removes the first <U> and then the first remaining </U>, recording
			' exclusive bounds in the tag-free string. For "ab<U>cd</U>e", <U> is at 2, so start
			' is 1; after removal </U> is at 4, so end is 4, and indexes 2 and 3 of "abcde" are
			' underlined. An unmatched <U> records -1 as its end, so that pair underlines nothing.
			Do While True
				uTagIndexOffset = rtn.IndexOf("<U>")
				If uTagIndexOffset < 0 Then Exit Do
				uTagStartIndexList.Add(uTagIndexOffset - 1)
				rtn = Replace(rtn, "<U>", "", 1, 1)
				uTagIndexOffset = rtn.IndexOf("</U>")
				uTageEndIndexList.Add(uTagIndexOffset)
				rtn = Replace(rtn, "</U>", "", 1, 1)
			Loop


			'<u></u>をカウントしながら文字を1字ずつに分割し、テキストボックスに出力
			For count As Int32 = 0 To rtn.Length - 1
				Dim str As String = rtn.Substring(count, 1)
				.AppendText(str)
				' A reverse search finds the last occurrence of the character, which is the one
				' just appended, so SelectionFont applies to it alone.
				.Find(str, RichTextBoxFinds.Reverse)

				Dim fStyle As FontStyle
				If IsBetweenUTag(count, uTagStartIndexList, uTageEndIndexList) = True Then
					fStyle = FontStyle.Underline
				Else
					fStyle = FontStyle.Regular
				End If

				' One Shift_JIS byte marks a half-width character, which is set in Century; other
				' characters keep the argument's family.
				If LenB(str) = 1 Then
					selFonts.Add(New Font("Century", font.Size, fStyle))
				Else
					selFonts.Add(New Font(font.FontFamily, font.Size, fStyle))
				End If
				' Mono keeps the Font object in the box's text, so it is disposed only after the box.
				.SelectionFont = selFonts(selFonts.Count - 1)
			Next

			.SelectAll()

			margin = 0
			Dim rtnRateWidth As Single = 0.85
			Dim rtnRateHeight As Single = 0.85

			' Rows that TrimingImage later removes: two at the bottom when the factor is 1,
			' otherwise one at the top and one at the bottom.
			If _行間 = 1 Then
				線外部幅.Top = 0
				線外部幅.Bottom = 2
				線外部幅.Left = 0
				線外部幅.Right = 0
			Else
				margin = 4
				線外部幅.Top = 1
				線外部幅.Bottom = 1
				線外部幅.Left = 0
				線外部幅.Right = 0
			End If

			margin = 4
			' margin is reset to 4 and used as the spacing rule, which rich edit treats as an
			' exact twip spacing, here 85 percent of the natural pitch times the factor. The
			' measured pitch is scaled the same way and rounded up, so 24 px gives 20.4, then 21.
			Call SetLineFormat(txtRtfBuf, margin, TSCommon.PixelToTwip(行間px0) * _行間 * rtnRateWidth)
			行間px1 = Math.Ceiling(行間px1 * rtnRateHeight)
		End With

		'=============必要行数計算==========
		With txtRtfBuf
			' After SelectAll, SelectionLength equals the text length, so this is the line holding
			' the end of the text, counting wrapped lines; adding one gives the count.
			Dim 行数 As Int32 = .GetLineFromCharIndex(.SelectionLength) + 1

			' Adds 1 percent slack: 3 lines at 21 px give 63.63, rounded up to 64.
			Dim 描画サイズ As Int32 = Math.Ceiling(行数 * 行間px1 * 1.01)

			' White pixels, glyph pixels included, become transparent after printing.
			.BackColor = Color.White

			Dim image As Bitmap
			image = CType(Print(txtRtfBuf, _描画サイズ, 描画サイズ), Bitmap)

			image.MakeTransparent(Color.White)

			Dim tImage As Image
			tImage = TrimingImage(image, 線外部幅)
			image.Dispose()
			' The box goes before the fonts, as the comment in the loop requires.
			txtRtfBuf.Dispose()
			For Each selFont As Font In selFonts
				selFont.Dispose()
			Next

			Return tImage
		End With
	End Function

	''' <summary>
	''' Same measurement and printing for an RTF string; this box keeps its default width, and the
	''' height comes from counting blank-line pairs rather than laid-out lines.
	''' </summary>
	Public Function GetRtfImage(ByVal rtf As String)
		Dim 線外部幅 As RECT
		Dim margin As Int32

		'=============rtfテキストボックス作成==========
		Dim txtRtf As New RichTextBox
		With txtRtf
			.Margin = New Padding(0, 0, 0, 0)
			.Font = _font
			.Text = "あ" & vbCrLf & "あ" & vbCrLf & "あ"
		End With

		Call SetLineFormat(txtRtf, 0, 0)
		Dim 行間px0 As Single = txtRtf.GetPositionFromCharIndex(txtRtf.GetFirstCharIndexFromLine(2)).Y - txtRtf.GetPositionFromCharIndex(txtRtf.GetFirstCharIndexFromLine(1)).Y
		Call SetLineFormat(txtRtf, 3, TSCommon.PixelToTwip(CInt(行間px0 * _行間)))

		Dim 行間px1 As Single = txtRtf.GetPositionFromCharIndex(txtRtf.GetFirstCharIndexFromLine(2)).Y - txtRtf.GetPositionFromCharIndex(txtRtf.GetFirstCharIndexFromLine(1)).Y

		txtRtf.Dispose()

		Dim rImage As RichTextBox

		rImage = New RichTextBox
		rImage.Rtf = rtf
		rImage.SelectAll()

		margin = 0
		Dim rtnRateWidth As Single = 0.85
		Dim rtnRateHeight As Single = 0.85

		If _行間 = 1 Then
			線外部幅.Top = 0
			線外部幅.Bottom = 2
			線外部幅.Left = 0
			線外部幅.Right = 0
		Else
			margin = 4
			線外部幅.Top = 1
			線外部幅.Bottom = 1
			線外部幅.Left = 0
			線外部幅.Right = 0
		End If

		margin = 4
		' Same exact spacing as the plain-text overload, but the pitch gets 0.4001 before rounding
		' up: 20 px gives 17 + 0.4001, so 18 rather than 17.
		Call SetLineFormat(rImage, margin, TSCommon.PixelToTwip(行間px0) * _行間 * rtnRateWidth)
		行間px1 = Math.Ceiling(行間px1 * rtnRateHeight + 0.4001F)


		'=============改行の数を数える==========
		Dim BrCount As Int32 = 0
		Dim PointOfFind As Int32 = 0

		'条件に見つかる位置１
		Dim FoundPos As Int32 = 0

		'見つかる限り、改行を数える。BrCountに個数が入る
		Do While True

			' Counts non-overlapping LF LF pairs, two per pair, and single breaks are not counted.
			' In "a" followed by three LF and "b", the pair at 1 is found, the scan resumes at 3
			' and finds nothing, so BrCount is 2.
			FoundPos = rImage.Text.IndexOf(vbLf & vbLf, PointOfFind)

			If FoundPos = -1 Then
				Exit Do
			Else
				PointOfFind = FoundPos + 2
				BrCount = BrCount + 2
			End If
		Loop

		'改行数　＝　⇒　行数よりも、１多く空行していないと、描画できない
		Dim 行数 As Int32 = BrCount + 2

		' That example gives 4 lines; at 21 px the height is 4 × 21 × 1.04 = 87.36, rounded up to
		' 88.
		Dim 描画サイズ As Int32 = Math.Ceiling(行数 * 行間px1 * 1.04)

		rImage.BackColor = Color.White

		Dim image As Bitmap
		image = CType(Print(rImage, _描画サイズ, 描画サイズ), Bitmap)
		rImage.Dispose()

		image.MakeTransparent(Color.White)

		Dim tImage As Image
		tImage = TrimingImage(image, 線外部幅)

		image.Dispose()

		Return tImage

	End Function

	''' <summary>
	''' True when number lies strictly between a start and the end at the same list position; lists
	''' of different lengths underline nothing.
	''' </summary>
	Private Function IsBetweenUTag(ByVal number As Int32, ByVal startIndexList As List(Of Int32), ByVal endIndexList As List(Of Int32)) As Boolean
		If startIndexList.Count <> endIndexList.Count Then Return False

		For count As Int32 = 0 To startIndexList.Count - 1
			If (startIndexList(count) < number) AndAlso (number < endIndexList(count)) Then
				Return True
			End If
		Next
		Return False

	End Function

	''' <summary>
	''' 文字のサイズを取得します。
	''' </summary>
	''' <param name="font">フォント</param>
	''' <returns>文字の高さを返します</returns>
	Private Function GetCharSize(ByVal font As Font) As Single
		' Height of "あ" at up to 1000 px layout width, rounded to a whole pixel despite the Single
		' return type.
		Using bmp As New Bitmap(100, 100)
			Using g As Graphics = Graphics.FromImage(bmp)

				Dim sf As StringFormat
				Dim size As SizeF

				sf = New StringFormat()

				size = g.MeasureString("あ", font, 1000, sf)

				Return CInt(size.Height)
			End Using
		End Using
	End Function


	''' <summary>
	''' Draws characters charFrom to charTo into e's Graphics, using the margin bounds as the render
	''' rectangle and the page bounds as the page. It returns the message result, which rich edit
	''' gives as the index of the first character that did not fit.
	''' </summary>
	Public Shared Function Print(ByVal richTextBoxHandle As IntPtr, _
	ByVal charFrom As Integer, ByVal charTo As Integer, _
	ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Integer

		Dim margerRectangle As RECT
		margerRectangle.Top = Math.Truncate(e.MarginBounds.Top * anInch)
		margerRectangle.Bottom = Math.Truncate(e.MarginBounds.Bottom * anInch)
		margerRectangle.Left = Math.Truncate(e.MarginBounds.Left * anInch)
		margerRectangle.Right = Math.Truncate(e.MarginBounds.Right * anInch)

		Dim rectangle As RECT
		rectangle.Top = Math.Truncate(e.PageBounds.Top * anInch)
		rectangle.Bottom = Math.Truncate(e.PageBounds.Bottom * anInch)
		rectangle.Left = Math.Truncate(e.PageBounds.Left * anInch)
		rectangle.Right = Math.Truncate(e.PageBounds.Right * anInch)

		Dim hdc As IntPtr
		' Rich edit draws on a raw device context, so the Graphics stays locked from GetHdc until
		' ReleaseHdc, and the same context serves as render and target device.
		hdc = e.Graphics.GetHdc()

		Dim fmtRange As FORMATRANGE
		fmtRange.chrg.cpMax = charTo
		fmtRange.chrg.cpMin = charFrom
		fmtRange.hdc = hdc
		fmtRange.hdcTarget = hdc
		fmtRange.rc = margerRectangle
		fmtRange.rcPage = rectangle

		Dim res As IntPtr = IntPtr.Zero

		Dim wpar As IntPtr = IntPtr.Zero
		' wParam 1 makes rich edit draw, not only measure.
		wpar = New IntPtr(1)

		Dim lpar As IntPtr = IntPtr.Zero
		' The IntPtr overload takes a raw pointer, so the struct is copied into CoTaskMem and
		' freed after the synchronous send.
		lpar = Marshal.AllocCoTaskMem(Marshal.SizeOf(fmtRange))
		Marshal.StructureToPtr(fmtRange, lpar, False)

		res = SendMessage(richTextBoxHandle, EM_FORMATRANGE, wpar, lpar)

		Marshal.FreeCoTaskMem(lpar)

		e.Graphics.ReleaseHdc(hdc)
		' Set after drawing, so it affects only later drawing on e.Graphics.
		e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

		' A null lParam tells rich edit to free the formatting data it cached.
		SendMessage(richTextBoxHandle, EM_FORMATRANGE, New IntPtr(0), New IntPtr(0))

		Return res.ToInt32()
	End Function

	''' <summary>
	''' Returns a new width-by-height pixel bitmap of the box's whole text, which the caller owns.
	''' </summary>
	Public Shared Function Print(ByVal ctl As RichTextBox, ByVal width As Integer, ByVal height As Integer) As Image
		Dim img As Image = New Bitmap(width, height)
		Dim g As Graphics = Graphics.FromImage(img)
		Try
			g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
			' The handle-based Print expects hundredths of an inch, so pixels are scaled by
			' 100/dpi: 380 px at 96 dpi gives 395.83, truncated to 395, then 5688 twips.
			Dim wid As Single = width * 100 / g.DpiX
			width = Math.Truncate(wid)
			wid = height * 100 / g.DpiY
			height = Math.Truncate(wid)

			Dim marginBounds As New Rectangle(0, 0, width, height)
			Dim pageBounds As New Rectangle(0, 0, width, height)

			Dim ppev As New PrintPageEventArgs(g, marginBounds, pageBounds, Nothing)
			Print(ctl.Handle, 0, ctl.Text.Length, ppev)
			' Mono の SendMessage(EM_FORMATRANGE) は何も描かないので、先頭からコントロール自身に描かせる
			If Type.GetType("Mono.Runtime") IsNot Nothing Then
				' Resizing to the bitmap and clearing the selection lets DrawToBitmap show the
				' text from the top, with no border or highlight.
				ctl.BorderStyle = BorderStyle.None
				ctl.SetBounds(0, 0, img.Width, img.Height)
				ctl.Select(0, 0)
				ctl.DrawToBitmap(img, New Rectangle(0, 0, img.Width, img.Height))
			End If

		Finally
			' Only the Graphics is disposed; img goes to the caller.
			If g IsNot Nothing Then
				g.Dispose()
			End If
		End Try

		Return img
	End Function

	''' <summary>
	''' Shift_JIS byte count: "a" gives 1 and "あ" gives 2.
	''' </summary>
	Public Shared Function LenB(ByVal stTarget As String) As Integer
		Return System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(stTarget)
	End Function

	''' <summary>
	''' WM_USER + 71.
	''' </summary>
	Const EM_SETPARAFORMAT As Integer = 1095

	Const SCF_SELECTION As Int32 = &H1 '// insert only the current selection

	''' <summary>
	''' SetLineFormat sets only PFM_LINESPACING, so rich edit reads only the spacing fields.
	''' </summary>
	Const PFM_SPACEBEFORE As Int32 = &H40
	Const PFM_SPACEAFTER As Int32 = &H80
	Const PFM_LINESPACING As Int32 = &H100

	<StructLayout(LayoutKind.Sequential)> _
	Private Structure PARAFORMAT
		Public cbSize As Int32
		Public dwMask As UInt32
		Public wNumbering As Int16
		Public wReserved As Int16
		Public dxStartIndent As Int32
		Public dxRightIndent As Int32
		Public dxOffset As Int32
		Public wAlignment As Int16
		Public cTabCount As Int16
		<MarshalAs(UnmanagedType.ByValArray, SizeConst:=32)> _
		Public rgxTabs() As Int32
		'以下はRichEdit2.0(v3.0)でしか通用しない
		Public dySpaceBefore As Int32 'Vertical spacing before para 
		Public dySpaceAfter As Int32 'Vertical spacing after para 
		Public dyLineSpacing As Int32 'Line spacing depending on Rule 
		Public sStyle As Int16 'Style handle 
		Public bLineSpacingRule As Byte 'Rule for line spacing (see tom.doc) 
		Public bOutlineLevel As Byte 'Outline level 
		Public wShadingWeight As Int16 'Shading in hundredths of a per cent 
		Public wShadingStyle As Int16 'Nibble 0: style, 1: cfpat, 2: cbpat 
		Public wNumberingStart As Int16 'Starting value for numbering 
		Public wNumberingStyle As Int16 'Alignment, roman/arabic, (), ), . , etc. 
		Public wNumberingTab As Int16 'Space bet number and text, in twips 
		Public wBorderSpace As Int16 'Border-text spacing (nbl/bdr in pts) 
		Public wBorderWidth As Int16 'Pen width (nbl/bdr in half twips) 
		Public wBorders As Int16
	End Structure

	''' <summary>
	''' 行の間隔などを設定する
	''' </summary>
	''' <param name="richTextBox">対象のRichTextBox</param>
	''' <param name="rule">行間の設定方法。詳細は以下参照</param>
	''' <param name="space">行間隔(twip)</param>
	''' <remarks>http://msdn.microsoft.com/en-us/library/windows/desktop/bb787883(v=vs.85).aspx
	''' http://msdn.microsoft.com/ja-jp/library/windows/desktop/bb787883(v=vs.85).aspx</remarks>
	Private Sub SetLineFormat(ByVal richTextBox As RichTextBox, ByVal rule As Byte, ByVal space As Double)
		' Applies one rule and twip spacing to every paragraph, leaving all text selected
		' afterwards.
		Dim para As New PARAFORMAT
		para.cbSize = Marshal.SizeOf(para)
		para.dwMask = PFM_LINESPACING
		' Storing the Double in Int32 rounds it to whole twips.
		para.dyLineSpacing = space
		para.bLineSpacingRule = rule

		' EM_SETPARAFORMAT acts on the paragraphs in the selection.
		richTextBox.SelectAll()

		Dim texth As New System.Runtime.InteropServices.HandleRef(Me, richTextBox.Handle)
		SendMessage(texth, EM_SETPARAFORMAT, 1, para)

	End Sub

	''' <summary>
	''' Returns a new bitmap that leaves the input undisposed. With the values GetRtfImage passes,
	''' Top 1 and Bottom 1 draw source rows from row 1 upward at row 0, and the target, two rows
	''' shorter, clips the last source row.
	''' </summary>
	Private Function TrimingImage(image As Image, r As RECT) As Image
		Dim bmp As Bitmap = New Bitmap(image.Width - (r.Left + r.Right), image.Height - (r.Top + r.Bottom))
		Dim g As Graphics = Graphics.FromImage(bmp)
		Dim bmp2 As Bitmap = New Bitmap(image)

		Dim printRectangle As Rectangle = New Rectangle(r.Left, r.Top, image.Width - r.Right, image.Height - r.Bottom)
		Dim pictRectangle As Rectangle = New Rectangle(0, 0, printRectangle.Width, printRectangle.Height)
		g.DrawImage(bmp2, pictRectangle, printRectangle, GraphicsUnit.Pixel)
		g.Dispose()
		bmp2.Dispose()
		Return bmp
	End Function
End Class
