Namespace LrSystemCore
    Partial Public Module ModSysOld
        ''' <summary>Gives a list control (any control with DataSource/ValueMember/DisplayMember) its source and members.</summary>
        Public Sub SetDataSource(ByVal source As Object, ByVal valueMember As String, ByVal displayMember As String, ByVal ctl As Object)
            If ctl Is Nothing Then Return
            Dim t = ctl.GetType()
            For Each kv In {New KeyValuePair(Of String, Object)("DisplayMember", displayMember), New KeyValuePair(Of String, Object)("ValueMember", valueMember), New KeyValuePair(Of String, Object)("DataSource", source)}
                Dim p = t.GetProperty(kv.Key)
                If p IsNot Nothing AndAlso p.CanWrite Then p.SetValue(ctl, kv.Value, Nothing)
            Next
        End Sub
    End Module

    Partial Public Module ModPrirenorCom
        ''' <summary>
        ''' Binds the controls of the container (and, when recursive, of its children) to the row: a control is
        ''' bound to the column named by its Tag, or by its name without the lower-case prefix (txtTienMat ->
        ''' tienmat), through Checked, SelectedValue, Value or Text. Nothing as row removes the bindings.
        ''' </summary>
        Public Sub BindingPullData(ByVal row As DataRow, ByVal recursive As Boolean, ByVal b2 As Boolean, ByVal ParamArray containers() As Control)
            For Each c In If(containers, New Control() {})
                BindingPullData(c, row, recursive)
            Next
        End Sub

        Public Sub BindingPullData(ByVal container As Control, ByVal row As DataRow, Optional ByVal recursive As Boolean = True)
            If container Is Nothing Then Return
            Dim view As DataRowView = If(row Is Nothing, Nothing, row.Table.DefaultView.Cast(Of DataRowView).FirstOrDefault(Function(v) v.Row Is row))
            For Each c As Control In container.Controls
                Dim col = If(TypeOf c.Tag Is String AndAlso row IsNot Nothing AndAlso row.Table.Columns.Contains(CStr(c.Tag)), CStr(c.Tag), New String(c.Name.SkipWhile(Function(ch) Char.IsLower(ch)).ToArray()))
                If row Is Nothing OrElse (col <> "" AndAlso row.Table.Columns.Contains(col)) Then
                    c.DataBindings.Clear()
                    If view IsNot Nothing Then
                        Dim prop = If(TypeOf c Is CheckBox, "Checked", If(TypeOf c Is ListControl AndAlso CType(c, ListControl).ValueMember <> "", "SelectedValue",
                                   If(c.GetType().GetProperty("Value") IsNot Nothing AndAlso c.GetType().GetProperty("Value").CanWrite, "Value", "Text")))
                        c.DataBindings.Add(prop, view, col, True, DataSourceUpdateMode.OnPropertyChanged)
                    End If
                ElseIf recursive AndAlso c.HasChildren Then
                    BindingPullData(c, row, True)
                End If
            Next
        End Sub
    End Module
End Namespace



Namespace LrSystemCore
    Partial Public Module ModPrirenorSys
    End Module
End Namespace
