' Offers the members of the ThoiDiemKys enum as multi-select choices, built by ExEnum into a table
' whose intval column is stored and description column shown. The table is built once and cached,
' skipped while _flgDesignMode is True, and header settings come from the base class.
Imports CommonComponents

Public Class ThoiDiemKyEditor
    Inherits MultiSelectValueEditor

    Protected _flgDesignMode As Boolean = False

    Protected _DataSource As DataTable = Nothing
    Public Overrides ReadOnly Property DataSource As DataTable
        Get
            If Not _flgDesignMode AndAlso _DataSource Is Nothing Then
                _DataSource = ExEnum(Of ThoiDiemKys).ToDataTable
            End If
            Return _DataSource
        End Get
    End Property

    Public Overrides ReadOnly Property ValueMember As String
        Get
            Return "intval"
        End Get
    End Property

    Public Overrides ReadOnly Property DisplayMember As String
        Get
            Return "description"
        End Get
    End Property

    Public Sub New()
        _flgDesignMode = ModComponent.ChkDesignMode()
    End Sub

End Class
