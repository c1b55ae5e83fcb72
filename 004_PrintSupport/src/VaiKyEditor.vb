' Fills a MultiSelectValueEditor with rows of dmvaiky, storing mavai and showing tenvai, under a
' visible "Mã" / "Tên vai ký" header. DataSource loads the table through DB on its first read and
' returns the cached _DataSource after that. _flgDesignMode, assigned in the constructor, blocks
' the load when True, leaving DataSource as Nothing.
Imports CommonComponents

Public Class VaiKyEditor
    Inherits MultiSelectValueEditor

    Protected _flgDesignMode As Boolean = False
    Protected _DB As IDatabaseAccess = Nothing
    Public Overridable Property DB As IDatabaseAccess
        Get
            ' Returns the assigned connection if any, else ComConfigs.DbHelper, so the editor
            ' works without setup.
            Return If(_DB, ComConfigs.DbHelper)
        End Get
        Set(ByVal value As IDatabaseAccess)
            _DB = value
        End Set
    End Property

    Protected _DataSource As DataTable = Nothing
    Public Overrides ReadOnly Property DataSource As DataTable
        Get
            ' Loading repeats only while _DataSource is Nothing; a table once returned is never
            ' refreshed.
            If Not _flgDesignMode AndAlso _DataSource Is Nothing Then
                Dim [Error] As String = ""
                _DataSource = DB.GetTableByName("dmvaiky", [Error])
                ' The error text is prefixed and shown to the user; no exception reaches the
                ' caller, and the returned value is still stored.
                If Not ModSystem.IsNullOrEmpty([Error]) Then
                    [Error] = "Lỗi khi nạp danh mục vai ký: " & [Error]
                    MessageBox.Show([Error], "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            Return _DataSource
        End Get
    End Property

    Public Overrides ReadOnly Property ValueMember As String
        Get
            Return "mavai"
        End Get
    End Property

    Public Overrides ReadOnly Property DisplayMember As String
        Get
            Return "tenvai"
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
            Return "Tên vai ký"
        End Get
    End Property

    Public Sub New()
        _flgDesignMode = ModComponent.ChkDesignMode()
    End Sub

End Class
