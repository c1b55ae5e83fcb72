Imports System.Text

Namespace LrSystemCore
    ''' <summary>The program's edition: the partner (iDoiTac) and its window icon.</summary>
    Public Module PhienBan
        Public Property iDoiTac As Integer

        ''' <summary>The window icon of the edition: the program's own icon (the default application icon when it has none).</summary>
        Public Function IcoLogo(ByVal doiTac As Integer) As Icon
            Try
                Dim ico = Icon.ExtractAssociatedIcon(Application.ExecutablePath)
                If ico IsNot Nothing Then Return ico
            Catch ex As Exception
            End Try
            Return SystemIcons.Application
        End Function
    End Module

    ''' <summary>Switches of the trace written to the console by the payment and cashier screens.</summary>
    Public NotInheritable Class WriteConsoleSettings
        Private Sub New()
        End Sub
        Public Shared Property FrmThuChiEnabled As Boolean
        Public Shared Property FrmThanhToanEnabled As Boolean
    End Class


    ''' <summary>Screen helpers of the Prirenor screens.</summary>
    Partial Public Module ModPrirenorCom
        ''' <summary>True while a designer hosts the code (Visual Studio), never at run time.</summary>
        Public Function ChkDesignMode() As Boolean
            Return ModPrirenorSys.DesignMode()
        End Function
        Public Sub WriteConsole(ByVal text As String, Optional ByVal chkFrmConsole As Boolean = True)
            Console.Write(text)
        End Sub
        ''' <summary>A trace line on the console, with the time.</summary>
        Public Sub WriteLineConsole(ByVal text As String, Optional ByVal chkFrmConsole As Boolean = True)
            Console.WriteLine(Date.Now.ToString("HH:mm:ss.fff") & " " & text)
        End Sub
        ''' <summary>Text boxes of the containers given select their whole text when entered.</summary>
        Public Sub DongBoTextBox(ByVal ParamArray containers() As Control)
            For Each c In If(containers, New Control() {})
                If c Is Nothing Then Continue For
                If TypeOf c Is TextBoxBase Then
                    RemoveHandler c.Enter, AddressOf ChonHet : AddHandler c.Enter, AddressOf ChonHet
                End If
                DongBoTextBox(c.Controls.Cast(Of Control).ToArray())
            Next
        End Sub

        Private Sub ChonHet(ByVal sender As Object, ByVal e As EventArgs)
            Dim t = CType(sender, TextBoxBase)
            t.BeginInvoke(New MethodInvoker(AddressOf t.SelectAll))
        End Sub
    End Module

    Partial Public NotInheritable Class ModGiapCom
        Private Sub New()
        End Sub
        Public Shared Sub DongBoTextBox(ByVal ParamArray containers() As Control)
            ModPrirenorCom.DongBoTextBox(containers)
        End Sub
    End Class

    Partial Public Module ModSysOld
        ''' <summary>The DataTable behind a grid or a data source (DataTable, DataView, BindingSource); filtered when a filter is given.</summary>
        Public Function GetDatatableFromDataSource(ByVal source As Object, Optional ByVal filter As String = "") As DataTable
            If TypeOf source Is DataGridView Then source = CType(source, DataGridView).DataSource
            If TypeOf source Is BindingSource Then
                Dim bs = CType(source, BindingSource)
                source = If(bs.List IsNot Nothing AndAlso TypeOf bs.List Is DataView, bs.List, bs.DataSource)
            End If
            Dim tb As DataTable = If(TypeOf source Is DataView, CType(source, DataView).Table, If(TypeOf source Is DataSet AndAlso CType(source, DataSet).Tables.Count > 0, CType(source, DataSet).Tables(0), TryCast(source, DataTable)))
            If tb Is Nothing OrElse String.IsNullOrEmpty(filter) Then Return tb
            Dim res = tb.Clone()
            For Each r In tb.Select(filter)
                res.ImportRow(r)
            Next
            Return res
        End Function

        ''' <summary>The current row of the grid (its DataRow), or the value of column col in it; Nothing when there is none.</summary>
        Public Function GetValCurentRow(ByVal grid As DataGridView, Optional ByVal col As String = "", Optional ByVal rowIndex As Integer = -1) As Object
            Dim r = ModDongBoLuoi.GetCurrentRow(grid, rowIndex)
            If r Is Nothing OrElse String.IsNullOrEmpty(col) Then Return r
            Return If(r.Table.Columns.Contains(col), r(col), Nothing)
        End Function
    End Module

    Public Module ModLinhCom
        ''' <summary>The innermost active control of the container (through nested containers).</summary>
        Public Function GetActiveControl(ByVal container As ContainerControl) As Control
            Dim c As Control = If(container Is Nothing, Nothing, container.ActiveControl)
            While TypeOf c Is ContainerControl AndAlso CType(c, ContainerControl).ActiveControl IsNot Nothing
                c = CType(c, ContainerControl).ActiveControl
            End While
            Return c
        End Function
    End Module

    ''' <summary>VietQR (NAPAS, EMVCo merchant-presented QR) payload text for a payment.</summary>
    Public NotInheritable Class VietQRHelper
        Private Sub New()
        End Sub

        ''' <summary>
        ''' The payload for amount (VND) and content: the bank account field (ID 38) is the setting
        ''' ModThietLap.chuoiDinhDanhNganHangVietQR as written; "" when that setting is empty.
        ''' </summary>
        Public Shared Function TaoQRVietQR(ByVal soTien As Integer, ByVal noiDung As String) As String
            If String.IsNullOrEmpty(ModThietLap.chuoiDinhDanhNganHangVietQR) Then Return ""
            Dim sb As New StringBuilder()
            sb.Append(Truong("00", "01")).Append(Truong("01", "12")).Append(Truong("38", ModThietLap.chuoiDinhDanhNganHangVietQR))
            sb.Append(Truong("53", "704")).Append(Truong("54", soTien.ToString())).Append(Truong("58", "VN"))
            If Not String.IsNullOrEmpty(noiDung) Then sb.Append(Truong("62", Truong("08", noiDung)))
            sb.Append("6304")
            Return sb.ToString() & Crc16(sb.ToString()).ToString("X4")
        End Function

        Private Shared Function Truong(ByVal id As String, ByVal value As String) As String
            Return id & value.Length.ToString("00") & value
        End Function

        ''' <summary>CRC-16/CCITT-FALSE (polynomial 1021, start FFFF) of the UTF-8 text.</summary>
        Public Shared Function Crc16(ByVal text As String) As Integer
            Dim crc = &HFFFF
            For Each b In Encoding.UTF8.GetBytes(text)
                crc = crc Xor (CInt(b) << 8)
                For i = 0 To 7
                    crc = If((crc And &H8000) <> 0, ((crc << 1) Xor &H1021) And &HFFFF, (crc << 1) And &HFFFF)
                Next
            Next
            Return crc
        End Function
    End Class

    ''' <summary>Files kept on the file server: paths are used as given, or under Goc when relative.</summary>
    Partial Public Class clsFileServer
        Public Property Goc As String = ""

        Private Function DuongDan(ByVal path As String) As String
            If IO.Path.IsPathRooted(path) OrElse String.IsNullOrEmpty(Goc) Then Return path
            Return IO.Path.Combine(Goc, path)
        End Function

        ''' <summary>length bytes from offset (all the rest for -1); Nothing when the file is missing.</summary>
        Public Function GetFile(ByVal path As Object, Optional ByVal offset As Long = 0, Optional ByVal length As Long = -1) As Byte()
            Dim p = DuongDan(If(path, "").ToString())
            If p = "" OrElse Not IO.File.Exists(p) Then Return Nothing
            Dim all = IO.File.ReadAllBytes(p)
            If offset <= 0 AndAlso length < 0 Then Return all
            Dim n = If(length < 0, all.Length - offset, Math.Min(length, all.Length - offset))
            Dim res(CInt(Math.Max(0, n)) - 1) As Byte
            Array.Copy(all, offset, res, 0, res.Length)
            Return res
        End Function

        ''' <summary>Stores the local file at path on the server (folders created).</summary>
        Public Function SetFile(ByVal path As Object, ByVal localFile As String) As Boolean
            Dim p = DuongDan(If(path, "").ToString())
            Dim dir = IO.Path.GetDirectoryName(p)
            If Not String.IsNullOrEmpty(dir) Then IO.Directory.CreateDirectory(dir)
            IO.File.Copy(localFile, p, True)
            Return True
        End Function
    End Class

    Partial Public Module ModSystem
        Public clsFileServer_ As New clsFileServer()
    End Module

    Partial Public Module ModPrirenorSys
        ''' <summary>ifEmpty when the value is Nothing, DBNull or empty; ifNotEmpty otherwise.</summary>
        Public Function IsNullOrEmpty(ByVal value As Object, ByVal ifEmpty As Object, ByVal ifNotEmpty As Object) As Object
            Return If(IsNullOrEmpty(value), ifEmpty, ifNotEmpty)
        End Function
    End Module

    Partial Public Class ModGiapSys
        Public Shared Function IsNullOrEmpty(ByVal value As Object, ByVal ifEmpty As Object, ByVal ifNotEmpty As Object) As Object
            Return ModPrirenorSys.IsNullOrEmpty(value, ifEmpty, ifNotEmpty)
        End Function
    End Class
