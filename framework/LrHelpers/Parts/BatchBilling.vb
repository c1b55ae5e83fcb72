' Framework members the batch billing screens (014, 015, 029) call that no other file holds.
Imports LrSystemCore

Namespace LrHelperCore
    Partial Public Class BtnThanhToan
        ''' <summary>The audit key of a patient's payment: the one frmThanhToan keeps (frmThanhToan~makcb).</summary>
        Public Shared Function GetKeyLuuVet(ByVal makcb As String) As String
            Return ModPrirenorSys.StrJoin({"frmThanhToan", makcb}, "~", "{", "}")
        End Function
    End Class

    Partial Public Module ModCLS
        ''' <summary>
        ''' Marks every lab/imaging order of makcb not yet done as done by nguoiThucHien (ordered by
        ''' nguoiChiDinh) at ngay (now when not given), through the hospital database's spduyetlamtatca;
        ''' "" or the error.
        ''' </summary>
        Public Function DuyetLamTatCa(ByVal makcb As String, ByVal nguoiChiDinh As Integer, ByVal nguoiThucHien As Integer, ByVal ngay As Date, ByVal luuVet As Boolean) As String
            Dim msg As String = ""
            ModConnectData.duLieuLamViec_.StoredExec("spduyetlamtatca", msg, "makcb", SqlDbType.NVarChar, makcb, "nguoichidinh", SqlDbType.Int, nguoiChiDinh,
                                                     "nguoithuchien", SqlDbType.Int, nguoiThucHien, "ngay", SqlDbType.DateTime, If(ngay = Nothing, ModConnectData.duLieuLamViec_.Now, ngay),
                                                     "luuvet", SqlDbType.Bit, luuVet)
            Return msg
        End Function
    End Module
End Namespace
