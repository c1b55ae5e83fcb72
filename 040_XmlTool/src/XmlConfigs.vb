''' <summary>
''' The settings of the XML export program: the signing setup (frmThietLapKySo) and the switches frmXuatXML reads.
''' Kept per user through CommonComponents.Configs, section "XmlConfigs"; ReadConfig loads them at start, SaveConfig stores them.
''' </summary>
Public NotInheritable Class XmlConfigs
    Private Const Section As String = "XmlConfigs"

    Public Shared Property SuDungKySo As SuDungKySos = SuDungKySos.TheoTlHeThong
    Public Shared Property NhaCungCapKySo As NhaCungCapKySos = NhaCungCapKySos.USBToken
    Public Shared Property SerialToken As String = ""
    Public Shared Property EFYUUID As String = ""
    Public Shared Property EFYPIN As String = ""
    Public Shared Property VNPTUrl As String = ""
    Public Shared Property VNPTClientID As String = ""
    Public Shared Property VNPTClientSecret As String = ""
    Public Shared Property VNPTUID As String = ""
    Public Shared Property VNPTPassword As String = ""
    Public Shared Property VNPTUserSecret As String = ""
    Public Shared Property NorrodorUrl As String = ""
    Public Shared Property NorrodorNvKy As Object = Integer.MinValue
    ''' <summary>Export only XML 130 (test run of decision 3176); the automatic run is then off.</summary>
    Public Shared Property XuatTestXML3176 As Boolean = False
    ''' <summary>The already-exported state is not updated (shared data not fully synchronised); the automatic run is then off.</summary>
    Public Shared Property KhongCnTtDaXuat As Boolean = False
    ''' <summary>Paid patients are loaded only this many days after payment.</summary>
    Public Shared Property SoNgayNapBenhNhanTT As Integer = 0

    ''' <summary>The output folder of XML 130: the one chosen on frmXuatXML (key XmlWritePath of its section), else the program setting.</summary>
    Public Shared ReadOnly Property XmlWritePath130 As String
        Get
            Return CStr(CommonComponents.Configs.ReadConfig(CfgKeys.XmlWritePath, "XmlTool", My.Settings.XmlWritePath130))
        End Get
    End Property

    Private Shared ReadOnly Ten As String() = {"SuDungKySo", "NhaCungCapKySo", "SerialToken", "EFYUUID", "EFYPIN", "VNPTUrl", "VNPTClientID", "VNPTClientSecret",
        "VNPTUID", "VNPTPassword", "VNPTUserSecret", "NorrodorUrl", "NorrodorNvKy", "XuatTestXML3176", "KhongCnTtDaXuat", "SoNgayNapBenhNhanTT"}

    ''' <summary>Loads the stored values (a value never stored keeps its default).</summary>
    Public Shared Sub ReadConfig()
        For Each t In Ten
            Dim p = GetType(XmlConfigs).GetProperty(t)
            Dim v = CommonComponents.Configs.ReadConfig(t, Section, Nothing)
            If v Is Nothing OrElse v.ToString() = "" Then Continue For
            Try
                If p.PropertyType.IsEnum Then
                    p.SetValue(Nothing, [Enum].ToObject(p.PropertyType, CInt(v)))
                ElseIf p.PropertyType Is GetType(Object) Then
                    p.SetValue(Nothing, CInt(v))
                Else
                    p.SetValue(Nothing, Convert.ChangeType(v, p.PropertyType))
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    Public Shared Sub SaveConfig()
        For Each t In Ten
            Dim v = GetType(XmlConfigs).GetProperty(t).GetValue(Nothing)
            CommonComponents.Configs.WriteConfig(t, Section, If(TypeOf v Is [Enum], CInt(v), v))
        Next
        ModSystem.OnConfigChanged()
    End Sub

    Private Sub New()
    End Sub
End Class
