' Dialog that lists rows from spLayChiTietXuatMau for the makk value and returns the one the user
' picks. The caller must set makk and manxct before showing it, because loading happens on Shown;
' after OK, it reads RowSelect.
Imports LrSystemCore

Public Class frmchongoimau
    Private iMakk As Integer
    ''' <summary>
    ''' Zero or less means every row from the procedure is shown.
    ''' </summary>
    Private imanxct As Integer = 0
    Public Property makk() As Integer
        Get
            Return iMakk
        End Get
        Set(ByVal Value As Integer)
            iMakk = Value
        End Set
    End Property
    Public Property manxct() As Integer
        Get
            Return imanxct
        End Get
        Set(ByVal Value As Integer)
            imanxct = Value
        End Set
    End Property
    Private sErrMsg_ As String
    Public ReadOnly Property RowSelect As DataRow
        Get
            ' Without a current cell there is no selection, so Nothing is returned.
            If dtggoimau.CurrentCell Is Nothing Then Return Nothing
            Return dtggoimau.CurrentRow.DataBoundItem.Row
        End Get
    End Property
    Private Sub frmchongoimau_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load
        DongBoLuoi(dtggoimau)
    End Sub


    Private Sub frmchongoimau_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        sErrMsg_ = ""
        Dim table = duLieuLamViec_.StoredToDatatable("spLayChiTietXuatMau", sErrMsg_, _
"@makk", SqlDbType.Int, iMakk)
        ' On failure the error is shown and the grid stays unbound.
        If IsNothing(table) Then
            MsgBox("Lỗi lấy dữ liệu spLayChiTietXuatMau" & vbCrLf & sErrMsg_, MsgBoxStyle.Critical)
        Else
            If imanxct > 0 Then
                ' With manxct 5 the filter is "manxct = 5"; ToTable then copies only the matching
                ' rows into a new table.
                table.DefaultView.RowFilter = "manxct = " & manxct
            End If
            dtggoimau.AutoGenerateColumns = False
            dtggoimau.DataSource = table.DefaultView.ToTable
        End If

    End Sub

    Private Sub btnLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLuu.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
