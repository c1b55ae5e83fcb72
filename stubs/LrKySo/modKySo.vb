' Stand-in for LrKySo.dll, the digital-signing host (USB token / signing services). It signs with an RSA key it
' makes itself for this process (no certificate, no device), so a signature made here proves nothing outside it.
Imports System.Security.Cryptography

Public Module modKySo
    Private ReadOnly _key As New RSACryptoServiceProvider(2048)

    ''' <summary>Signs param's data (or its key data) with the process key; signData gets the signature (base64), signer and time.</summary>
    Public Function ThucHienKy(param As LrSystemCore.BVSTSignParameter, ByRef signData As LrSystemCore.BVSTSignatureData, ByRef msg As String) As Boolean
        msg = ""
        If param Is Nothing Then msg = "BVSTSignParameter Nothing." : Return False
        Dim data = Text.Encoding.UTF8.GetBytes(If(String.IsNullOrEmpty(param.Data), param.TableName & "|" & param.KeyData & "|" & param.SubKeyData, param.Data))
        signData = New LrSystemCore.BVSTSignatureData With {.MaNVKy = param.MaNV, .NgayKy = DateTime.Now,
            .SignedData = Convert.ToBase64String(_key.SignData(data, CryptoConfig.MapNameToOID("SHA256")))}
        Return True
    End Function

    ''' <summary>Nothing is stored by this stand-in, so cancelling a signature always succeeds.</summary>
    Public Function ThucHienHuyKy(param As LrSystemCore.BVSTUnsignParameter, ByRef msg As String) As Boolean
        msg = ""
        Return param IsNot Nothing
    End Function
End Module
