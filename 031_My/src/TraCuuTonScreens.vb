' The screens frmTraCuuTon opens. Where the screen stands in a part (041's frmXuatDungChung) the wrapper opens it;
' the others are screens of the hospital program that stand in no part: their wrappers find no form and nothing opens.
Imports LrSystemCore

''' <summary>Opens 041's monthly shared-use issue for the store makkxuat.</summary>
Public Class WXuatDungChung
    Inherits WBase
    Public Property makkxuat As Integer
    Public Sub New()
        MyBase.New("frmXuatDungChung")
    End Sub
    Public Overrides Function TaoForm() As Form
        If Form Is Nothing Then Form = New frmXuatDungChung With {.makkxuat = makkxuat}
        Return Form
    End Function
End Class

''' <summary>Details of a drug in a store (frmThongTinThuoc, not here).</summary>
Public Class WThongTinThuoc
    Inherits WBase
    Public Property makk As Object
    Public Property mahh As Integer
    Public Property mattthau As Object
    Public Property losx As Object
    Public Property handung As Object
    Public Sub New()
        MyBase.New("frmThongTinThuoc")
    End Sub
End Class

''' <summary>The slips holding (reserving) a drug's stock (frmDanhSachChiem, not here).</summary>
Public Class WDanhSachChiem
    Inherits WBase
    Public Property makk As Integer
    Public Property mahh As Integer
    Public Property mattthau As Object
    Public Sub New()
        MyBase.New("frmDanhSachChiem")
    End Sub
End Class

''' <summary>What was issued of a drug (frmTraCuuDaXuat, not here).</summary>
Public Class WTraCuuDaXuat
    Inherits WBase
    Public Property makk As Integer
    Public Property mahh As Integer
    Public Property mattthau As Object
    Public Property losx As Object
    Public Property handung As Object
    Public Sub New()
        MyBase.New("frmTraCuuDaXuat")
    End Sub
End Class

''' <summary>The stock movements of a drug in a store (frmXemChiTietTonKho, not here).</summary>
Public Class WXemChiTietTonKho
    Inherits WBase
    Public Property makk As Object
    Public Property mahh As Integer
    Public Property mattthau As Object
    Public Property losx As Object
    Public Property handung As Object
    Public Sub New()
        MyBase.New("frmXemChiTietTonKho")
    End Sub
End Class

''' <summary>The catalogue price of a drug for a patient group (a screen not here: nothing opens).</summary>
Public Class frmKhaiBaoGiaDanhMuc
    Inherits WBase
    Public Property mahh As Object
    Public Property madoituong As Object
    Public Sub New()
        MyBase.New("frmKhaiBaoGiaDanhMuc_")
    End Sub
    Public Function ShowDialog() As DialogResult
        Dim f = TaoForm()
        Return If(f Is Nothing, DialogResult.Cancel, f.ShowDialog())
    End Function
End Class

''' <summary>The automatic closing of the pharmacy's books (a vendor screen not here: nothing opens).</summary>
Public Class frmCaiDatTuDongKhoaSoDuoc
    Inherits WBase
    Public Sub New()
        MyBase.New("frmCaiDatTuDongKhoaSoDuoc_")
    End Sub
    Public Function ShowDialog() As DialogResult
        Dim f = TaoForm()
        Return If(f Is Nothing, DialogResult.Cancel, f.ShowDialog())
    End Function
End Class

''' <summary>The settings of the shared-use issue: its slip type and the stores allowed to use it.</summary>
Public Class frmcaidatxuatdungchung
    Inherits Form
    Friend WithEvents cboloaiphieu As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(110, 12), .Width = 260}
    Friend WithEvents multichonkho As New LrSystemCore.MultiSelect With {.Location = New Point(110, 44), .Width = 260}

    Public Sub New()
        Dim ok As New Button With {.Text = "Đồng ý", .DialogResult = DialogResult.OK, .Location = New Point(214, 84)}
        Dim huy As New Button With {.Text = "Thoát", .DialogResult = DialogResult.Cancel, .Location = New Point(295, 84)}
        Controls.AddRange(New Control() {New Label With {.Text = "Loại phiếu", .Location = New Point(12, 15), .AutoSize = True}, cboloaiphieu,
                                         New Label With {.Text = "Kho", .Location = New Point(12, 47), .AutoSize = True}, multichonkho, ok, huy})
        AcceptButton = ok
        CancelButton = huy
        Text = "Cài đặt xuất dùng chung"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(384, 120)
    End Sub
End Class

''' <summary>Writes the tables of a data set to the Excel file chosen (CommonPrint.ExcelHelper, .xlsx).</summary>
Public Class ExcellToDS
    Private ReadOnly sFile As String
    Public Sub New(ByVal fileName As String)
        sFile = fileName
    End Sub
    Public Sub DataSetToEX(ByVal ds As DataSet)
        For Each tb As DataTable In ds.Tables
            CommonPrint.ExcelHelper.ExportExcel(tb, IO.Path.ChangeExtension(sFile, If(ds.Tables.Count > 1, tb.TableName & ".xlsx", ".xlsx")))
        Next
    End Sub
End Class
