Imports CommonComponents
Imports DanhSachBN
Imports HDDT6.LrHddt6Ult
Imports LrConnectData
Imports LrHelperCore
Imports LrHelpers
Imports LrHelpersKySo
Imports LrPhieuKham
Imports LrDllSupport
Imports LrSystemCore
Partial Public Class frmThuTienV2
    Inherits Form

    ''' <summary>
    ''' Holds the string keys the form uses to look up entries. Each value is the literal text the
    ''' entry is stored and read under, so renaming a field leaves saved data reachable, but editing
    ''' its string does not.
    ''' </summary>
    Public Class AddParamKeys
        Public Shared MaHinhThucTT As String = "MaHinhThucTT"
    End Class

    ''' <summary>
    ''' Keys for the screen's saved options. Changing a string means settings saved under the old
    ''' key are no longer read.
    ''' </summary>
    Protected Class KeyMiniCfgs
        Public Shared ChkTuDongIn As String = "chkTuDongIn"
        Public Shared CbxTuDongIn As String = "cbxTuDongIn"
        Public Shared TuDongXuatHdSauLuu As String = "tuDongXuatHdSauLuu"
        ''' <summary>
        ''' The field name lacks the "chk" prefix that its key text carries, so search by the string
        ''' when tracing where it is stored.
        ''' </summary>
        Public Shared MacDinh As String = "chkMacDinh"
        Public Shared ChkTdTachPhieu As String = "chkTdTachPhieu"
        Public Shared NhoLoaiChiPhi As String = "nhoLoaiChiPhi"
        Public Shared LoaiChiPhiThu As String = "loaiChiPhiThu"
    End Class

#Region "Cfgs"
    Protected Class CfgKeys
        ''' <summary>
        ''' These are Shared properties rather than fields, so any assignment changes the key for
        ''' every caller.
        ''' </summary>
        Public Shared Property DocViewerZoomFactor As String = "DocViewerZoomFactor"
        Public Shared Property ShowMoreInfo As String = "ShowMoreInfo"
    End Class
#End Region

End Class