End Namespace

Namespace CommonComponents
    ''' <summary>Per-user settings of the screens by section and key (kept through ModRegedit, section "Configs_" + section).</summary>
    Public NotInheritable Class Configs
        Private Sub New()
        End Sub
        Public Shared Function ReadConfig(ByVal key As String, ByVal section As String, Optional ByVal defaultValue As Object = Nothing) As Object
            Return LrSystemCore.ModRegedit.GetRegedit("Configs_" & section, key, defaultValue)
        End Function
        Public Shared Sub WriteConfig(ByVal key As String, ByVal section As String, ByVal value As Object)
            LrSystemCore.ModRegedit.SetRegedit("Configs_" & section, key, value)
        End Sub
        Public Shared Sub RemoveConfigKey(ByVal key As String, ByVal section As String)
            LrSystemCore.ModRegedit.DelRegedit("Configs_" & section, key)
        End Sub
        ''' <summary>All keys of the section with their stored values.</summary>
        Public Shared Function ReadConfigSection(ByVal section As String) As Dictionary(Of String, Object)
            Dim d As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For Each r As DataRow In LrSystemCore.ModRegedit.GetRegedit("").Rows
                If String.Equals(r("section").ToString(), "Configs_" & section, StringComparison.OrdinalIgnoreCase) Then d(r("key").ToString()) = r("value")
            Next
            Return d
        End Function
        Public Shared Sub WriteConfigSection(ByVal section As String, ByVal values As IDictionary(Of String, Object))
            If values Is Nothing Then Return
            For Each kv In values
                WriteConfig(kv.Key, section, kv.Value)
            Next
        End Sub
    End Class

    Public NotInheritable Class Logs
        Private Sub New()
        End Sub
        ''' <summary>Appends the text (with time and title) to yyyyMMdd.log in folder (Logs beside the program by default).</summary>
        Public Shared Sub SaveLog(ByVal text As String, Optional ByVal title As String = "", Optional ByVal folder As String = "")
            Try
                If String.IsNullOrEmpty(folder) Then folder = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Logs")
                IO.Directory.CreateDirectory(folder)
                IO.File.AppendAllText(IO.Path.Combine(folder, Date.Now.ToString("yyyyMMdd") & ".log"),
                                      Date.Now.ToString("HH:mm:ss.fff") & vbTab & If(title, "") & vbTab & text & Environment.NewLine)
            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>The CommonComponents name of LrSystemCore.ExEnum.</summary>
    Public NotInheritable Class ExEnum(Of T As Structure)
        Private Sub New()
        End Sub
        Public Shared Function ToDataTable(Optional ByVal all As Boolean = False) As DataTable
            Return LrSystemCore.ExEnum(Of T).ToDataTable(all)
        End Function
    End Class
End Namespace
