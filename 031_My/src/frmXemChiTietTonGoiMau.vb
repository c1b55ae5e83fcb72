''' <summary>
''' Shows a grid of rows returned by the stored procedure spgettontheogoimau, filtered by values the
''' caller puts in the five properties before showing the form. Each load calls loaddanhsach, which
''' passes those values plus the chosen status to the procedure. The first load runs on Shown.
''' Changing the status combo or clicking refresh reloads the grid; exit closes the dialog with
''' Cancel.
''' </summary>
Public Class frmXemChiTietTonGoiMau
    ''' <summary>
    ''' The caller's filter values are read only in loaddanhsach, so a change made after the form is
    ''' shown takes effect on the next reload.
    ''' </summary>
    Private iMakk As Integer
    Public Property makk() As Integer
        Get
            Return iMakk
        End Get
        Set(ByVal value As Integer)
            iMakk = value
        End Set
    End Property
    Private imahh As Integer
    Public Property mahh() As Integer
        Get
            Return imahh
        End Get
        Set(ByVal value As Integer)
            imahh = value
        End Set
    End Property
    Private imattthau As Integer
    Public Property mattthau() As Integer
        Get
            Return imattthau
        End Get
        Set(ByVal value As Integer)
            imattthau = value
        End Set
    End Property
    Private slosx As String = ""
    Public Property losx() As String
        Get
            Return slosx
        End Get
        Set(ByVal value As String)
            slosx = value
        End Set
    End Property
    Private shandung As String = ""
    Public Property handung() As String
        Get
            Return shandung
        End Get
        Set(ByVal value As String)
            shandung = value
        End Set
    End Property
    ''' <summary>
    ''' Receives the error text from the data call and is shown when that call returns Nothing; it
    ''' is cleared before each load.
    ''' </summary>
    Private sErrMsg_ As String

    Private Sub frmchongoimau_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Runs on Load, before Shown, so the grid is prepared before the first data load.
        Call LrSystemCore.ModDongBoLuoi.DongBoLuoi(dtggoimau)

    End Sub

    Private Sub frmchongoimau_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Dim dt As New Data.DataTable
        dt.Columns.Add("ID", GetType(String))
        dt.Columns.Add("Value", GetType(String))
        dt.Rows.Add("0", "Còn tồn")
        dt.Rows.Add("1", "Hết tồn")
        dt.Rows.Add("2", "Tất cả")
        dt = New Data.DataTable
        dt.Columns.Add("ID", GetType(String))
        dt.Columns.Add("Value", GetType(String))
        dt.Rows.Add("0", "Tất cả")
        dt.Rows.Add("1", "Chưa xuất")
        dt.Rows.Add("2", "Đã xuất")
        dt.Rows.Add("3", "Đã hủy")
        ' Binding and selecting index 0 (ID "0") can raise SelectedValueChanged, which is wired to
        ' reload, so the list may also load from here.
        With cbotrangthai
            .ValueMember = "ID"
            .DisplayMember = "Value"
            .DataSource = dt.Copy
            .SelectedIndex = 0
        End With

        Call loaddanhsach()

    End Sub
    Private Sub loaddanhsach()
        sErrMsg_ = ""
        ' Parameters are flat triples of name, type and value. An Integer is never Nothing, so
        ' mattthau 0 is sent as DBNull and 15 is sent as 15. tinhtrangton is always DBNull.
        Dim dt As Data.DataTable = LrSystemCore.ModConnectData.duLieuLamViec_.StoredToDatatable("spgettontheogoimau", sErrMsg_, New Object() {"mahh", SqlDbType.Int, imahh, _
                                                                                                                                             "makk", SqlDbType.Int, iMakk, _
                                                                                                                                              "losx", SqlDbType.NVarChar, slosx, _
                                                                                                                                               "handung", SqlDbType.NVarChar, shandung, _
                                                                                                                                                "mattthau", SqlDbType.BigInt, If(IsNothing(imattthau) = True OrElse Not (imattthau <> 0), DBNull.Value, CObj(imattthau)), _
                                                                                                                                                 "tinhtrangton", SqlDbType.NVarChar, DBNull.Value, _
                                                                                                                                                       "trangthai", SqlDbType.NVarChar, cbotrangthai.SelectedValue})
        ' On failure the grid keeps whatever data it showed before.
        If IsNothing(dt) = True Then
            Call LrSystemCore.ModMsgBox.MsgBox("Lỗi lấy dữ liệu spgettontheogoimau" & vbCrLf & sErrMsg_, MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
            Return
        End If
        With dtggoimau
            ' Only the columns defined on the grid are shown; extra result columns are ignored.
            .AutoGenerateColumns = False
            .DataSource = dt.DefaultView.ToTable
        End With
    End Sub

    Private Sub btnThoat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnThoat.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' One handler serves both the status change and the refresh button.
    ''' </summary>
    Private Sub btnLamTuoi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cbotrangthai.SelectedValueChanged, btnLamTuoi.Click
        Call loaddanhsach()
    End Sub
End Class
