' Framework members that 039 (XML 130 registration) and 040 (XML export tool) need.
Imports System.Security.Cryptography
Imports System.Text

Namespace CommonComponents

    ''' <summary>
    ''' Encrypts a text with a pass phrase (AES, key from the phrase through PBKDF2); the result is Base64 of
    ''' salt + IV + cipher text. randomSalt = False derives salt and IV from the phrase, so equal texts give equal results.
    ''' </summary>
    Public NotInheritable Class StringCipher
        Private Sub New()
        End Sub

        Public Shared Function Encrypt(plainText As String, passPhrase As String, Optional randomSalt As Boolean = True) As String
            Dim salt(31) As Byte
            If randomSalt Then
                Using rng As New RNGCryptoServiceProvider()
                    rng.GetBytes(salt)
                End Using
            Else
                Using sha As SHA256 = SHA256.Create()
                    salt = sha.ComputeHash(Encoding.UTF8.GetBytes(passPhrase))
                End Using
            End If
            Using aes As Aes = CreateAes(passPhrase, salt), ms As New IO.MemoryStream()
                ms.Write(salt, 0, salt.Length)
                ms.Write(aes.IV, 0, aes.IV.Length)
                Using cs As New CryptoStream(ms, aes.CreateEncryptor(), CryptoStreamMode.Write)
                    Dim data = Encoding.UTF8.GetBytes(plainText)
                    cs.Write(data, 0, data.Length)
                End Using
                Return Convert.ToBase64String(ms.ToArray())
            End Using
        End Function

        Public Shared Function Decrypt(cipherText As String, passPhrase As String) As String
            Dim all = Convert.FromBase64String(cipherText)
            Dim salt = all.Take(32).ToArray()
            Using aes As Aes = CreateAes(passPhrase, salt)
                aes.IV = all.Skip(32).Take(16).ToArray()
                Using ms As New IO.MemoryStream(all, 48, all.Length - 48),
                      cs As New CryptoStream(ms, aes.CreateDecryptor(), CryptoStreamMode.Read),
                      sr As New IO.StreamReader(cs, Encoding.UTF8)
                    Return sr.ReadToEnd()
                End Using
            End Using
        End Function

        Private Shared Function CreateAes(passPhrase As String, salt As Byte()) As Aes
            Dim aes As Aes = Aes.Create()
            Using kdf As New Rfc2898DeriveBytes(passPhrase, salt, 1000)
                aes.Key = kdf.GetBytes(32)
                aes.IV = kdf.GetBytes(16)
            End Using
            Return aes
        End Function
    End Class

    ''' <summary>Makes the code that stands for a value under a key (a day's verify code of a facility): SHA-256, hex.</summary>
    Public NotInheritable Class PasswordHelper
        Private Sub New()
        End Sub

        Public Shared Function CreatePassword(value As String, key As String) As String
            Using sha As SHA256 = SHA256.Create()
                Return BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(key & "|" & value))).Replace("-", "").ToLowerInvariant()
            End Using
        End Function
    End Class

End Namespace

Namespace CommonComponents

    ''' <summary>MD5 of a text (UTF-8), lower-case hex.</summary>
    Public NotInheritable Class MD5Helper
        Private Sub New()
        End Sub
        Public Shared Function GetHash(text As String) As String
            Using h As MD5 = MD5.Create()
                Return BitConverter.ToString(h.ComputeHash(Encoding.UTF8.GetBytes(If(text, "")))).Replace("-", "").ToLowerInvariant()
            End Using
        End Function
    End Class

    ''' <summary>SHA-1 of a text (UTF-8), lower-case hex.</summary>
    Public NotInheritable Class SHA1Helper
        Private Sub New()
        End Sub
        Public Shared Function GetHash(text As String) As String
            Using h As SHA1 = SHA1.Create()
                Return BitConverter.ToString(h.ComputeHash(Encoding.UTF8.GetBytes(If(text, "")))).Replace("-", "").ToLowerInvariant()
            End Using
        End Function
    End Class

    ''' <summary>How a RichTextBox takes pasted text.</summary>
    Public Enum TextModes
        RichText = 0
        PlainText = 1
    End Enum

    Public Module ModTextMode
        ''' <summary>PlainText: a paste (Ctrl+V, Shift+Insert) inserts the clipboard's plain text only.</summary>
        Public Sub SetTextMode(ByVal box As RichTextBox, ByVal mode As TextModes)
            RemoveHandler box.KeyDown, AddressOf DanVanBan
            If mode = TextModes.PlainText Then AddHandler box.KeyDown, AddressOf DanVanBan
        End Sub

        Private Sub DanVanBan(sender As Object, e As KeyEventArgs)
            If Not ((e.Control AndAlso e.KeyCode = Keys.V) OrElse (e.Shift AndAlso e.KeyCode = Keys.Insert)) Then Return
            CType(sender, RichTextBox).SelectedText = Clipboard.GetText()
            e.SuppressKeyPress = True
        End Sub
    End Module

End Namespace

Namespace LrSystemCore
    Partial Public Module ModPrirenorSys
        ''' <summary>The texts joined by separator, called on an array ("a.StrJoin(", ")").</summary>
        <Runtime.CompilerServices.Extension()>
        Public Function StrJoin(ByVal items As String(), ByVal separator As String, Optional ByVal open As String = "", Optional ByVal close As String = "") As String
            Return StrJoin(CType(items, IEnumerable(Of String)), separator, open, close)
        End Function
    End Module
End Namespace
