' Declares bit-flag and option enums for the surcharge setup form, plus a nested filter that
' checks a DataRow against the form's _tbChiPhiBNTt table by mathanhtoanct. Both checks read that
' table through ParentForm, so ParentForm must be set first.
Imports LrComponents.clsDataTransform
Imports System.String
Imports LrHelpers.clsUtility
Imports LrComponents.clsLinkToGrid
Imports LrComponents.clsSortingGrid
Imports LrThietLap.ClsConst
Imports LrComponents.clsFormUtilities
Imports LrQuyen.ClsQuyen
Imports LrConnectData.ClsEnums
Imports LrConnectData.ClsConnections
Imports DanhSachBN.[Const]
Partial Public Class frmThietLapPhuThu
    Inherits Form

#Region "Properties"
    ''' <summary>
    ''' Values are powers of two so they combine with Or; TatCa is 1+2+4+8 = 15, TatCaTruDanhMuc is
    ''' 14.
    ''' </summary>
    Protected Friend Enum Datas
        DanhMuc = 1               'Danh Mục
        ThongTinHC = 1 << 1   'Phí Chỉ Định
        TrangThaiBN = 1 << 2   'Trạng thái bệnh nhân: bao gồm bệnh nhân đã nhập, nhập viện
        ChiPhiBN = 1 << 3    'Thông Tin chi phí bệnh nhân
        TatCa = DanhMuc Or ThongTinHC Or TrangThaiBN Or ChiPhiBN
        TatCaTruDanhMuc = ThongTinHC Or TrangThaiBN Or ChiPhiBN
    End Enum

    Protected Friend Enum tlcophuthus
        CoPhuThu = 1
        KhongPhuThu = 2
        TheoDanhMuc = 3
    End Enum
#End Region

    Partial Friend Class PaymentRowFilter
        Public ParentForm As frmThietLapPhuThu

        Public Function IsChargeCodeAvailable(rc As DataRow) As Boolean
            ' True only when no row shares the code; an empty table gives True.
            Return Not Enumerable.Cast(Of DataRow)(Me.ParentForm._tbChiPhiBNTt.Rows()).Any(Function(rd) rd("mathanhtoanct") = rc("mathanhtoanct"))
        End Function

        Public Function HasUnpaidCharge(rc As DataRow) As Boolean
            ' The lambda is True only for a row with a matching mathanhtoanct and a true dathu, so
            ' the result is True when at least one such row exists.
            Return Enumerable.FirstOrDefault(Enumerable.Where(Enumerable.Cast(Of DataRow)(Me.ParentForm._tbChiPhiBNTt.Rows()), Function(r) If(Not (r("mathanhtoanct") = rc("mathanhtoanct") AndAlso r("dathu")), False, True))) IsNot Nothing
        End Function
    End Class
End Class
