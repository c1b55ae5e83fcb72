' Supplies a multi-select value editor listing the dmchuyenmon table, storing machuyenmon and
' displaying tenchuyenmon. The DB property uses ComConfigs.DbHelper unless a database was
' assigned. DataSource fetches the table lazily on its first read outside design mode and keeps it
' for later reads.
Imports CommonComponents
Imports System.Data.Common
Imports CommonComponents.ModSystem
Imports CommonComponents.ModComponent
Imports CommonComponents.DBServices
Imports System.Drawing.Design
Imports System.ComponentModel

Public Class ChuyenMonEditor
    Inherits MultiSelectValueEditor

    Protected _flgDesignMode As Boolean = False
    Protected _DB As IDatabaseAccess = Nothing
    Protected _DataSource As DataTable = Nothing

    Public Overridable Property DB As IDatabaseAccess
        Get
            Return If(_DB Is Nothing, ComConfigs.DbHelper, _DB)
        End Get
        Set(value As IDatabaseAccess)
            _DB = value
        End Set
    End Property

    Public Overrides ReadOnly Property DataSource As System.Data.DataTable
        Get
            ' A Nothing result is not cached, so each later read queries again. Load errors
            ' surface only as a message box, and whatever the call returned is still handed back.
            If Not _flgDesignMode AndAlso _DataSource Is Nothing Then
                Dim msg = ""
                _DataSource = DB.GetTableByName("dmchuyenmon", msg)
                If Not IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp danh mục chuyên môn: " & msg
                    MessageBox.Show(msg, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            Return _DataSource
        End Get
    End Property

    Public Overrides ReadOnly Property ValueMember As String
        Get
            Return "machuyenmon"
        End Get
    End Property

    Public Overrides ReadOnly Property DisplayMember As String
        Get
            Return "tenchuyenmon"
        End Get
    End Property

    Public Sub New()
        ' Design mode is fixed at construction, which lets DataSource skip database access while
        ' hosted in a designer.
        _flgDesignMode = ChkDesignMode()
    End Sub
End Class
