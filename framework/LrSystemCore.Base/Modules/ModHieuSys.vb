Imports System.ComponentModel
Imports System.Globalization

Namespace LrSystemCore
    ''' <summary>Value and text helpers; ModJalnolioSys forwards to the same members.</summary>
    Partial Public Module ModHieuSys
        ''' <summary>
        ''' Number text with group separators (current culture). Nothing, DBNull and text that is no number give "".
        ''' digits is the number of decimals (-1: as many as the value has). With giuSo0 False the insignificant
        ''' decimal zeros are dropped (callers pass iAnSo0VoNghiaTienTrenCacCs = 0 here). The third argument
        ''' stays for the callers' argument lists: a leading digit is always shown.
        ''' </summary>
        Public Function FormatNumber(ByVal value As Object, Optional ByVal digits As Integer = -1, Optional ByVal leadingDigit As Integer = -2, Optional ByVal giuSo0 As Boolean = True) As String
            Dim d As Decimal
            If Not ToDecimal(value, d) Then Return ""
            If digits < 0 Then
                digits = BitConverter.GetBytes(Decimal.GetBits(d)(3))(2)
                giuSo0 = False
            End If
            digits = Math.Min(digits, 28)
            Dim s = Math.Round(d, digits, MidpointRounding.AwayFromZero).ToString("N" & digits, CultureInfo.CurrentCulture)
            If Not giuSo0 AndAlso digits > 0 Then
                Dim sep = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                s = s.TrimEnd("0"c)
                If s.EndsWith(sep) Then s = s.Substring(0, s.Length - sep.Length)
            End If
            Return s
        End Function

        Friend Function ToDecimal(ByVal value As Object, ByRef d As Decimal) As Boolean
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return False
            If TypeOf value Is String Then
                Dim t = CStr(value).Trim()
                Return Decimal.TryParse(t, NumberStyles.Number, CultureInfo.CurrentCulture, d) OrElse Decimal.TryParse(t, NumberStyles.Number, CultureInfo.InvariantCulture, d)
            End If
            Try
                d = Convert.ToDecimal(value)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>The Description of an enum member (its name when it has none); asObject returns it as Object.</summary>
        Public Function LayDienGiaiEnum(ByVal value As [Enum], Optional ByVal asObject As Boolean = False) As Object
            Dim f = value.GetType().GetField(value.ToString())
            Dim a = If(f Is Nothing, Nothing, CType(Attribute.GetCustomAttribute(f, GetType(DescriptionAttribute)), DescriptionAttribute))
            Return If(a Is Nothing, value.ToString(), a.Description)
        End Function

        ''' <summary>The caption of a label without the trailing colon and required-field marks.</summary>
        Public Function LayNhan(ByVal label As Control) As String
            If label Is Nothing Then Return ""
            Return label.Text.Replace("*", "").Trim().TrimEnd(":"c).Trim()
        End Function

        ''' <summary>DBNull.Value for Nothing, empty text, a zero number (an id or weight not set) and Date.MinValue; the
        ''' value otherwise (for SQL parameters).</summary>
        Public Function ValNull(ByVal value As Object) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return DBNull.Value
            If TypeOf value Is String AndAlso CStr(value).Trim() = "" Then Return DBNull.Value
            Dim kieu = Type.GetTypeCode(value.GetType())
            If kieu >= TypeCode.SByte AndAlso kieu <= TypeCode.Decimal AndAlso Convert.ToDouble(value) = 0 Then Return DBNull.Value
            If TypeOf value Is Date AndAlso CDate(value) = Date.MinValue Then Return DBNull.Value
            Return value
        End Function

        ''' <summary>Nothing for DBNull; the value otherwise.</summary>
        Public Function ValNothing(ByVal value As Object) As Object
            Return If(TypeOf value Is DBNull, Nothing, value)
        End Function

        ''' <summary>The date in the value; Nothing (Date.MinValue) when there is none.</summary>
        Public Function ValDate(ByVal value As Object) As Date
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return Nothing
            If TypeOf value Is Date Then Return CDate(value)
            Dim d As Date
            Return If(Date.TryParse(value.ToString(), d), d, Nothing)
        End Function

        ''' <summary>False for Nothing, DBNull and text that is no boolean or number.</summary>
        Public Function ValBoolean(ByVal value As Object) As Boolean
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return False
            If TypeOf value Is Boolean Then Return CBool(value)
            Dim d As Decimal
            If ToDecimal(value, d) Then Return d <> 0
            Dim b As Boolean
            Return Boolean.TryParse(value.ToString(), b) AndAlso b
        End Function

        ''' <summary>
        ''' Audit text of a row for the user-action trail: the action (from the state given, or the row's own
        ''' state: Thêm/Sửa/Xóa), the object name and the values; for an edit each changed value as old -> new.
        ''' </summary>
        Public Function LayDuLieuLuuVet(ByVal row As DataRow, Optional ByVal ten As String = "", Optional ByVal state As DataRowState = 0, Optional ByVal khoa As String = "", Optional ByVal chiTiet As Boolean = False) As String
            If row Is Nothing Then Return ""
            If state = 0 Then state = row.RowState
            Dim action = If(state = DataRowState.Added, "Thêm", If(state = DataRowState.Deleted, "Xóa", If(state = DataRowState.Modified, "Sửa", "")))
            Dim parts As New List(Of String)
            For Each c As DataColumn In row.Table.Columns
                If Not chiTiet AndAlso khoa <> "" AndAlso Not khoa.Split(","c).Contains(c.ColumnName) Then Continue For
                If state = DataRowState.Modified AndAlso row.HasVersion(DataRowVersion.Original) AndAlso row.HasVersion(DataRowVersion.Current) Then
                    Dim o = row(c, DataRowVersion.Original), n = row(c, DataRowVersion.Current)
                    If Not Equals(o, n) Then parts.Add("{" & c.ColumnName & "}={" & o.ToString() & "->" & n.ToString() & "}")
                Else
                    Dim v = row(c, If(row.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Default))
                    parts.Add("{" & c.ColumnName & "}={" & v.ToString() & "}")
                End If
            Next
            Return (action & " " & ten).Trim() & ": " & String.Join(";", parts)
        End Function
    End Module
End Namespace
