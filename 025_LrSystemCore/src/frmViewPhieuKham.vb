''' <summary>
''' Shows a designed report sheet (Name names the sheet, e.g. PhanUngCoSeltaroCuaThuocADR) with the key values given
''' by AddParamPK, in the designer's parameter panel; _defaultSQL is the sheet's default query.
''' </summary>
Public Class frmViewPhieuKham
    Inherits Form

    Public _defaultSQL As String = ""
    Private ReadOnly oParams_ As New List(Of Object)
    Private tblControl_, tblProperty_ As DataTable
    Private ReadOnly panPhieu As New DesignForms.ReportParameter With {.Name = "panPhieu", .Dock = DockStyle.Fill, .AutoScroll = True}

    Public Sub New()
        Size = New Size(760, 500)
        Controls.Add(panPhieu)
    End Sub

    ''' <summary>Adds a key (name, value) of the sheet's record.</summary>
    Public Sub AddParamPK(ByVal sTen As String, ByVal oGiaTri As Object)
        oParams_.Add(sTen)
        oParams_.Add(oGiaTri)
    End Sub

    Private Sub frmViewPhieuKham_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        panPhieu.Param = oParams_.ToArray()
        panPhieu.AddReportParameter(Name, tblControl_, tblProperty_, False)
    End Sub
End Class
