''' <summary>
''' Reads and writes key/value strings in an INI-style file through the Windows ANSI profile
''' functions in KERNEL32. FileName holds the one path that both GetIni and PutIni use, so it must
''' be set before either is called. GetIni passes a fixed 255-character buffer to the API and cuts
''' the result at the first null character. PutIni hands its arguments straight to the write
''' function.
''' </summary>
Public Class IniFile
    Private _FileName As String
    'lpAppName===é╖ï□ôÓéæâLü[ÉöÉ¯Ét
    'lpKeyName===é╖ï□ôÓé╠â^âCâgâïé­ì╚æOé╔É¯Ét
    'lpString=== é╖ï□ôÓé╠â^âCâgâïé­ì╚æOé╔É¯Ét é╔-é═ë┬ùvé└é╜é╚é▒é╞é╔éòé╢é┐é ÅæéŁÅ|éÈ
    'lpFileName=== é╗é╠ā^âCâgâïéÓĢté»é┼ÅæéēéĄé▄é╖
    'é╗é╠âLü[â^âCâgâïé═GetPrivateProfileString
    'lpAppName===é╖ï□ôÓéæâLü[ÉöÉ¯Ét
    'lpKeyName===é╖ï□ôÓé╠â^âCâgâïé­ì╚æOé╔É¯Ét
    'lpDefault== é╖ï□ôÓéí«é»é╜é╟é┐é═Ä¤é╠âpâëâüü[â^é–ÅæéŁÅ|éÈ
    'lpReturnedString===étéªéższé»é╜드éÓé╠
    'nSize=== lpReturnedStringé╠ŹšæÕé╠Ä¤é╠
    '´╝êéôī▓é╣é╜é╞é╟é│é╜é╓éÓé©éþé└é½é­É¦īäé╣é╠é▐éß■|éÈéå£
    'lpFileName = é╗é╠ā^âCâgâïéÓĢté»é┼ÅæéēéĄé▄é╖

    Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" Alias "WritePrivateProfileStringA" (ByVal lpAppName As String,
                                                                                                      ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Declared with a ByVal String buffer that the API fills in place; nSize tells it how many
    ''' characters it may write.
    ''' </summary>
    Declare Function GetPrivateProfileString Lib "KERNEL32.DLL" Alias "GetPrivateProfileStringA" (ByVal lpAppName As String,
                                                                                                 ByVal lpKeyName As String, ByVal lpDefault As String,
                                                                                                 ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Public Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(ByVal Value As String)
            _FileName = Value
        End Set
    End Property

    Public Function GetIni(ByVal ApName As String, ByVal KeyName As String, Optional ByVal Defaults As String = "") As String

        Try
            Dim _FileName As String = Me._FileName
            Dim RS As String ''''''É╡é╞é┐é╟éÒé³     
            ' The buffer is 255 characters wide, so any stored value longer than this comes back
            ' cut off.
            RS = Space(255)
            GetPrivateProfileString(ApName, KeyName, Defaults, RS, Len(RS), _FileName)
            ' The API ends the copied text with a null, so this keeps only the characters before
            ' it; a stored "abc" gives a buffer of "abc", a null, then padding, which trims to
            ' "abc".
            RS = Left(RS, InStr(RS, Chr(0)) - 1)
            Return RS
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub PutIni(ByVal ApName As String, ByVal KeyName As String, ByVal Param As String)
        Try
            ' This reads the _FileName field directly, so FileName must already hold the target
            ' path.
            WritePrivateProfileString(ApName, KeyName, Param, _FileName)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

End Class
