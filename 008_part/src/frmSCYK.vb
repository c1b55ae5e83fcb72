' Holds the fields and properties of a form for recording an incident (sucoykhoa) against a
' treatment code. Setting MaKCB outside the designer loads the patient through NapBenhNhan, then
' reads the sucoykhoa rows for that code to set the lock button's state. AccessFlag drives
' IsViewMode, and KeyLuuVet is derived from MaKCB through GetKeyLuuVet. SrcChiPhi binds a table to
' the grid with the stored _sFilter already applied. DoProcessCmdKey handles all command keys.
Imports LrHelperCore
Imports LrSystemCore

Partial Public Class frmSCYK
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblTienChenh As System.Windows.Forms.Label
    Friend WithEvents txtnguyennhan As LrSystemCore.LrTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnThem As System.Windows.Forms.Button
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents btnXoa As System.Windows.Forms.Button
    Friend WithEvents btnSua As System.Windows.Forms.Button
    Friend WithEvents lblthongbao As System.Windows.Forms.Label
    Friend WithEvents txtnguyennhan1 As LrSystemCore.LrTextBox
    Friend WithEvents txtgiaiphap As System.Windows.Forms.TextBox
    Friend WithEvents dtgDSSC As System.Windows.Forms.DataGridView
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtdenngay As LrSystemCore.uc_NgayGio
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txttungay As LrSystemCore.uc_NgayGio
    Friend WithEvents btnNaplai As System.Windows.Forms.Button
    Friend WithEvents btnInPhieu As LrHelperCore.BtnPrint
    ''' <summary>
    ''' Each of the four MultiSelect controls on the form pairs with one of the four groups of one
    ''' check box column and three text columns declared in this list.
    ''' </summary>
    Friend WithEvents dtgvitri As LrSystemCore.MultiSelect
    Friend WithEvents object_7e34271a_10fc_4b5e_b6fa_09dc3051f86f As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_2c1e39fb_de64_41d6_bd7f_b8d518077e03 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_5292acc7_dbf0_46a8_8330_167d51adbc85 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_30ea285f_8903_4cb1_b36d_7eda606dbd3c As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txttensuco As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel9 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents dtcSC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoPhieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayLap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcmakcb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hoten As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tensuco As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents vitri As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtctenloaisc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtctennhomsc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcnguyennhan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcgiaiphap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dtgnguyennhan As LrSystemCore.MultiSelect
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dtgnhom As LrSystemCore.MultiSelect
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtgloai As LrSystemCore.MultiSelect
    Friend WithEvents object_dffe7553_d8d1_49fd_ba79_e75ba2534bb7 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_1a90dca7_9f6a_45d2_979a_c30e6f116cb9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_8ebb1787_f954_4053_82bf_008fc06b4ef3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_7b93633f_968b_438f_9589_3a33f7882454 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_561137de_953f_410c_b225_45b26d755691 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_db2fba6a_7bba_4ce8_aabb_0d6ce123320b As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_72b09e88_8db2_4bc5_99ea_047628156e1e As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_801f6807_1b44_4197_b02c_b74ed7a8c2e4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtngaysuco As LrSystemCore.uc_NgayGio
    ''' <summary>
    ''' The MaKCB setter gives this button its Tag, Image and Text from the first sucoykhoa row of
    ''' the patient.
    ''' </summary>
    Friend WithEvents btnKhoaSCYK As System.Windows.Forms.Button

    ''' <summary>
    ''' Only code in the same assembly or in derived types can change the flag, because the setter
    ''' is Protected Friend. Other code can only read it.
    ''' </summary>
    Public Property AccessFlag() As AccessFlags 'Them Moi/Chinh Sua/Xem
        Get
            Return _AccessFlag
        End Get
        Protected Friend Set(ByVal value As AccessFlags)
            _AccessFlag = value
        End Set
    End Property
#Region "Truyền tham số"

    Public ReadOnly Property IsViewMode() As Boolean
        Get
            ' True only for AccessFlags.ViewOnly. Every other flag counts as an editable mode.
            Return (Me._AccessFlag = AccessFlags.ViewOnly)
        End Get
    End Property
    ''' <summary>
    ''' Gắn MaKCB cho form và load dữ liệu
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property MaKCB() As String
        Get
            Return _MaKCB
        End Get
        Set(ByVal value As String)
            ' The designer also runs property setters, so loading is skipped in design mode. This
            ' stops the designer from reaching the patient loader or the data source.
            If Not Me.DesignMode Then
                NapBenhNhan(value)
                ' Each single quote is doubled so that a code containing one still gives a valid
                ' filter. For example, AB'1 becomes makcb='AB''1'.
                Dim dt As DataTable = duLieuLamViec_.LayBangTheoTen("sucoykhoa", , "makcb='" & Replace(value, "'", "''") & "'")
                ' When the code has no incident row, the button keeps whatever Tag, Image and Text
                ' it already had.
                If dt.Rows.Count > 0 Then

                    ' Only the first row's duyet value is used. It is passed through LocBien and
                    ' then stored in Tag, so that the two lines below can read it back.
                    btnKhoaSCYK.Tag = LocBien(dt.Rows(0)("duyet"))
                    ' A Tag of 1 means the record is locked. The button then shows the KhoaSo
                    ' image and offers "Mở SCYK". Any other value shows Unlock and "Khóa SCYK".
                    btnKhoaSCYK.Image = If(btnKhoaSCYK.Tag = 1, My.Resources.KhoaSo, My.Resources.Unlock)
                    btnKhoaSCYK.Text = If(btnKhoaSCYK.Tag = 1, "Mở SCYK", "Khóa SCYK")

                End If

            End If
        End Set
    End Property

    Public ReadOnly Property StInfo() As TrangThaiBN
        Get
            ' Passes the call straight to the uctHanhChinh control. This form keeps no status of
            ' its own.
            Return Me.uctHanhChinh.StInfo
        End Get
    End Property
    Public ReadOnly Property QuyenCS() As String
        Get
            ' Always returns Quyens.CsThanhToan, whatever the patient or the access mode.
            Return Quyens.CsThanhToan
        End Get
    End Property
    ''' <summary>
    ''' Lay keyluuvet cho nut Quay lai
    ''' </summary>
    Public ReadOnly Property KeyLuuVet() As String
        Get
            ' Recomputed on every read from the current MaKCB value.
            Return GetKeyLuuVet(MaKCB)
        End Get
    End Property
#End Region

    Private Property SrcChiPhi() As DataTable
        Get
            Return CType(dtgDS.DataSource, DataTable)
        End Get
        Set(ByVal value As DataTable)
            ' Layout is suspended while the data source changes and resumed afterwards. This
            ' avoids repeated relayout during rebinding.
            dtgDS.SuspendLayout()
            ' The filter is set on the table's DefaultView before binding, so the bound grid shows
            ' filtered rows from the start. A Nothing value skips this step and clears the
            ' binding.
            If value IsNot Nothing Then value.DefaultView.RowFilter = _sFilter
            grgChiPhi.DataSource = value
            dtgDS.ResumeLayout()
        End Set
    End Property

    Private ReadOnly Property DefaultViewCP() As DataView
        Get
            ' Returns Nothing instead of failing when no table is bound. Callers must therefore
            ' check the result for Nothing.
            Return If(SrcChiPhi Is Nothing, Nothing, SrcChiPhi.DefaultView)
        End Get
    End Property

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Every command key goes to DoProcessCmdKey. Its Boolean result tells Windows Forms
        ' whether the key was handled and should not be processed further.
        Return DoProcessCmdKey(msg, keyData)
    End Function
End Class
