' Returns, as JSON, a single-entry SQL array whose content is a SQL Server script that brings the
' tralai, tralaith and tralaict tables up to date; each step first checks whether the table or
' column already exists, so the script can be rerun.
Imports LrSystemCore

Public Class CreateSchema
    Public Function Schema_tralai() As String
        Dim sqls As SQL()
        ' ReDim Preserve on an unassigned array yields one slot, so sqls.Length - 1 is 0.
        ReDim Preserve sqls(0)
        sqls(sqls.Length - 1) = New SQL("tralai", 1, "")
        ' In the nguoitra block, values with a non-digit or more than 9 digits move to nguoitratxt
        ' and become Null, so that converting the column to Int cannot fail or overflow.
        sqls(sqls.Length - 1).Content = New XElement("SQL",
"
IF OBJECT_ID('tbl_huychitiet') IS NULL
BEGIN
    Create TABLE tbl_huychitiet(mathanhtoanct Bigint)
END
IF COL_LENGTH('tralai', 'nguoitratxt') IS NULL
BEGIN
    ALTER TABLE tralai
	ADD nguoitratxt nvarchar(250);
END
IF COL_LENGTH('tralai', 'nguoinhantxt') IS NULL
BEGIN
    ALTER TABLE tralai
	ADD nguoinhantxt nvarchar(250);
END
IF COL_LENGTH('tralai', 'daky') IS NULL
BEGIN
    ALTER TABLE tralai
	ADD daky nvarchar(MAX);
END
IF COL_LENGTH('tralaith', 'daky') IS NULL
BEGIN
    ALTER TABLE tralaith
	ADD daky nvarchar(MAX);
END
IF COL_LENGTH('tralaith', 'ghichu') IS NULL
BEGIN
    ALTER TABLE tralaith
	ADD ghichu nvarchar(MAX);
END
IF COL_LENGTH('tralaith', 'lanin') IS NULL
BEGIN
    ALTER TABLE tralaith
	ADD lanin int;
END
IF COL_LENGTH('tralaith', 'dain') IS NULL
BEGIN
    Alter Table tralaith Add dain bit
END
IF Not COL_LENGTH('tralai', 'nguoitra') IS NULL
BEGIN
	if Exists(Select nguoitra From tralai Where (ISNUMERIC (nguoitra)=0 Or LTRIM(RTRIM(nguoitra)) Like '%[^0-9]%' Or LEN(LTRIM(RTRIM(nguoitra))) > 9) And Not nguoitra Is Null)
	Begin
		ALTER TABLE tralai
		ALTER COLUMN nguoitra nVarchar(500) Null;
		Exec('Update tralai Set nguoitratxt=nguoitra,nguoitra=Null Where (ISNUMERIC (nguoitra)=0 Or LTRIM(RTRIM(nguoitra)) Like ''%[^0-9]%'' Or LEN(LTRIM(RTRIM(nguoitra))) > 9) And Not nguoitra Is Null')
	End
    ALTER TABLE tralai
	ALTER COLUMN nguoitra Int Null;
END
IF COL_LENGTH('tralaict', 'khongtru') IS NULL
BEGIN
    ALTER TABLE tralaict
	ADD khongtru bit Null;
END
IF COL_LENGTH('tralaict', 'lydokhongtru') IS NULL
BEGIN
    ALTER TABLE tralaict
	ADD lydokhongtru nVarchar(1000) Null;
END
").Value
        ' The serialized array is the method's only output.
        Return JsonSerializeObject(sqls)
    End Function
End Class
