Namespace LrSystemCore
    ''' <summary>Session globals of the logged-in user and the working context (set by the start-up/log-in code).</summary>
    Partial Public Module ModSystem
        Public iNguoiDungID_ As Integer
        Public iMaNguoiDung_ As Integer
        Public sTenDangNhap_ As String = ""
        Public sHoTenNguoiDung_ As String = ""
        Public sTenMayCon_ As String = Environment.MachineName
        Public sIdMay_ As String = ""
        ''' <summary>The vendor's software account: unlocks the hidden options.</summary>
        Public bTaiKhoanPhanMem_ As Boolean
        Public bTaiKhoanQuanTri_ As Boolean
        ''' <summary>The patient (makcb) the screens follow.</summary>
        Public sMakcbLink As String = ""
        ''' <summary>The department the user works in.</summary>
        Public sMakkWorking As String = ""
        ''' <summary>The user's rights for CheckQuyen (columns loaiquyen, tenquyen, chucnang, makk).</summary>
        Public DanhSachQuyen_ As DataTable

        Public Event ConfigChanged As EventHandler

        Public Function IsAdmin() As Boolean
            Return bTaiKhoanQuanTri_ OrElse bTaiKhoanPhanMem_
        End Function

        ''' <summary>True while a designer hosts the code.</summary>
        Public Function CheDoThietKe() As Boolean
            Return ModPrirenorSys.DesignMode()
        End Function

        ''' <summary>Appends a line (time, user, text) to Logs\yyyyMMdd.log beside the program.</summary>
        Public Sub SaveLog(ByVal text As String, ParamArray ByVal more() As Object)
            Try
                Dim dir = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Logs")
                IO.Directory.CreateDirectory(dir)
                IO.File.AppendAllText(IO.Path.Combine(dir, Date.Now.ToString("yyyyMMdd") & ".log"),
                    Date.Now.ToString("HH:mm:ss") & vbTab & sTenDangNhap_ & vbTab & text & If(more IsNot Nothing AndAlso more.Length > 0, vbTab & String.Join(vbTab, more), "") & Environment.NewLine)
            Catch ex As Exception
            End Try
        End Sub

        Public Sub OnConfigChanged()
            RaiseEvent ConfigChanged(Nothing, EventArgs.Empty)
        End Sub
    End Module
End Namespace
