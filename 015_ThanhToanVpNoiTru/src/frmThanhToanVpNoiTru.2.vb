Imports LrHelperCore.Applied
Imports LrSystemCore.Applied
Imports LrSystemCore
Imports LrHelperCore
Imports System.ComponentModel
Imports LrHelperCore.List
Imports LrHelperCore.Text
Imports LrHelperCore.Control
Imports LrHelperCore.Form
Imports LrSecond.MsgBox
Imports LrHelperCore.Obj
Imports LrSystemCore.Msg
Imports LrSystemCore.Obj
Imports LrSystemCore.Lib
Imports LrConnectData.ExtExec
Imports LrSystemCore.Ingredient
Imports LrSystemCore.Lib.Common
Imports LrHelperCore.File
Imports LrSystemCore.My.Resources

Partial Public Class frmThanhToanVpNoiTru
    Inherits System.Windows.Forms.Form

#Region "props -methods"

    Public Property AccessFlag As AccessFlags
        Get
            Return _AccessFlag
        End Get
        Protected Friend Set(ByVal value As AccessFlags)
            _AccessFlag = value
        End Set
    End Property

    Public ReadOnly Property IsViewMode As Boolean
        Get
            Return _AccessFlag = AccessFlags.View
        End Get
    End Property

    Public ReadOnly Property KeyLuuVet As String
        Get
            Return "frmThanhToanVpNgoaiTru"
        End Get
    End Property

    Public ReadOnly Property QuyenCS As String
        Get
            Return Quyens.CsThanhToanVpNgTru
        End Get
    End Property

    Private Property SrcDanhSachBN As DataTable
        Get
            Return dtgDanhSachBN.DataSource
        End Get
        Set(ByVal value As DataTable)
            ' Tables without the "chon" and "loi" Boolean columns get them, defaulting to False,
            ' so the tick column can bind to any loaded table. The Contains checks stop a second
            ' assignment of the same table from adding a duplicate column, which
            ' DataColumnCollection would reject.
            If Not value Is Nothing Then
                Dim dtcNTD As DataColumn = Nothing
                If Not value.Columns.Contains("chon") Then
                    dtcNTD = New DataColumn("chon", GetType(Boolean))
                    dtcNTD.DefaultValue = False
                    value.Columns.Add(dtcNTD)
                End If
                If Not value.Columns.Contains("loi") Then
                    dtcNTD = New DataColumn("loi", GetType(Boolean))
                    dtcNTD.DefaultValue = False
                    value.Columns.Add(dtcNTD)
                End If
            End If

            ' A Nothing table counts as 0 rows, so clearing the grid shows "Tổng số: 0".
            Dim cnt As Integer = If(value Is Nothing, 0, value.Rows.Count)
            lblSoLuong.Text = "Tổng số: " & cnt
            dtgDanhSachBN.DataSource = value
            ' Grid columns whose DataPropertyName is missing from the new table are hidden, and
            ' those present are shown again. The tick and view-tests button columns are skipped,
            ' so their visibility is left as it is.
            If Not SrcDanhSachBN Is Nothing Then
                For Each clm As DataGridViewColumn In dtgDanhSachBN.Columns
                    If clm Is dtcChon OrElse clm Is dtcXemCLS Then Continue For
                    If clm.Visible AndAlso Not SrcDanhSachBN.Columns.Contains(clm.DataPropertyName) Then
                        clm.Visible = False
                    ElseIf Not clm.Visible AndAlso SrcDanhSachBN.Columns.Contains(clm.DataPropertyName) Then
                        clm.Visible = True
                    End If
                Next
            End If
            ' This runs after binding, so it acts on the rows just loaded.
            expCheck.CheckAll(dtcChon, True)
        End Set
    End Property

    Private ReadOnly Property DefaultViewDS As DataView
        Get
            ' This is Nothing while no table is bound, so callers must check before filtering or
            ' sorting.
            Return If(SrcDanhSachBN Is Nothing, Nothing, SrcDanhSachBN.DefaultView)
        End Get
    End Property

    ''' <summary>
    ''' ProcessCmdKey runs before the focused control gets the key, so these shortcuts work wherever
    ''' focus is. It hands off to the overridable DoProcessCmdKey so a derived form can change the
    ''' key mapping.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Return DoProcessCmdKey(msg, keyData)
    End Function

    Public Sub ReLoad()
        If AccessFlag = AccessFlags.Exe Then
            ErrorMessage("Đang có tiến trình thực thi chưa hoàn thành!!.", "", True, True)
        End If
        ' Reload always goes through the btnNap click, the same path as F5.
        btnNap.PerformClick()
    End Sub


    Protected Friend Overridable Function DoProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Goes down through nested containers, meaning any object exposing an ActiveControl
        ' property, to the innermost focused control. Field navigation needs that control. The
        ' walk stops when ActiveControl is Nothing or the property does not exist.
        Dim ctr As Object = ActiveControl
        While Not ctr Is Nothing AndAlso Not ctr.GetType().GetProperty("ActiveControl") Is Nothing
            ctr = ctr.ActiveControl
        End While
        ' keyData carries the modifiers, so only Ctrl+Shift+R matches. Plain R or Ctrl+R fall
        ' through.
        If keyData = (Keys.Shift Or Keys.Control Or Keys.R) Then 'Reload
            ReLoad()
            Return True
        ElseIf keyData = Keys.F11 Then 'Dịch ngữ
            Dim dlg As New frmDichThuat(Me, "")
            ' The screen is re-translated only when the dialog closes with OK.
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                CuaSo.Dich(Me, "")
            End If
            Return True
        ElseIf keyData = Keys.Escape Then
            btnThoat.PerformClick()
            Return True
        ElseIf keyData = Keys.F5 Then 'Nạp dữ liệu
            btnNap.PerformClick()
            Return True
        Else
            ' Other keys go to field navigation first. Keys it does not take go to the base
            ' handler, so standard shortcuts still work.
            Dim r As Boolean = False
            If ModDiChuyenConTro.DiChuyenConTro(keyData, ctr, False, Nothing, Nothing, Nothing, r, True) Then
                Return True
            Else
                Return MyBase.ProcessCmdKey(msg, keyData)
            End If
        End If
    End Function

#End Region

End Class
