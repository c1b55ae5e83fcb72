' Shows and saves two optional receipt dates held in table xnthongtinbosung for one payment-detail
' key. The constructor stores that key, Load reads any stored row into the two date pickers, and
' Save reads the row again, creates it if missing, writes the picker values and sends the table
' back through CNDatatable. Escape and F2 act as shortcuts for the close and save buttons.
Imports System.Windows.Forms
Imports System.Data
Imports LrSystemCore
Imports LibsCLS.ObjectStatic

Public Class frmThongTinBoSung

#Region "Khai bao"
    ''' <summary>
    ''' Key of the xnthongtinbosung row, set once in the constructor and used as the filter for
    ''' every query.
    ''' </summary>
    Private _mathanhtoanct As Int64
    Private sMsg As String = ""
    Private dtXNBS As DataTable
#End Region

#Region "Thuoc tinh"
    Private Property mathanhtoanct() As Int64
        Set(ByVal value As Int64)
            _mathanhtoanct = value
        End Set

        Get
            Return _mathanhtoanct
        End Get
    End Property
#End Region

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        ' The shortcut only clicks the button, so the key still goes on to the base handler.
        Select Case keyData
            Case Keys.Escape
                btnThoat.PerformClick()
            Case Keys.F2
                btnLuu.PerformClick()
        End Select

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Sub New(ByVal mattct As Int64)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mathanhtoanct = mattct

    End Sub

    Private Sub frmThongTinBoSung_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        sMsg = ""
        dtXNBS = ModConnectData.duLieuLamViec_.LayBangTheoTen("xnthongtinbosung", sMsg, "mathanhtoanct=" + mathanhtoanct.ToString(), False, True, "", "")

        ' A Nothing table means the query failed, and sMsg then holds the reason shown to the
        ' user.
        If dtXNBS Is Nothing Then
            ModMsgBox.MsgBox("Có lỗi khi lấy thông tin bổ sung:" + vbCrLf + sMsg, MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
            Return
        End If

        If dtXNBS.Rows.Count > 0 Then
            ' A DBNull cell converts to an empty string, so a missing date leaves its picker at
            ' its default value.
            If dtXNBS.Rows(0)("ngaynhanbp2").ToString() <> "" Then
                txtNgayNhan2.Value = dtXNBS.Rows(0)("ngaynhanbp2")
            End If

            If dtXNBS.Rows(0)("ngaynhanbp3").ToString() <> "" Then
                txtNgayNhan3.Value = dtXNBS.Rows(0)("ngaynhanbp3")
            End If
        End If
    End Sub

    Private Sub btnLuu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLuu.Click

        ' The row is fetched again, so the save works on what is stored now rather than on the
        ' table read at load time.
        dtXNBS = ModConnectData.duLieuLamViec_.LayBangTheoTen("xnthongtinbosung", sMsg, "mathanhtoanct=" + mathanhtoanct.ToString(), False, True, "", "")


        Dim _row As DataRow

        If dtXNBS Is Nothing Then
            ModMsgBox.MsgBox("Có lỗi khi lấy thông tin bổ sung:" + vbCrLf + sMsg, MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
            Return
        End If

        ' With no row for this key, a new one carrying the key is added, so the save inserts it.
        ' Otherwise the first row is updated.
        If dtXNBS.Rows.Count = 0 Then
            _row = dtXNBS.NewRow()
            _row("mathanhtoanct") = mathanhtoanct
            dtXNBS.Rows.Add(_row)
        Else
            _row = dtXNBS.Rows(0)
        End If


        ' An unset picker value (Nothing) is stored as DBNull.
        _row("ngaynhanbp2") = If(txtNgayNhan2.Value = Nothing, DBNull.Value, CObj(txtNgayNhan2.Value))
        _row("ngaynhanbp3") = If(txtNgayNhan3.Value = Nothing, DBNull.Value, CObj(txtNgayNhan3.Value))

        sMsg = ""
        If ModConnectData.duLieuLamViec_.CNDatatable(dtXNBS, "xnthongtinbosung", sMsg, True) = False Then
            ModMsgBox.MsgBox("Có lỗi khi lưu thông tin bổ sung:" + vbCrLf + sMsg, MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
            Return
        End If

        ModMsgBox.MsgBox("Lưu thông tin thành công!", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)

    End Sub

    Private Sub btnThoat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnThoat.Click
        Me.Close()
    End Sub

End Class
