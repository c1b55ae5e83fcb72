' Fills a MultiSelectValueEditor with a filtered set of dmkk rows, storing makk and showing tenkk,
' under a visible "Mã" / "Tên khoa" header. The rows are loaded once through DB on the first
' DataSource read and reused from _DataSource afterwards. While _flgDesignMode, set in the
' constructor, is True, no query is made and DataSource returns Nothing.
Imports CommonComponents

Public Class KhoaEditor
    Inherits MultiSelectValueEditor

    Protected _flgDesignMode As Boolean = False
    Protected _DB As IDatabaseAccess = Nothing
    Public Overridable Property DB As IDatabaseAccess
        Get
            ' Falls back to ComConfigs.DbHelper whenever no connection has been assigned to _DB.
            Return If(_DB, ComConfigs.DbHelper)
        End Get
        Set(ByVal value As IDatabaseAccess)
            _DB = value
        End Set
    End Property

    Protected _DataSource As DataTable = Nothing
    Public Overrides ReadOnly Property DataSource As DataTable
        Get
            If Not _flgDesignMode AndAlso _DataSource Is Nothing Then
                Dim [Error] As String = ""
                ' The filter passes only rows whose maloaikk is 2 or 4, so other dmkk rows never
                ' appear as choices.
                _DataSource = DB.GetTableByName("dmkk", "maloaikk IN (2, 4)", [Error])
                ' The error is reported to the user but not raised; the returned table is kept as
                ' is, and a Nothing result is retried on the next read.
                If Not ModSystem.IsNullOrEmpty([Error]) Then
                    [Error] = "Lỗi khi nạp danh mục khoa: " & [Error]
                    MessageBox.Show([Error], "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            Return _DataSource
        End Get
    End Property

    Public Overrides ReadOnly Property ValueMember As String
        Get
            Return "makk"
        End Get
    End Property

    Public Overrides ReadOnly Property DisplayMember As String
        Get
            Return "tenkk"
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
            Return "Tên khoa"
        End Get
    End Property

    Public Sub New()
        _flgDesignMode = ModComponent.ChkDesignMode()
    End Sub

End Class
