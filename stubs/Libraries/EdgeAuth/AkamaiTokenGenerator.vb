' Stand-in for the Akamai EdgeAuth token library (com.Akamai.EdgeAuth), written from its one caller
' (frmMainMDI.CreateAkamaiTokenCookie). It builds the token from its input: the expiry time
' (now + Window seconds, as Unix seconds), the ACL and an HMAC-SHA256 over those two fields keyed
' with the hex-decoded Key, joined as "exp=…~acl=…~hmac=…". A key that is not hex throws.
Imports System.Security.Cryptography
Imports System.Text

Namespace com.Akamai.EdgeAuth

    ''' <summary>トークン生成の入力: 鍵 (16 進文字列)、有効秒数、ACL。</summary>
    Public Class AkamaiTokenConfig
        Public Property Key As String
        Public Property Window As Long
        Public Property Acl As String
    End Class

    Public Class AkamaiTokenGenerator

        Public Shared Function GenerateToken(ByVal config As AkamaiTokenConfig) As String
            Dim expiry As Long = DateTimeOffset.UtcNow.ToUnixTimeSeconds() + config.Window
            Dim fields As String = "exp=" & expiry.ToString() & "~acl=" & config.Acl
            Using hmac As New HMACSHA256(HexToBytes(config.Key))
                Dim mac As Byte() = hmac.ComputeHash(Encoding.UTF8.GetBytes(fields))
                Return fields & "~hmac=" & BitConverter.ToString(mac).Replace("-", "").ToLowerInvariant()
            End Using
        End Function

        Private Shared Function HexToBytes(ByVal hex As String) As Byte()
            If String.IsNullOrEmpty(hex) OrElse hex.Length Mod 2 <> 0 Then
                Throw New ArgumentException("The token key must be an even-length hex string.", "Key")
            End If
            Dim bytes(hex.Length \ 2 - 1) As Byte
            For i As Integer = 0 To bytes.Length - 1
                If Not Byte.TryParse(hex.Substring(i * 2, 2), Globalization.NumberStyles.AllowHexSpecifier, Nothing, bytes(i)) Then
                    Throw New ArgumentException("The token key is not a hex string.", "Key")
                End If
            Next
            Return bytes
        End Function

    End Class

End Namespace
