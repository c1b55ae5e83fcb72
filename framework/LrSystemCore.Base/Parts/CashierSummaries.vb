' Framework members that 027 TongHopThuChi / 028 TongHopThuChiKhac / 021 ThuChiKhac call and no other file declares.
Imports System.Runtime.CompilerServices

Namespace LrSystemCore

    Partial Public Module ModPrirenorSys
        Public Const EmptyString As String = ""

        ''' <summary>True when value equals one of values (compared as Object, so 1 = 1 but 1 &lt;&gt; "1").</summary>
        Public Function In_(ByVal value As Object, ByVal ParamArray values() As Object) As Boolean
            Return values.Any(Function(v) Object.Equals(v, value))
        End Function

        ''' <summary>The value, or "" when it is Nothing or DBNull.</summary>
        Public Function DbnullRead(ByVal value As Object) As Object
            Return If(value Is Nothing OrElse TypeOf value Is DBNull, "", value)
        End Function
        ''' <summary>The value, or defaultValue when it is Nothing or DBNull.</summary>
        Public Function DbnullRead_(ByVal value As Object, ByVal defaultValue As Object) As Object
            Return If(value Is Nothing OrElse TypeOf value Is DBNull, defaultValue, value)
        End Function
        Public Function CStrEx(ByVal value As Object) As String
            Return CStr(DbnullRead(value))
        End Function
        Public Function CStrDBNull(ByVal value As Object) As String
            Return CStr(DbnullRead(value))
        End Function
        Public Function CDecDBNull(ByVal value As Object) As Decimal
            Return CDec(DbnullRead_(value, 0D))
        End Function
        ''' <summary>The number a value holds (0 for Nothing, DBNull or text that is no number).</summary>
        Public Function typNum(ByVal value As Object) As Decimal
            Return If(value Is Nothing OrElse TypeOf value Is DBNull, 0D, CDec(Val(value)))
        End Function
        ''' <summary>A date as text in format ("" for Nothing or DBNull).</summary>
        Public Function ShortDateTime(ByVal value As Object, Optional ByVal format As String = "dd/MM/yyyy") As String
            Return If(value Is Nothing OrElse TypeOf value Is DBNull, "", CDate(value).ToString(format))
        End Function
        ''' <summary>An amount as text with thousands separators ("" for Nothing or DBNull).</summary>
        Public Function NumberWrite(ByVal value As Object) As String
            Return If(value Is Nothing OrElse TypeOf value Is DBNull, "", CDec(value).ToString("#,##0.##"))
        End Function
        ''' <summary>True when state has none of the flags (e.g. a row that is not Deleted).</summary>
        Public Function msNotContains(ByVal state As DataRowState, ByVal flags As DataRowState) As Boolean
            Return (state And flags) = 0
        End Function
        ''' <summary>A date as the program keeps it: to the minute (the screens show dd/MM/yyyy HH:mm).</summary>
        Public Function GetAppDateTime(ByVal value As Date) As Date
            Return New Date(value.Year, value.Month, value.Day, value.Hour, value.Minute, 0)
        End Function

        ''' <summary>The row a ToValsString text ("{col}={value};...") was made from, as a one-row table of text columns.</summary>
        <Extension()>
        Public Function ToDataTable(ByVal text As String) As DataTable
            Dim tb As New DataTable()
            Dim r = tb.NewRow()
            Dim vals As New List(Of String)
            For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(If(text, ""), "\{([^}]*)\}=\{([^}]*)\}")
                If Not tb.Columns.Contains(m.Groups(1).Value) Then tb.Columns.Add(m.Groups(1).Value, GetType(String)) : vals.Add(m.Groups(2).Value)
            Next
            tb.Rows.Add(vals.ToArray())
            Return tb
        End Function
    End Module

    Partial Public Module ModEnumUlt
        ''' <summary>The Description text of an enum member (its name when it has none).</summary>
        <Extension()>
        Public Function GetDescription(ByVal value As [Enum]) As String
            Dim f = value.GetType().GetField(value.ToString())
            Dim d = If(f Is Nothing, Nothing, CType(Attribute.GetCustomAttribute(f, GetType(ComponentModel.DescriptionAttribute)), ComponentModel.DescriptionAttribute))
            Return If(d Is Nothing, value.ToString(), d.Description)
        End Function
    End Module

    Partial Public Module ModSystem
        ''' <summary>The program's settings file (the same object as mIni_).</summary>
        Public ReadOnly Property mIni As clsIniFile
            Get
                Return mIni_
            End Get
        End Property
    End Module

    ''' <summary>Whole-number settings of the screens, kept in the program's settings file (mIni_) by key and section.</summary>
    Public NotInheritable Class gConfig
        Private Sub New()
        End Sub
        Public Shared Function GetInt(ByVal key As String, ByVal section As String, Optional ByVal defaultValue As Integer = Integer.MinValue) As Integer
            Dim s = mIni_.ReadString(key, "", section)
            Dim v As Integer
            Return If(Integer.TryParse(s, v), v, defaultValue)
        End Function
    End Class

    ''' <summary>DongBoLuoi of ModDongBoLuoi under the name some screens use.</summary>
    Public NotInheritable Class ClsDongBoLuoi
        Private Sub New()
        End Sub
        Public Shared Sub DongBoLuoi(ByVal ParamArray grids() As Object)
            ModDongBoLuoi.DongBoLuoi(grids)
        End Sub
    End Class

    Partial Public Class ConnectData
        ''' <summary>A database value as Integer (0 for DBNull or Nothing).</summary>
        Public Function [CInt](ByVal value As Object) As Integer
            Return If(value Is Nothing OrElse TypeOf value Is DBNull, 0, Convert.ToInt32(value))
        End Function
    End Class

    ''' <summary>Plain enums compared with the integer settings (e.g. sdQtKhongChiHoanUng = BasicEnum.Bool.No).</summary>
    Public NotInheritable Class BasicEnum
        Private Sub New()
        End Sub
        Public Enum Bool As Integer
            No = 0
            Yes = 1
        End Enum
    End Class

    ''' <summary>The cashless-payment screen's inputs named by the other-receipts screen (021).</summary>
    Partial Public Class WThanhToanKhongThienMat
        Public Property sMakcb As Object
        Public Property sSoPhieuChon As String
        Public Property bTamUng As Boolean
        Public Property bNhaThuoc As Boolean
    End Class

End Namespace

Namespace CommonComponents
    Partial Public NotInheritable Class ComUlt
        ''' <summary>The innermost exception of ex.</summary>
        Public Shared Function GetInnerException(ByVal ex As Exception) As Exception
            While ex IsNot Nothing AndAlso ex.InnerException IsNot Nothing
                ex = ex.InnerException
            End While
            Return ex
        End Function
    End Class
End Namespace
