' A dialog that lists the rows returned by the stored procedure TimKiemTraLaiThuocNguoc for a date
' range and lets the user pick one. On load the range defaults to twenty days back through one day
' ahead, and the grid is filled; changing either date refills it. Entering a grid row copies that
' row's makcb and matralai into makcbTK and matralaiID. Choosing closes with OK. Cancelling or
' closing without choosing clears makcbTK. The flags bLoad, bNapData and bSuKienLuu suppress
' events during loading and tell a confirmed choice apart from a plain close.
Imports LrHelperCore.ModLinhHel
Imports LrHelpersNoiTru
Imports LrSystemCore
Imports LrSystemCore.ModLinhCom
Imports LrSystemCore.ModDiChuyenConTro
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ThongBao
Imports LrSystemCore.ModGiapSys

Public Class frmTimKiemNangCao

   Dim bLoad As Boolean = False

   Public Property makcbTK() As String
      Get
         Return _makcbTk
      End Get
      Set(ByVal Value As String)
         _makcbTk = Value
      End Set
   End Property

   Private _makcbTk As String
   Public matralaiID As String

   Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

      Dim cControl As Control = GetActiveControl(Me)

      Select Case keyData

         Case Keys.Escape
            Me.Close()
      End Select

      ' When DiChuyenConTro handles the key, the key is consumed, and the content of a newly
      ' focused text or date control is selected.
      If DiChuyenConTro(keyData, Me.ActiveControl) = True Then

         If TypeOf Me.ActiveControl Is TextBox Or TypeOf Me.ActiveControl Is LrTextBox Or TypeOf Me.ActiveControl Is uc_NgayGio Then
            CType(Me.ActiveControl, Object).SelectAll()
         End If

         Return True

      End If

      Return MyBase.ProcessCmdKey(msg, keyData)

   End Function

   Private Sub frmTimKiemNangCao_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      ' bLoad stays True while the defaults are assigned, so the ValueChanged handler skips its
      ' own reload and only the explicit call below runs.
      bLoad = True

      txtTuNgay.Value = Now.AddDays(-20)
      txtDenNgay.Value = Now.AddDays(+1)

      loadData()

      bLoad = False

   End Sub

   Private Sub loadData()
      Dim stlSQL As String
      Dim dt As DataTable

      Cursor = Cursors.WaitCursor

      ' RowEnter fires while the grid rebinds, so this flag stops it reading rows mid-bind.
      bNapData = True

      stlSQL = ""

      dt = duLieuLamViec_.StoredToDatatable("TimKiemTraLaiThuocNguoc", stlSQL _
                                            , "tungay", SqlDbType.DateTime, txtTuNgay.Value _
                                            , "denngay", SqlDbType.DateTime, txtDenNgay.Value)

      ' With auto-generation off, only the columns already defined on the grid are shown.
      dtgNoiDung.AutoGenerateColumns = False
      dtgNoiDung.DataSource = dt

      bNapData = False

      Cursor = Cursors.Default

   End Sub

   Private Sub txtTuNgay_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTuNgay.ValueChanged, txtDenNgay.ValueChanged
      If bLoad Then Return
      loadData()
   End Sub
   Dim bNapData As Boolean = False

   Private Sub dtgNoiDung_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
      Handles dtgNoiDung.RowEnter

      If bNapData Then Return
      If dtgNoiDung.DataSource Is Nothing Then Return
      If GridSearchTraLai.OnSearching Then Return

      ' Going through DefaultView keeps the row index matched to the right DataRow when the view
      ' is sorted.
      Dim dr As DataRow = CType(CType(dtgNoiDung.DataSource, Object).DefaultView(e.RowIndex), Object).Row

      _makcbTk = CType(dr("makcb"), String)

      ' A null matralai is stored as the string "-1".
      matralaiID = CType(If(IsDBNull(dr("matralai")), -1, dr("matralai")), String)

   End Sub

   Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click

      _makcbTk = ""

      Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

   End Sub

   Dim bSuKienLuu As Boolean = False

   Private Sub btnLuaChon_Click(sender As System.Object, e As System.EventArgs) Handles btnLuaChon.Click

      ' makcbTK stays empty until a row has been entered, so the user must click a row first.
      If IsDBNull(makcbTK) OrElse makcbTK = "" Then
         Hien(90303, "Bạn cần click 1 dòng dữ liệu trên lưới cần lấy.")
         Exit Sub
      End If

      bSuKienLuu = True
      Me.DialogResult = System.Windows.Forms.DialogResult.OK

   End Sub


   Private Sub frmTimKiemNangCao_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

      ' Only a confirmed choice keeps the selection; any other close clears it and forces Cancel.
      If bSuKienLuu = True Then Exit Sub

      _makcbTk = ""

      Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

   End Sub

End Class
