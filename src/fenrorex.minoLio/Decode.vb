' Encrypts UTF-8 text with RijndaelManaged and returns it as a hex string, and reverses that. Key
' and IV strings become bytes by UTF-8, and the algorithm's default mode and padding are used.
' AESEncode writes plaintext through an encrypting CryptoStream into a MemoryStream and
' hex-encodes the result with byte2HexString. AESDecode parses that hex with hexString2Byte, then
' decrypts it the same way. Both return their result through the ByRef argument.
Imports System.Text
Imports System.Net.Sockets
Imports System.IO
Imports System.Security.Cryptography

Public Class Decode

    '    http://msdn.microsoft.com/ja-jp/library/system.security.cryptography.aut_tutorial_k1.aspx
    Public Shared Sub AESEncode(ByVal key As String, ByVal vec As String, ByVal txtOriginal As String, ByRef txtEnc As String)

        'RijndaelManagedオブジェクトの作成
        'キーは必ず32bytes、IVは必ず16bytesである必要があるが、
        'この矛盾はコードでは解消されないため、注意が必要
        Dim bytesE() As Byte = System.Text.Encoding.UTF8.GetBytes(txtOriginal)
        Dim bytesKey() As Byte = System.Text.Encoding.UTF8.GetBytes(key)
        Dim bytesIv() As Byte = System.Text.Encoding.UTF8.GetBytes(vec)

        Using rijndael As New RijndaelManaged()

            Using ms As New MemoryStream()

                '暗号化および書き込みするためのCryptoStreamの作成
                Using cryptStream As New CryptoStream( _
                    ms, rijndael.CreateEncryptor(bytesKey, bytesIv), _
                    CryptoStreamMode.Write)

                    'CryptoStreamへデータを書き込み（暗号化される）
                    Dim bytesIn As Byte() = bytesE
                    cryptStream.Write(bytesIn, 0, bytesIn.Length)
                    ' Closing the CryptoStream flushes the final padded block into ms. Without it,
                    ' the last block would be missing from ms.ToArray.
                    cryptStream.Close()

                    ' ToArray still returns the buffered bytes after the closed CryptoStream has
                    ' closed ms.
                    Dim strEnc As String = byte2HexString(ms.ToArray)
                    txtEnc = strEnc
                    ms.Close()
                End Using
            End Using

        End Using
    End Sub

    Public Shared Sub AESDecode(ByVal key As String, ByVal vec As String, ByVal txtEnc As String, ByRef txtDec As String)

        Dim bytesD() As Byte = hexString2Byte(txtEnc)

        'RijndaelManagedオブジェクトの作成
        'キーは必ず32bytes、IVは必ず16bytesである必要があるが、
        'この矛盾はコードでは解消されないため、注意が必要
        Dim bytesKey() As Byte = System.Text.Encoding.UTF8.GetBytes(key)
        Dim bytesIv() As Byte = System.Text.Encoding.UTF8.GetBytes(vec)

        Using rijndael As New RijndaelManaged()

            Using ms As New MemoryStream()

                '復号化および書き込みするためのCryptoStreamの作成
                Using cryptStream As New CryptoStream( _
                    ms, rijndael.CreateDecryptor(bytesKey, bytesIv), _
                    CryptoStreamMode.Write)

                    'CryptoStreamへデータを書き込み（復号化される）
                    Dim bytesIn As Byte() = bytesD
                    cryptStream.Write(bytesIn, 0, bytesIn.Length)
                    ' Closing flushes the final block and strips its padding. A wrong key or IV,
                    ' or altered ciphertext, can make this throw.
                    cryptStream.Close()

                    ' This mirrors the UTF-8 encoding that AESEncode applied to the plaintext.
                    Dim strDec As String = System.Text.Encoding.UTF8.GetString(ms.ToArray)
                    txtDec = strDec
                    ms.Close()
                End Using
            End Using

        End Using
    End Sub

    Public Shared Function hexString2Byte(ByVal data As String) As Byte()
        ' The input is expected to be hex digit pairs. For example, "0AFF" has length 4, so it
        ' gives two bytes.
        Dim lenData As Integer = CInt(data.Length / 2)
        Dim Bdata As Byte() = New Byte((lenData - 1)) {}
        For i As Integer = 0 To lenData - 1
            Dim sdata As String = data.Substring(i * 2, 2)
            ' Base-16 parsing accepts either letter case. Non-hex characters throw a
            ' FormatException.
            Bdata(i) = Convert.ToByte(sdata, 16)
        Next
        Return Bdata
    End Function

    Public Shared Function byte2HexString(ByVal data As Byte()) As String
        ' BitConverter gives "0A-FF". Removing the dashes leaves uppercase "0AFF", two characters
        ' per byte, which hexString2Byte reads back.
        Return System.BitConverter.ToString(data).Replace("-", "")
    End Function

End Class
