' Reloads the form's data through DoGetData with _flgIgnore raised, shows any error, then rebuilds
' the interface; the shorter overloads default the message and show=True.
Imports LrSystemCore.ModPrirenorSys

Partial Public Class frmThuChi
    Inherits Form

    Protected Friend Function ReLoad(data As Datas, show As Boolean, ByRef msg As String) As Boolean
        ' Only the outermost call raises and later clears _flgIgnore, so nested reloads leave it
        ' set.
        Dim flg = _flgIgnore
        If Not flg Then _flgIgnore = True
        DoGetData(MaKCB, MaThuChi, data, show, msg)
        If Not flg Then _flgIgnore = False
        ' "$$$$" markers are removed from the message before it is shown.
        If Not IsNullOrEmpty(msg) Then ErrorMessage(msg.Replace("$$$$", ""), "", Not flg, True)
        InitInterface()
        Return IsNullOrEmpty(msg)
    End Function

    Protected Friend Function ReLoad(data As Datas, show As Boolean) As Boolean
        Dim msg As String = ""
        ReLoad(data, show, msg)
        Return IsNullOrEmpty(msg)
    End Function

    Protected Friend Function ReLoad(data As Datas) As Boolean
        Return ReLoad(data, True)
    End Function

End Class
