' Builds batches of repeatable T-SQL schema-upgrade scripts and returns each batch as a JSON
' string. Each public function starts an empty SQL array and grows it one element at a time. It
' stores a script in each element's Content and serializes the whole array with
' JsonSerializeObject. Every script guards its change with a COL_LENGTH, sys.tables or NOT EXISTS
' check, so running a batch again on an upgraded database changes nothing. The functions share no
' state and can be called in any order.
Imports LrSystemCore
Imports LrSystemCore.ModChung

Public Class CreateSchema
    Public Function Schema_VanPhongPham() As String
        ' q(-1) declares a zero-length array, so q.Length is 0 and the first ReDim Preserve q(0)
        ' creates exactly one slot at index 0.
        Dim q(-1) As SQL
        ' ReDim Preserve q(q.Length) raises the upper bound to the old length, which adds one
        ' element and keeps the earlier ones. For example, a length of 0 becomes q(0), and a
        ' length of 1 becomes q(0..1). UBound(q) then addresses the new last slot.
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("dmkk", 0, "")
        ' The script is passed as XElement text and read back through Value to get the multi-line
        ' string. This one entry, named dmkk, also changes dmloaidichvu, dmkktl and dmloaiphieu.
        ' The dmkktl row with makktl 27 is inserted only when no row with that key exists.
        q(UBound(q)).Content = New XElement("SQL", "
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
                                   ").Value
        ' Only serializes the one-element array; nothing here executes the script.
        Return JsonSerializeObject(q)
    End Function

    Public Function Schema_duocluuvetCam() As String
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("duocluuvetCam", 1, "")
        ' The table is created with its base columns only when sys.tables has no row of that name.
        ' Each later column is added under its own COL_LENGTH check, so an older copy of the table
        ' gains just the columns it lacks.
        q(UBound(q)).Content = New XElement("SQL", "
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.tables WHERE name = N'duocluuvetCam')
BEGIN
	CREATE TABLE dbo.duocluuvetCam
	(
		ma bigint IDENTITY(1,1) NOT NULL PRIMARY KEY
		,ngay Datetime
		,manv int
		,tendn nVarchar(500)
		,mayth nVarchar(500)
		,thuchien nVarchar(Max)
		,diengiai nVarchar(Max)
	)
END
IF COL_LENGTH('duocluuvetCam', 'bangluu') IS NULL
BEGIN
    ALTER TABLE duocluuvetCam ADD bangluu nVarchar(Max);
END
IF COL_LENGTH('duocluuvetCam', 'makk') IS NULL
BEGIN
    ALTER TABLE duocluuvetCam ADD makk Int;
END
IF COL_LENGTH('duocluuvetCam', 'makhoa') IS NULL
BEGIN
    ALTER TABLE duocluuvetCam ADD makhoa nvarchar(Max);
END
IF COL_LENGTH('duocluuvetCam', 'maphong') IS NULL
BEGIN
    ALTER TABLE duocluuvetCam ADD maphong nvarchar(Max);
END
IF COL_LENGTH('duocluuvetCam', 'madonnguyen') IS NULL
BEGIN
    ALTER TABLE duocluuvetCam ADD madonnguyen nvarchar(Max);
END
IF COL_LENGTH('duocluuvetCam', 'madoituong') IS NULL
BEGIN
    ALTER TABLE duocluuvetCam ADD madoituong nvarchar(Max);
END
IF COL_LENGTH('duocluuvetCam', 'dangdieutri') IS NULL
BEGIN
    ALTER TABLE duocluuvetCam ADD dangdieutri nvarchar(Max);
END
IF COL_LENGTH('duocluuvetCam', 'mahh') IS NULL
BEGIN
    ALTER TABLE duocluuvetCam ADD mahh Int;
END
IF COL_LENGTH('duocluuvetCam', 'losx') IS NULL
BEGIN
    ALTER TABLE duocluuvetCam ADD losx nVarchar(Max);
END
IF COL_LENGTH('duocluuvetCam', 'handung') IS NULL
BEGIN
    ALTER TABLE duocluuvetCam ADD handung nVarchar(Max);
END
IF COL_LENGTH('duocluuvetCam', 'ngaykhoa') IS NULL
BEGIN
    ALTER TABLE duocluuvetCam ADD ngaykhoa Datetime;
END
IF COL_LENGTH('duocluuvetCam', 'manvkhoa') IS NULL
BEGIN
    ALTER TABLE duocluuvetCam ADD manvkhoa Int;
END
IF COL_LENGTH('duocluuvetCam', 'ngaymokhoa') IS NULL
BEGIN
    ALTER TABLE duocluuvetCam ADD ngaymokhoa Datetime;
END
IF COL_LENGTH('duocluuvetCam', 'manvmokhoa') IS NULL
BEGIN
    ALTER TABLE duocluuvetCam ADD manvmokhoa Int;
END
").Value
        Return JsonSerializeObject(q)
    End Function

    ''' <summary>
    ''' Returns six entries in order. The first three create their table if it is absent and then
    ''' add maluuvet. The last three only add maluuvet to duoccamkhoxuat, duoccamkhoaxuat and
    ''' duoccamphongxuat.
    ''' </summary>
    Public Function Schema_duoccam() As String
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("duoccamdoituongkho", 1, "")
        q(UBound(q)).Content = New XElement("SQL", "
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.tables WHERE name = N'duoccamdoituongkho')
BEGIN
	CREATE TABLE dbo.duoccamdoituongkho
	(
		ma bigint IDENTITY(1,1) NOT NULL PRIMARY KEY
		,mahh int NOT NULL
		,makk int NOT NULL
		,madoituong int NOT NULL
		,malohandung bigint NULL
		,mattthau bigint NULL
	)
END
IF COL_LENGTH('duoccamdoituongkho', 'maluuvet') IS NULL
BEGIN
    ALTER TABLE duoccamdoituongkho ADD maluuvet bigInt;
END
").Value
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("duoccamdangdieutri", 1, "")
        q(UBound(q)).Content = New XElement("SQL", "
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.tables WHERE name = N'duoccamdangdieutri')
BEGIN
	CREATE TABLE dbo.duoccamdangdieutri
	(
		ma bigint IDENTITY(1,1) NOT NULL PRIMARY KEY
		,mahh int NOT NULL
		,makk int NOT NULL
		,dangdieutri int NOT NULL
		,malohandung bigint NULL
		,mattthau bigint NULL
	)
END
IF COL_LENGTH('duoccamdangdieutri', 'maluuvet') IS NULL
BEGIN
    ALTER TABLE duoccamdangdieutri ADD maluuvet bigInt;
END
").Value
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("duoccamdonnguyenxuat", 1, "")
        q(UBound(q)).Content = New XElement("SQL", "
IF NOT EXISTS(SELECT TOP 1 1 FROM sys.tables WHERE name = N'duoccamdonnguyenxuat')
BEGIN
	CREATE TABLE dbo.duoccamdonnguyenxuat
	(
		ma bigint IDENTITY(1,1) NOT NULL PRIMARY KEY
		,mahh int NOT NULL
		,makk int NOT NULL
		,madonnguyen int NOT NULL
		,malohandung bigint NULL
		,mattthau bigint NULL
	)
END
IF COL_LENGTH('duoccamdonnguyenxuat', 'maluuvet') IS NULL
BEGIN
    ALTER TABLE duoccamdonnguyenxuat ADD maluuvet bigInt;
END
").Value
        ' No CREATE TABLE precedes this ALTER, so the table must already exist. COL_LENGTH also
        ' returns NULL for a missing table, and the ALTER would then run and fail.
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("duoccamkhoxuat", 1, "")
        q(UBound(q)).Content = New XElement("SQL", "
IF COL_LENGTH('duoccamkhoxuat', 'maluuvet') IS NULL
BEGIN
    ALTER TABLE duoccamkhoxuat ADD maluuvet bigInt;
END
").Value
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("duoccamkhoaxuat", 1, "")
        q(UBound(q)).Content = New XElement("SQL", "
IF COL_LENGTH('duoccamkhoaxuat', 'maluuvet') IS NULL
BEGIN
    ALTER TABLE duoccamkhoaxuat ADD maluuvet bigInt;
END
").Value
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("duoccamphongxuat", 1, "")
        q(UBound(q)).Content = New XElement("SQL", "
IF COL_LENGTH('duoccamphongxuat', 'maluuvet') IS NULL
BEGIN
    ALTER TABLE duoccamphongxuat ADD maluuvet bigInt;
END
").Value
        Return JsonSerializeObject(q)
    End Function

    ''' <summary>
    ''' Both entries carry the same script text and differ only in name and numeric argument. Each
    ''' ALTER is guarded by COL_LENGTH, so if both are run, the second finds the columns present and
    ''' changes nothing.
    ''' </summary>
    Public Function Schema_duoclohandung() As String
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("duoclohandung", 1, "")
        q(UBound(q)).Content = New XElement("SQL", "
IF COL_LENGTH('duoclohandung', 'ngayapdungthau') IS NULL
BEGIN
    ALTER TABLE duoclohandung ADD ngayapdungthau datetime;
END
IF COL_LENGTH('dmttthuocvattutheongay', 'ngayhethieuluc') IS NULL
BEGIN
    ALTER TABLE dmttthuocvattutheongay ADD ngayhethieuluc datetime;
END
").Value
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("dmttthuocvattutheongay", 2, "")
        q(UBound(q)).Content = New XElement("SQL", "
IF COL_LENGTH('duoclohandung', 'ngayapdungthau') IS NULL
BEGIN
    ALTER TABLE duoclohandung ADD ngayapdungthau datetime;
END
IF COL_LENGTH('dmttthuocvattutheongay', 'ngayhethieuluc') IS NULL
BEGIN
    ALTER TABLE dmttthuocvattutheongay ADD ngayhethieuluc datetime;
END
").Value
        Return JsonSerializeObject(q)
    End Function


End Class
