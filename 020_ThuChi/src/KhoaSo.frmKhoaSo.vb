' Book locking (khóa sổ / khóa ca thu chi), opened from the cashier (020) and the cashier summaries (027, 028).
Imports LrSystemCore

Namespace Global.KhoaSo

    ''' <summary>The books that can be locked; a user's rights and the kind to lock are combined with Or.</summary>
    <Flags()> Public Enum DsKhoaSos
        ThuChi = 1
        Thu_Chi = 1
        TamUng = 2
        Tam_ung = 2
        ThuChiKhac = 4
        ThuHo = 8
        YLenh = 16
        VienPhi = 32
        KhoaSoTheoTungPhieu = 64
        KhoaSoPhieuChon = 128
        KhoaSo = 256
        Admin = 512
        All = 1023
    End Enum

    ''' <summary>maloaikhoaso: what a lock covers (one slip, a cashier shift, a shift of a cashier, a month).</summary>
    Public Enum MaLoaiKhoaSos
        DortalorPhieu = 1
        KhoaCa = 2
        KhoaCaTN = 3
        KhoaSoThang = 4
    End Enum

    ''' <summary>
    ''' Locks the books of one kind up to a date: the kinds the user may lock are listed (the default one chosen), the
    ''' lock is checked by spchkkhoaso and recorded in khoaca; the dialog then answers Yes.
    ''' </summary>
    Public Class frmKhoaSo
        Inherits Form

        Public Enum KhoaSoQuyen
            All = DsKhoaSos.All
            ThuChiTienKhac = DsKhoaSos.ThuChi Or DsKhoaSos.TamUng Or DsKhoaSos.ThuChiKhac
        End Enum

        Public Enum LoaiKhoa
            KhoaThuChi = DsKhoaSos.ThuChi
            ChotTonQuy = DsKhoaSos.KhoaSo
        End Enum

        Public ReadOnly Property Quyen As DsKhoaSos
        Public Property DB As ConnectData = duLieuLamViec_
        Protected cboLoai As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 220}
        Protected dtpDenNgay As New DateTimePicker With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "dd/MM/yyyy HH:mm", .Width = 160}
        Protected WithEvents btnKhoaSo As New Button With {.Text = "Khóa sổ", .AutoSize = True}
        Protected WithEvents btnThoat As New Button With {.Text = "Thoát", .AutoSize = True, .DialogResult = DialogResult.Cancel}

        Public Sub New(ByVal quyen As DsKhoaSos, ByVal macDinh As DsKhoaSos)
            Me.Quyen = quyen
            Text = "Khóa sổ"
            AutoSize = True : AutoSizeMode = AutoSizeMode.GrowAndShrink
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            Dim fpn As New FlowLayoutPanel With {.AutoSize = True, .Dock = DockStyle.Fill}
            fpn.Controls.AddRange({cboLoai, dtpDenNgay, btnKhoaSo, btnThoat})
            Controls.Add(fpn)
            CancelButton = btnThoat
            For Each v As DsKhoaSos In {DsKhoaSos.ThuChi, DsKhoaSos.TamUng, DsKhoaSos.ThuChiKhac, DsKhoaSos.ThuHo, DsKhoaSos.YLenh,
                                        DsKhoaSos.VienPhi, DsKhoaSos.KhoaSoTheoTungPhieu, DsKhoaSos.KhoaSoPhieuChon, DsKhoaSos.KhoaSo}
                If (quyen And v) = v Then
                    cboLoai.Items.Add(v)
                    If (macDinh And v) = v AndAlso cboLoai.SelectedIndex < 0 Then cboLoai.SelectedItem = v
                End If
            Next
            If cboLoai.SelectedIndex < 0 AndAlso cboLoai.Items.Count > 0 Then cboLoai.SelectedIndex = 0
            dtpDenNgay.Value = Date.Now
            btnKhoaSo.Enabled = cboLoai.Items.Count > 0
        End Sub

        Public Sub New(ByVal quyen As KhoaSoQuyen, ByVal loai As LoaiKhoa)
            Me.New(CType(quyen, DsKhoaSos), CType(loai, DsKhoaSos))
        End Sub

        ''' <summary>The kind chosen to lock.</summary>
        Public Property LoaiChon As DsKhoaSos
            Get
                Return If(cboLoai.SelectedItem Is Nothing, CType(0, DsKhoaSos), CType(cboLoai.SelectedItem, DsKhoaSos))
            End Get
            Set(value As DsKhoaSos)
                cboLoai.SelectedItem = value
            End Set
        End Property

        Public Property DenNgay As Date
            Get
                Return dtpDenNgay.Value
            End Get
            Set(value As Date)
                dtpDenNgay.Value = value
            End Set
        End Property

        ''' <summary>Checks (spchkkhoaso) and records the lock of LoaiChon up to DenNgay; False with msg on refusal.</summary>
        Public Function KhoaSo(ByRef msg As String) As Boolean
            DB.StoredToDatatable(ThuChi.ProcNames.spchkkhoaso, msg, "loaikhoa", SqlDbType.Int, CInt(LoaiChon), "denngay", SqlDbType.DateTime, DenNgay)
            If Not String.IsNullOrEmpty(msg) Then Return False
            Dim tb = DB.LayBangThamSo("SELECT * FROM khoaca WHERE 1 = 0", msg)
            If tb Is Nothing Then Return False
            Dim r = tb.NewRow()
            For Each kv In {New KeyValuePair(Of String, Object)("loaikhoa", CInt(LoaiChon)), New KeyValuePair(Of String, Object)("denngay", DenNgay),
                            New KeyValuePair(Of String, Object)("manv", iNguoiDungID_), New KeyValuePair(Of String, Object)("ngay", Date.Now)}
                If tb.Columns.Contains(kv.Key) Then r(kv.Key) = kv.Value
            Next
            tb.Rows.Add(r)
            Return DB.CNDatatable(tb, "khoaca", msg)
        End Function

        Private Sub btnKhoaSo_Click(sender As Object, e As EventArgs) Handles btnKhoaSo.Click
            Dim msg = ""
            If KhoaSo(msg) Then
                DialogResult = DialogResult.Yes
            Else
                ModMsgBox.MsgBox(msg, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Sub
    End Class

End Namespace
