' Gives the XML export form its public access state, the patient-list binding and keyboard
' shortcuts. Assigning SrcDanhSachBN is the single entry point for new data: it adds the helper
' columns, flags rows that cannot be exported, counts patients, pre-selects rows and refreshes the
' grid and counters. DoProcessCmdKey receives every command key through ProcessCmdKey. The XmlPath
' and TimeAuto setters keep their text boxes in sync, and TimeAuto also persists its value.
Imports CommonComponents
Imports LrHelperCore
Imports LrSystemCore

Partial Public Class frmXuatXML
    Inherits System.Windows.Forms.Form

    Public Property AccessFlag As AccessFlags
        Get
            Return _AccessFlag
        End Get
        Protected Friend Set(ByVal value As AccessFlags)
            _AccessFlag = value
        End Set
    End Property
    Public ReadOnly Property IsViewMode As Boolean
        Get
            ' View mode holds only when the access flag is exactly DuLieu; any other flag counts
            ' as not view mode.
            Return _AccessFlag = AccessFlags.DuLieu
        End Get
    End Property
    Public ReadOnly Property KeyLuuVet As String
        Get
            Return "frmXuatXML_XmlTool"
        End Get
    End Property
    ''' <summary>
    ''' The getter casts the grid's DataSource, so it returns whatever table was last assigned here,
    ''' or Nothing.
    ''' </summary>
    Private Property SrcDanhSachBN As DataTable
        Get
            Return CType(dtgDanhSachBN.DataSource, DataTable)
        End Get
        Set(ByVal value As DataTable)
            If value IsNot Nothing Then
                Dim col As DataColumn = Nothing

                ' Each helper column is added only when it is missing, so assigning the same table
                ' twice does not fail on a duplicate column.
                If Not value.Columns.Contains("chon") Then
                    col = New DataColumn("chon", GetType(Boolean))
                    col.DefaultValue = False
                    value.Columns.Add(col)
                End If


                If Not value.Columns.Contains("loi") Then
                    col = New DataColumn("loi", GetType(Boolean))
                    value.Columns.Add(col)
                End If

                If Not value.Columns.Contains("trangthai") Then
                    col = New DataColumn("trangthai", GetType(String))
                    value.Columns.Add(col)
                End If

                Dim lstrv As List(Of DataRow) = value.AsEnumerable().ToList()
                lstrv.ForEach(Sub(r)
                                  ' A row gets the not-discharged message when the checkin130 test
                                  ' passes and both ngayrv and ngaytt are null. The status is set
                                  ' before pre-selection runs below.
                                  If Not ModGiapSys.IsDBNull(r("checkin130"), False) AndAlso ModGiapSys.IsDBNull(r("ngayrv")) AndAlso ModGiapSys.IsDBNull(r("ngaytt")) Then
                                      r("trangthai") = "Không thể xuất XML cho bệnh nhân chưa đăng ký ra viện (kết thúc khám bệnh)."
                                  End If
                              End Sub)
            End If

            _slBenhNhan = 0
            ' Patients are counted by distinct makcb, not by rows. For example, rows with makcb A,
            ' A and B give a total of 2. A Nothing table gives 0.
            If value IsNot Nothing Then _slBenhNhan = value.AsEnumerable().Select(Function(r) r("makcb").ToString).Distinct().Count
            lblSoLuong.Text = "Tổng số: " & _slBenhNhan

            If value IsNot Nothing Then
                For Each row As DataRow In value.Rows
                    ' Pre-selection only sets chon to True and never clears it, so rows that
                    ' already had chon True stay selected.
                    If ChkCoTheThaoTac(row) Then row("chon") = True
                Next
            End If
            ' The table is bound only after its columns and values are prepared, so the grid shows
            ' the finished data in one pass.
            dtgDanhSachBN.DataSource = value
            expCheck.UpdateCheckState(dtcChon)
            CapNhatSoBenhNhan()
        End Set
    End Property
    Private ReadOnly Property DefaultViewDS As DataView
        Get
            Return If(SrcDanhSachBN Is Nothing, Nothing, SrcDanhSachBN.DefaultView)
        End Get
    End Property

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Return DoProcessCmdKey(msg, keyData)
    End Function

    Public Overloads Sub ReLoad(Optional ByRef msg As String = "")
        ' Loads all records while the patient-type selector has no data source, otherwise only
        ' classified patients.
        ReLoad(If(mtsDoiTuong.DataSource Is Nothing, Datas.All, Datas.BnDaPhanLoai))
    End Sub

    Public Overloads Function DoProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim activectrl As Object = ActiveControl
        ' Descends through nested containers that expose ActiveControl to reach the innermost
        ' focused control. The call is late bound on Object.
        While Not activectrl Is Nothing AndAlso Not activectrl.GetType.GetProperty("ActiveControl") Is Nothing
            activectrl = activectrl.ActiveControl
        End While

        ' Ctrl+Shift+R is checked before the Enter and shortcut cases. Returning True marks the
        ' key as handled.
        If keyData = (Keys.Control Or Keys.Shift Or Keys.R) Then
            ReLoad()
            Return True
        ElseIf keyData = Keys.Enter AndAlso rtxtMaKCB.ContainsFocus Then
            'Xử lý giống keyDown của rtxtMaKCB
            Return MyBase.ProcessCmdKey(msg, keyData)
        Else
            Select Case keyData
                Case Keys.Escape
                    btnThoat.PerformClick()
                    Return True
                Case Keys.F5
                    btnNap.PerformClick()
                    Return True
                Case Keys.F10
                    btnExcel.PerformClick()
                    Return True
                Case Keys.F12
                    btnChay.PerformClick()
                    Return True
                Case Keys.Control Or Keys.Shift Or Keys.O
                    btnMoThuMuc.PerformClick()
                    Return True
                Case Else
                    ' Number entry for txtSoBN, then time entry for txtGioTD, then cursor movement
                    ' each get a chance in turn. Only unhandled keys fall through to the base
                    ' class.
                    If NhapSo(ctrl:=activectrl, keyData:=keyData, chophepsua:=False, chophepxoa:=True, txts:=txtSoBN) Then
                        Return True
                    ElseIf NhapGio(keyData, activectrl, True, txtGioTD) Then
                        Return True
                    ElseIf DiChuyenConTro(keyData, activectrl) Then
                        Return True
                    Else
                        Return MyBase.ProcessCmdKey(msg, keyData)
                    End If
            End Select

        End If
    End Function

    Protected Property XmlPath As String
        Set(ByVal value As String)
            _XmlPath = value
            txtXmlPath.Text = XmlPath
        End Set
        Get
            Return _XmlPath
        End Get
    End Property

    Protected Property CfgSection As String
        Set(ByVal value As String)
            _CfgSection = value
        End Set
        Get
            Return _CfgSection
        End Get
    End Property
    Protected Property TimeAuto As TimeSpan
        Set(ByVal value As TimeSpan)
            _TimeAuto = value
            txtGioTD.Text = _TimeAuto.ToString
            ' The new time is written to three stores (config, INI file and user settings), and
            ' the settings are saved at once.
            Configs.WriteConfig(CfgKeys.TgTuDongChay, CfgSection, _TimeAuto)
            IniFile.WriteString(CfgKeys.TgTuDongChay, CfgSection) = _TimeAuto.ToString
            My.Settings.TgTuDongChay = _TimeAuto
            My.Settings.Save()
        End Set
        Get
            Return _TimeAuto
        End Get
    End Property
    Protected ReadOnly Property SuDungKySo As Boolean
        Get
            Select Case XmlConfigs.SuDungKySo
                Case SuDungKySos.KhongSuDung
                    Return False
                Case SuDungKySos.SuDung
                    Return True
                Case Else
                    ' When the XML config neither forces signing on nor off, signing is used only
                    ' if the module setting equals 1.
                    Return ModThietLap.xml130SuDungKySo = 1
            End Select
        End Get
    End Property
#Region "Designer"
#End Region
End Class
