Imports LrSystemCore.DateTimeHelper
Imports LrSystemCore.PageDataControl
Imports LrSystemCore.Utility
Imports LrSystemCore.ModSystem
Imports LrHelperCore.AccessFlags
Imports LrHelperCore.ControlHelper
Imports System.Runtime.InteropServices
Imports System.Threading
Imports LrSystemCore
Imports LrHelperCore
Imports LrThietLapCore
Imports LrThietLapCore.LrThietLapUtility
Imports LrHelpersCore
Imports LrHelpersThanhToanCore
Imports LrThietLapCore.LrThietLapProvider
Imports LrSystemCore.CacheObject
Imports System.ComponentModel

Partial Public Class frmThanhToanVpNgoaiTru
    Inherits System.Windows.Forms.Form

    Public Property AccessFlag As LrHelperCore.AccessFlags
        Get
            Return _AccessFlag
        End Get
        Protected Friend Set(value As LrHelperCore.AccessFlags)
            _AccessFlag = value
        End Set
    End Property

    Public ReadOnly Property IsViewMode As Boolean
        Get
            ' This is an exact equality test, so any value other than exactly View gives False.
            Return _AccessFlag = LrHelperCore.AccessFlags.View
        End Get
    End Property

    Public ReadOnly Property KeyLuuVet As String
        Get
            ' This key is a fixed literal, so renaming the class does not change it.
            Return "frmThanhToanVpNgoaiTru"
        End Get
    End Property

    Public ReadOnly Property QuyenCS As String
        Get
            Return LrSystemCore.Quyens.CsThanhToanVpNgTru
        End Get
    End Property

    Public ReadOnly Property mIni As LrSystemCore.clsIniFile
        Get
            Return ModSystem.mIni_
        End Get
    End Property

    Private Property SrcDanhSachBN As DataTable
        Get
            Return dtgDanhSachBN.DataSource
        End Get
        Set(value As DataTable)
            ' Both "chon" and "loi" are added only when missing, so assigning the same table again
            ' never duplicates them. Rows that already exist get the default False in each new
            ' column.
            If Not value Is Nothing Then
                Dim oCol As DataColumn = Nothing
                If Not value.Columns.Contains("chon") Then
                    oCol = New DataColumn("chon", GetType(Boolean))
                    oCol.DefaultValue = False
                    value.Columns.Add(oCol)
                End If
                If Not value.Columns.Contains("loi") Then
                    oCol = New DataColumn("loi", GetType(Boolean))
                    oCol.DefaultValue = False
                    value.Columns.Add(oCol)
                End If
            End If
            ' Assigning Nothing clears the grid and shows a count of 0.
            Dim iCount As Integer = If(value Is Nothing, 0, value.Rows.Count)
            lblSoLuong.Text = "Tổng số: " & iCount
            ' The grid is bound only after the extra columns exist, so it sees them at binding
            ' time.
            dtgDanhSachBN.DataSource = value
            ' This reads the table back from the grid after binding. When Nothing was assigned,
            ' column visibility is left as it was.
            If SrcDanhSachBN IsNot Nothing Then
                ''show column
                Dim mC As DataGridViewColumn
                For Each mC In dtgDanhSachBN.Columns
                    ' dtcChon and dtcXemCLS are never shown or hidden by this loop, whatever the
                    ' table holds.
                    If (mC Is dtcChon OrElse mC Is dtcXemCLS) Then Continue For
                    ' A grid column is shown only when the bound table has a field named by its
                    ' DataPropertyName. Visibility is changed only when it differs, so a grid
                    ' column whose field is missing stays hidden until a later table supplies that
                    ' field.
                    If mC.Visible AndAlso Not SrcDanhSachBN.Columns.Contains(mC.DataPropertyName) Then
                        mC.Visible = False
                    ElseIf Not mC.Visible AndAlso SrcDanhSachBN.Columns.Contains(mC.DataPropertyName) Then
                        mC.Visible = True
                    End If
                Next
            End If
            ' This call runs even when Nothing was assigned.
            expCheck.CheckAll(dtcChon, True)
        End Set
    End Property

    Private ReadOnly Property DefaultViewDS As DataView
        Get
            ' Returns Nothing when no table is bound, so callers must check for it before
            ' filtering or sorting.
            Return If(SrcDanhSachBN Is Nothing, Nothing, SrcDanhSachBN.DefaultView)
        End Get
    End Property

    Protected ReadOnly Property ConfigSection As String
        Get
            Return "ThanhToanVpNgoaiTru"
        End Get
    End Property

End Class
