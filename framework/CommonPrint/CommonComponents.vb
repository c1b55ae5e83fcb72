Imports System.ComponentModel
Imports System.Drawing.Design

' The CommonComponents pieces that only the print layer's config classes use.
Namespace CommonComponents
    ''' <summary>The table column a property is stored in.</summary>
    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)>
    Public Class DataColumnAttribute
        Inherits Attribute
        ''' <summary>
        ''' Set once in the constructor and read-only after that; the attribute only stores the name
        ''' given to it.
        ''' </summary>
        Public ReadOnly Property ColumnName As String
        Public Sub New(columnName As String)
            Me.ColumnName = columnName
        End Sub
    End Class

    ''' <summary>The name a property is exported under (default: the property name).</summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class FieldNameAttribute
        Inherits Attribute
        Public ReadOnly Property FieldName As String
        Public Sub New(fieldName As String)
            Me.FieldName = fieldName
        End Sub
    End Class

    ''' <summary>The database the common editors read their lists from (the print layer's one unless set).</summary>
    Public Class ComConfigs
        Private Shared _db As IDatabaseAccess
        ''' <summary>
        ''' Each read returns _db when it has been set, otherwise PrintConfigs.DbHelper as it is at
        ''' that moment. A later change to the print layer's database is therefore followed, and
        ''' setting Nothing goes back to that fallback.
        ''' </summary>
        Public Shared Property DbHelper As IDatabaseAccess
            Get
                Return If(_db, CommonPrint.PrintConfigs.DbHelper)
            End Get
            Set(value As IDatabaseAccess)
                _db = value
            End Set
        End Property
    End Class

    ''' <summary>Property-grid editor picking several rows of DataSource; the value is their ValueMember values joined by ",".</summary>
    Public MustInherit Class MultiSelectValueEditor
        Inherits UITypeEditor
        Public MustOverride ReadOnly Property DataSource As DataTable
        Public MustOverride ReadOnly Property ValueMember As String
        Public MustOverride ReadOnly Property DisplayMember As String
        Public Overridable ReadOnly Property GridHeaderVisible As Boolean
            Get
                Return False
            End Get
        End Property
        Public Overridable ReadOnly Property CodeColumnHeaderText As String
            Get
                Return ValueMember
            End Get
        End Property
        Public Overridable ReadOnly Property DisplayColumnHeaderText As String
            Get
                Return DisplayMember
            End Get
        End Property

        Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            ' Modal makes the property grid show a "..." button that calls EditValue.
            Return UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
            Dim tb = DataSource
            ' With no table there is nothing to pick from, so no dialog opens and the value comes
            ' back as it was.
            If tb Is Nothing Then Return value
            ' The current value is split on commas, each piece trimmed and empties dropped: " A,
            ' B,,C" gives {A, B, C}, and Nothing gives an empty set. Matching against each row's
            ' ValueMember text is exact and case-sensitive.
            Dim chosen = New HashSet(Of String)(If(value, "").ToString().Split(","c).Select(Function(s) s.Trim()).Where(Function(s) s <> ""))
            Using f As New Form With {.Text = DisplayColumnHeaderText, .Size = New Size(420, 480), .StartPosition = FormStartPosition.CenterParent}
                Dim grid As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False, .ColumnHeadersVisible = GridHeaderVisible,
                                                   .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
                ' Column 0 holds the check box and column 1 the code; the return statement reads
                ' them back by these positions, so their order must stay.
                grid.Columns.Add(New DataGridViewCheckBoxColumn With {.Width = 30, .FillWeight = 10})
                grid.Columns.Add("code", CodeColumnHeaderText) : grid.Columns.Add("name", DisplayColumnHeaderText)
                For Each r As DataRow In tb.Rows
                    Dim code = r(ValueMember).ToString()
                    grid.Rows.Add(chosen.Contains(code), code, r(DisplayMember).ToString())
                Next
                f.Controls.Add(grid)
                f.Controls.Add(New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK})
                ' Closing the dialog any other way than OK keeps the old value.
                If f.ShowDialog() <> DialogResult.OK Then Return value
                ' The result is built from the checked rows in table order, not in the old value's
                ' order. Codes in the old value that no table row has are dropped, and with
                ' nothing checked the result is an empty string.
                Return String.Join(",", grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) CBool(If(r.Cells(0).Value, False))).Select(Function(r) CStr(r.Cells(1).Value)))
            End Using
        End Function
    End Class
End Namespace
