Imports LrSystemCore

''' <summary>The general helpers as the cashier screens also call them, on a row or a list (row.ToValsString(),
''' list.StrJoin(...)); same code as ModPrirenorSys.</summary>
Module ModThuChiExt
    <Runtime.CompilerServices.Extension()>
    Public Function ToValsString(ByVal row As DataRow, Optional ByVal columns As Object = Nothing, Optional ByVal original As Boolean = False, Optional ByVal skipNull As Boolean = False) As String
        Return ModPrirenorSys.ToValsString(row, columns, original, skipNull)
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function StrJoin(ByVal items As IEnumerable, ByVal separator As String, Optional ByVal open As String = "", Optional ByVal close As String = "") As String
        Return ModPrirenorSys.StrJoin(items, separator, open, close)
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function Where(ByVal tb As DataTable, ByVal f As Func(Of DataRow, Boolean)) As IEnumerable(Of DataRow)
        Return tb.AsEnumerable().Where(f)
    End Function

    ''' <summary>True when value is True (or a non-zero number); DBNull / Nothing give defaultValue.</summary>
    Public Function TrueVal(ByVal value As Object, Optional ByVal defaultValue As Boolean = False) As Boolean
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return defaultValue
        Return CBool(value)
    End Function

    ''' <summary>The payment-method rows (dmhinhthuctt) as the older screen reads them: kieuhinh and the code.</summary>
    <Runtime.CompilerServices.Extension()>
    Public Function IsKieuHinhNull(ByVal r As DataRow) As Boolean
        Return Not r.Table.Columns.Contains("kieuhinh") OrElse TypeOf r("kieuhinh") Is DBNull
    End Function
    <Runtime.CompilerServices.Extension()>
    Public Function KieuHinh(ByVal r As DataRow) As Integer
        Return CInt(r("kieuhinh"))
    End Function
    <Runtime.CompilerServices.Extension()>
    Public Function ma(ByVal r As DataRow) As Integer
        Return CInt(r("mahinhthuctt"))
    End Function
End Module
