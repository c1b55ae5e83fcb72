' Lists care entries from a stored procedure filtered by the public fields, which the caller sets
' before the form loads, then joins the selected machamsoc values into sNoiDung, with bChen
' telling which button was used.
Imports LrSystemCore

Public Class frmNhapNoiDung

    Public manhomtheodoi As Integer = 0
    Public maghichu As Integer = 0
    Public bChen As Boolean = False
    Public sNoiDung As String = ""

    Public bTheoDoi As Boolean = True

    Public bLocDung As Boolean = False

    Private Sub frmNhapNoiDung_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The four public fields become the procedure's parameters, so they are read only here, at
        ' load.
        Me.txtChamSoc.DataSource = ModConnectData.duLieuLamViec_.StoredToDatatable("sgetdmcnschamsoc", "", New Object() {"manhomtheodoi", SqlDbType.Int, Me.manhomtheodoi, "maghichu", SqlDbType.Int, Me.maghichu, "btheodoi", SqlDbType.Bit, Me.bTheoDoi, "blocdung", SqlDbType.Bit, Me.bLocDung})
    End Sub

    Private Sub btnChen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChen.Click
        LayNoiDung()
        bChen = True
    End Sub

    Private Sub btnGhiDe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGhiDe.Click
        LayNoiDung()
        bChen = False
    End Sub

    Private Sub LayNoiDung()
        ' Each selected row adds a comma plus its machamsoc; rows 5 and 9 give ",5,9", trimmed
        ' below to "5,9".
        For Each rowChamSoc As DataRow In Me.txtChamSoc.SelectedRows
            Me.sNoiDung &= "," & rowChamSoc.Item("machamsoc").ToString
        Next
        If Me.sNoiDung.Length > 1 Then
            Me.sNoiDung = Me.sNoiDung.Substring(1)
        End If
    End Sub

End Class
