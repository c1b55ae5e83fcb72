' Each function builds a one-element array of SQL objects whose Content is a T-SQL script, then
' returns that array as JSON text without running the script. Every step checks before it changes
' anything, so running a script again leaves the database unchanged.
Imports LrSystemCore
Public Class CreateSchema
    Public Function Schema_VanPhongPham() As String
        Dim sSQL() As SQL
        ' On an unset array, ReDim Preserve creates index 0, so UBound below is 0.
        ReDim Preserve sSQL(0)
        sSQL(UBound(sSQL)) = New SQL("dmkk", 0)
        With sSQL(UBound(sSQL))
            .Content = <SQL>
IF COL_LENGTH('dmkk', 'lanccvpp') IS NULL
BEGIN
    ALTER TABLE dmkk ADD lanccvpp Bit;
END
IF COL_LENGTH('dmloaidichvu', 'vanphongpham') IS NULL
BEGIN
    ALTER TABLE dmloaidichvu ADD vanphongpham Bit;
END
IF NOT EXISTS(Select Top 1 1 From dmkktl (Nolock) where makktl=27)
BEGIN
	Insert Into dmkktl(makktl,tenkktl) Values(27,N'Là kho văn phòng phẩm');
END
IF COL_LENGTH('dmloaiphieu', 'lavpp') IS NULL
BEGIN
    ALTER TABLE dmloaiphieu 
    ADD lavpp Bit;
END
                                   </SQL>.Value
        End With
        Return JsonSerializeObject(sSQL)
    End Function
    Public Function Schema_Capnhatcolumns() As String
        Dim sSQL() As SQL
        ReDim Preserve sSQL(0)
        sSQL(sSQL.Length - 1) = New SQL("dmloaiphieu", 1)
        With sSQL(sSQL.Length - 1)
            ' DEFAULT(0) lets this NOT NULL column be added to a table that already has rows,
            ' which are filled with 0.
            .Content = <SQL>
IF COL_LENGTH('dmloaiphieu', 'xuatgiacapdo') IS NULL
BEGIN
    ALTER TABLE dmloaiphieu 
    ADD xuatgiacapdo bit NOT NULL DEFAULT(0);
END
IF COL_LENGTH('duocnhapxuatct', 'dongiaban') IS NULL
BEGIN
    ALTER TABLE duocnhapxuatct 
    ADD dongiaban Decimal(18,5);
END
IF COL_LENGTH('duocnhapxuatct', 'tienhoadon') IS NULL
BEGIN
    ALTER TABLE duocnhapxuatct 
    ADD tienhoadon Decimal(18,5);
END
</SQL>.Value
        End With
        Return JsonSerializeObject(sSQL)
    End Function
End Class
