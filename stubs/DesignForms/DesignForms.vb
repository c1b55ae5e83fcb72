' Stands in for the report designer's parameter panel (DesignForms.dll, the hospital program's form designer), which
' isn't here: it builds the fields of a designed exam sheet from the designer's own tables. Here no designed field
' exists, so the panel stays empty and its control/property lists come back empty (see README).
Namespace DesignForms

    Public Class ReportParameter
        Inherits Panel

        ''' <summary>The (name, value) pairs the sheet's fields take their defaults from.</summary>
        Public Property Param As Object()

        ''' <summary>Builds the fields of sheet tblName; tblControl/tblProperty get its controls and their properties (controlname, propertyname, propertyvalue).</summary>
        Public Sub AddReportParameter(ByVal tblName As String, ByRef tblControl As DataTable, ByRef tblProperty As DataTable, ByVal bThietKe As Boolean)
            tblControl = New DataTable(tblName)
            tblControl.Columns.Add("controlname", GetType(String))
            tblProperty = tblControl.Clone()
            tblProperty.Columns.Add("propertyname", GetType(String))
            tblProperty.Columns.Add("propertyvalue", GetType(String))
        End Sub
    End Class

End Namespace
