' Stand-in for LrKyVanTay.dll, the fingerprint reader host (Nitgen). There is no reader here: a "scan" always
' succeeds and is remembered for this process only, by patient, form and form key.
Public Class VanTayHelper
    Private Shared ReadOnly _signed As New HashSet(Of String)

    Private Shared Function Key(maKCB As String, maPhieu As String, keyPhieu As String) As String
        Return maKCB & "|" & maPhieu & "|" & keyPhieu
    End Function

    Public Shared Function DaKyVanTay(maKCB As String, maPhieu As String, keyPhieu As String) As Boolean
        SyncLock _signed
            Return _signed.Contains(Key(maKCB, maPhieu, keyPhieu))
        End SyncLock
    End Function

    Public Shared Function KyVanTay(makcb As String, maPhieu As String, keyPhieu As String) As Boolean
        SyncLock _signed
            _signed.Add(Key(makcb, maPhieu, keyPhieu))
        End SyncLock
        Return True
    End Function

    Public Shared Function HuyKyVanTay(makcb As String, maPhieu As String, keyPhieu As String) As Boolean
        SyncLock _signed
            Return _signed.Remove(Key(makcb, maPhieu, keyPhieu))
        End SyncLock
    End Function
End Class
