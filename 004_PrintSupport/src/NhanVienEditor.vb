' Fills a MultiSelectValueEditor with rows of dmnhanvien, storing manv as the value and showing
' tennv as text, with a visible "Mã" / "Tên nhân viên" header. DataSource fetches the table
' through DB the first time it is read and keeps it in _DataSource. The constructor must set
' _flgDesignMode first; while it is True the getter skips loading and yields Nothing.
Imports CommonComponents

Public Class NhanVienEditor
    Inherits MultiSelectValueEditor

    Protected _flgDesignMode As Boolean = False
    Protected _DB As IDatabaseAccess = Nothing
    Public Overridable Property DB As IDatabaseAccess
        Get
            ' An explicitly assigned connection is used if present; with _DB left as Nothing,
            ' ComConfigs.DbHelper serves each call.
            Return If(_DB, ComConfigs.DbHelper)
        End Get
        Set(ByVal value As IDatabaseAccess)
            _DB = value
        End Set
    End Property

    Protected _DataSource As DataTable = Nothing
    Public Overrides ReadOnly Property DataSource As DataTable
        Get
            ' Only a Nothing cache triggers a load, so a failed call returning Nothing is
            ' attempted again on the next access.
            If Not _flgDesignMode AndAlso _DataSource Is Nothing Then
                Dim [Error] As String = ""
                _DataSource = DB.GetTableByName("dmnhanvien", [Error])
                ' Load errors surface as a message box, not an exception, so callers must cope
                ' with DataSource being Nothing.
                If Not ModSystem.IsNullOrEmpty([Error]) Then
                    [Error] = "Lỗi khi nạp danh mục nhân viên: " & [Error]
                    MessageBox.Show([Error], "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            Return _DataSource
        End Get
    End Property

    Public Overrides ReadOnly Property ValueMember As String
        Get
            Return "manv"
        End Get
    End Property

    Public Overrides ReadOnly Property DisplayMember As String
        Get
            Return "tennv"
        End Get
    End Property

    Public Overrides ReadOnly Property GridHeaderVisible As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property CodeColumnHeaderText As String
        Get
            Return "Mã"
        End Get
    End Property

    Public Overrides ReadOnly Property DisplayColumnHeaderText As String
        Get
            Return "Tên nhân viên"
        End Get
    End Property

    Public Sub New()
        _flgDesignMode = ModComponent.ChkDesignMode()
    End Sub

End Class
