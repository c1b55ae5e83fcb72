''' <summary>
''' Shows a DataTable supplied through dtcheck in a grid and reports the user's choice as a
''' DialogResult: OK from the continue button, and No from the exit button or any close that would
''' otherwise give Cancel. Set the properties before showing the form, because Load binds the table
''' and reads LoaiHienThi only once. The form's caption is copied into the status label whenever it
''' changes.
''' </summary>
Public Class frmCanhBaoThoiGian
    Private _dtCheckValue As System.Data.DataTable
    Private _Canhbao As Boolean = False
    Private _LoaiHienThi As eLoaiHienThi

    Public Property dtcheck() As System.Data.DataTable
        Get
            Return _dtCheckValue
        End Get
        Set(ByVal value As System.Data.DataTable)
            _dtCheckValue = value
        End Set
    End Property

    Public Property Canhbao As Boolean
        Get
            Return _Canhbao
        End Get
        Set(value As Boolean)
            _Canhbao = value
            ' Only True changes the button's visibility; setting False leaves it as it was.
            If value = True Then
                btnTieptuc.Visible = value
            End If
        End Set
    End Property

    Public Property LoaiHienThi As eLoaiHienThi
        Get
            Return _LoaiHienThi
        End Get
        Set(value As eLoaiHienThi)
            _LoaiHienThi = value
        End Set
    End Property

    Private Sub frmCheckTimeSave_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LrSystemCore.ModDongBoLuoi.DongBoLuoi(dtgShow)
        dtgShow.DataSource = _dtCheckValue
        ' CDHA keeps the clins column; only PTTT hides it.
        If _LoaiHienThi = eLoaiHienThi.PTTT Then
            clins.Visible = False
        End If
    End Sub

    Private Sub btnThoat_Click(sender As Object, e As EventArgs) Handles btnThoat.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub frmCheckTimeSave_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        lblStatus.Text = Me.Text
    End Sub

    Private Sub btnTieptuc_Click(sender As Object, e As EventArgs) Handles btnTieptuc.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmCheckTimeSave_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The close box on a modal form gives Cancel, so this mapping means callers only see OK or
        ' No.
        If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
            Me.DialogResult = Windows.Forms.DialogResult.No
        End If
    End Sub
    Enum eLoaiHienThi
        CDHA = 0
        PTTT = 1
    End Enum
End Class
