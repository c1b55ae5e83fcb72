' Each public function produces one schema or seed-data change as a JSON array of SQL objects,
' each tagged with the name of the table it touches. The inline functions take a T-SQL script from
' an XML literal, split it on {GO} markers, trim each piece, drop empty ones and number the rest
' from 0 in list order. When FlgIgnoreUpdatePrirenor is set, every function skips its script and
' serializes an empty array instead. Each script checks for an existing index, column or row
' before changing it, and the kyso_mauphieuct rows for idphieu 77 and 363 use the ids that the
' matching kyso_mauphieu inserts write.
Imports LrSystemCore

Public Class CreateSchema
   ''' <summary>
   ''' Adds a nonclustered index on thanhtoanrv (ct, ngaytt) that includes makcb; the sys.indexes
   ''' lookup yields NULL only while no index of that name exists, so the CREATE runs once and later
   ''' runs do nothing.
   ''' </summary>
   Public Function Schema_a_thanhtoanrv_add_IX_thanhtoanrv_ct_ngaytt_inc_makcb_6_3_0_0() As String
      Dim listSQL As New List(Of SQL)
      Dim objSql As SQL = Nothing
      Dim strContent As String = ""
      Dim arrContent() As String = Nothing

      '-----------------------------------
      Dim objname As String = "thanhtoanrv"
      ' With the flag set, the jump leaves listSQL empty, so the result is the serialization of an
      ' empty array.
      If FlgIgnoreUpdatePrirenor Then
         GoTo _pass_code
      End If
      '----------------------- code from HIS ----------------
      strContent = <s>
IF (SELECT object_id FROM sys.indexes WHERE object_id = OBJECT_ID('thanhtoanrv') AND name = 'IX_thanhtoanrv_ct_ngaytt_inc_makcb') IS NULL
	CREATE NONCLUSTERED INDEX [IX_thanhtoanrv_ct_ngaytt_inc_makcb] ON [dbo].[thanhtoanrv] ([ct] ASC, [ngaytt] ASC)
INCLUDE ([makcb])
		</s>.Value
      ' The script is the Value of an XML literal, so any < or & in the SQL must be written as
      ' &lt; or &amp;. It has no {GO} marker, so it stays a single statement.
      arrContent = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

      '-------------------------------
      For Each s As String In arrContent
         ' Each Trim runs once, in the order space, LF, CR, so a character of an earlier kind that
         ' sits behind a later one stays: a piece that starts with a line feed followed by two
         ' spaces loses the line feed but keeps the spaces.
         s = s.Trim(" "c).Trim(vbLf.ToCharArray).Trim(vbCr.ToCharArray)
         If (String.IsNullOrEmpty(s)) Then
            Continue For
         End If
         ' listSQL.Count is read before Add, so the pieces get 0, 1, 2 and so on in script order;
         ' this script has a single piece, which gets 0.
         objSql = New SQL(objname, listSQL.Count, "")
         objSql.Content = s
         listSQL.Add(objSql)
      Next

_pass_code:
      Return JsonSerializeObject(listSQL.ToArray)
   End Function

   ''' <summary>
   ''' Adds column daky as NVARCHAR(500) NULL when it is missing and otherwise alters it to that
   ''' type, so re-running leaves the same definition; the LOWER calls make the name checks
   ''' case-insensitive.
   ''' </summary>
   Public Function Schema_a_thanhtoanrv_add_daky_6_3_0_0() As String
      Dim listSQL As New List(Of SQL)
      Dim objSql As SQL = Nothing
      Dim strContent As String = ""
      Dim arrContent() As String = Nothing

      '-----------------------------------
      Dim objname As String = "thanhtoanrv"
      If FlgIgnoreUpdatePrirenor Then
         GoTo _pass_code
      End If
      '----------------------- code from HIS ----------------
      strContent = <s>
-- Thêm cột daky vào bảng thanhtoanrv
IF NOT EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = 'thanhtoanrv' AND LOWER(COLUMN_NAME) = 'daky')
	ALTER TABLE thanhtoanrv ADD [daky] NVARCHAR(500) NULL
ELSE
BEGIN
	
	ALTER TABLE thanhtoanrv ALTER COLUMN [daky] NVARCHAR(500) NULL
END
		</s>.Value
      arrContent = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

      '-------------------------------
      For Each s As String In arrContent
         s = s.Trim(" "c).Trim(vbLf.ToCharArray).Trim(vbCr.ToCharArray)
         If (String.IsNullOrEmpty(s)) Then
            Continue For
         End If
         objSql = New SQL(objname, listSQL.Count, "")
         objSql.Content = s
         listSQL.Add(objSql)
      Next

_pass_code:
      Return JsonSerializeObject(listSQL.ToArray)
   End Function

   Public Function Schema_N_126_khoaravien_6_3_0_0() As String
      If FlgIgnoreUpdatePrirenor Then
         Return JsonSerializeObject(New Object() {})
      End If
      Return GetTableUpdateData("khoaravien", "6.3.0.0")
   End Function


   ''' <summary>
   ''' Seeds the kyso_mauphieu row for ThanhToanRV with idphieu 77 in three ordered steps: if any
   ''' row for that code has a NULL or empty tenbang, all rows for the code are deleted; the insert
   ''' then runs only when no row for the code is left; finally a row whose tenbang is kysobangke is
   ''' repointed to thanhtoanrv. A row that already has another non-empty tenbang is left as it is.
   ''' </summary>
   Public Function Schema_a_kyso_mauphieu_add_ThanhToanRV_6_3_0_0() As String
      Dim listSQL As New List(Of SQL)
      Dim objSql As SQL = Nothing
      Dim strContent As String = ""
      Dim arrContent() As String = Nothing

      '-----------------------------------
      Dim objname As String = "kyso_mauphieu"
      If FlgIgnoreUpdatePrirenor Then
         GoTo _pass_code
      End If
      '----------------------- code from HIS ----------------
      strContent = <s>
-- Chèn bản ghi thiết lập ThanhToanRV vào bảng kyso_mauphieu
IF EXISTS (SELECT TOP 1 1 FROM kyso_mauphieu WHERE maphieu = 'ThanhToanRV' AND ISNULL(tenbang, '') = '')
BEGIN
    DELETE FROM kyso_mauphieu WHERE maphieu = 'ThanhToanRV'
END

IF NOT EXISTS (SELECT TOP 1 1 FROM kyso_mauphieu WHERE maphieu = 'ThanhToanRV')
BEGIN
	INSERT INTO kyso_mauphieu
	(
		idphieu,
		maphieu,
		tenphieu,
		sochuky,
		sodongky,
		trinhky,
		tenbang,
		spcheck,
		spget,
		spky,
		spXML,
		cotma,
		cotnhom,
		dinhdangnhom,
		sapxep,
		jaldetro
	)
	VALUES
	(
		77,
		'ThanhToanRV',
		N'Bảng kê chi phí',
		1,
		NULL,
		0,
		'thanhtoanrv',
		NULL,
		'spgetkysothanhtoanrv',
		'spupdkysothanhtoanrv',
		'spgetkysothanhtoanrvXML',
		'makcb|12',
		'hoten',
		NULL,
		NULL,
		0
	)
END

IF EXISTS (SELECT TOP 1 1 FROM kyso_mauphieu WHERE maphieu = 'ThanhToanRV' AND tenbang = 'kysobangke')
BEGIN
    UPDATE b1
    SET b1.tenbang = 'thanhtoanrv'
    FROM kyso_mauphieu AS b1
    WHERE b1.maphieu = 'ThanhToanRV' AND tenbang = 'kysobangke'
END
		</s>.Value
      arrContent = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

      '-------------------------------
      For Each s As String In arrContent
         s = s.Trim(" "c).Trim(vbLf.ToCharArray).Trim(vbCr.ToCharArray)
         If (String.IsNullOrEmpty(s)) Then
            Continue For
         End If
         objSql = New SQL(objname, listSQL.Count, "")
         objSql.Content = s
         listSQL.Add(objSql)
      Next

_pass_code:
      Return JsonSerializeObject(listSQL.ToArray)
   End Function

   Public Function Schema_a_kyso_mauphieuct_add_77_6_3_0_0() As String
      Dim listSQL As New List(Of SQL)
      Dim objSql As SQL = Nothing
      Dim strContent As String = ""
      Dim arrContent() As String = Nothing

      '-----------------------------------
      Dim objname As String = "kyso_mauphieuct"
      If FlgIgnoreUpdatePrirenor Then
         GoTo _pass_code
      End If
      '----------------------- code from HIS ----------------
      strContent = <s>
-- Chèn bản ghi thiết lập ThanhToanRV vào bảng kyso_mauphieuct
IF NOT EXISTS (SELECT TOP 1 1 FROM kyso_mauphieuct WHERE idphieu = 77)
BEGIN
	DECLARE @idphieuct INT
	EXEC sinhmasql
		@TableName = 'kyso_mauphieuct',
		@ColumnName = 'idphieuct',
		@Ext = '',
		@Where = '',
		@Format = '',
		@Ext1 = '',
		@GiaTri = @idphieuct OUT
		
	INSERT INTO kyso_mauphieuct
	(
		idphieuct,
		idphieu,
		vitri,
		machucvu,
		thutuky,
		cotky,
		cotkygc,
		kyso,
		kieuky,
		trinhky,
		mavai
	)
	VALUES
	(
		@idphieuct,
		77,
		1,
		NULL,
		1,
		'manv',
		N'Kế toán',
		1,
		NULL,
		NULL,
		1
	)
END
		</s>.Value
      arrContent = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

      '-------------------------------
      For Each s As String In arrContent
         s = s.Trim(" "c).Trim(vbLf.ToCharArray).Trim(vbCr.ToCharArray)
         If (String.IsNullOrEmpty(s)) Then
            Continue For
         End If
         objSql = New SQL(objname, listSQL.Count, "")
         objSql.Content = s
         listSQL.Add(objSql)
      Next

_pass_code:
      Return JsonSerializeObject(listSQL.ToArray)
   End Function

   ''' <summary>
   ''' Runs the same delete-then-insert steps as the ThanhToanRV function, for code KhoaRaVien with
   ''' idphieu 363 and tenbang khoaravien, but has no final tenbang update.
   ''' </summary>
   Public Function Schema_a_kyso_mauphieu_add_KhoaRaVien_6_3_0_0() As String
      Dim listSQL As New List(Of SQL)
      Dim objSql As SQL = Nothing
      Dim strContent As String = ""
      Dim arrContent() As String = Nothing

      '-----------------------------------
      Dim objname As String = "kyso_mauphieu"
      If FlgIgnoreUpdatePrirenor Then
         GoTo _pass_code
      End If
      '----------------------- code from HIS ----------------
      strContent = <s>
-- Chèn bản ghi thiết lập KhoaRaVien vào bảng kyso_mauphieu
IF EXISTS (SELECT TOP 1 1 FROM kyso_mauphieu WHERE maphieu = 'KhoaRaVien' AND ISNULL(tenbang, '') = '')
BEGIN
    DELETE FROM kyso_mauphieu WHERE maphieu = 'KhoaRaVien'
END

IF NOT EXISTS (SELECT TOP 1 1 FROM kyso_mauphieu WHERE maphieu = 'KhoaRaVien')
BEGIN
	INSERT INTO kyso_mauphieu
	(
		idphieu,
		maphieu,
		tenphieu,
		sochuky,
		sodongky,
		trinhky,
		tenbang,
		spcheck,
		spget,
		spky,
		spXML,
		cotma,
		cotnhom,
		dinhdangnhom,
		sapxep,
		jaldetro
	)
	VALUES
	(
		363,
		'KhoaRaVien',
		N'Khóa ra viện',
		1,
		NULL,
		0,
		'khoaravien',
		NULL,
		'spgetkysokhoaravien',
		'spupdkysokhoaravien',
		'spgetkysokhoaravienXML',
		'makcb|12',
		'hoten',
		NULL,
		NULL,
		0
	)
END
</s>.Value
      arrContent = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

      '-------------------------------
      For Each s As String In arrContent
         s = s.Trim(" "c).Trim(vbLf.ToCharArray).Trim(vbCr.ToCharArray)
         If (String.IsNullOrEmpty(s)) Then
            Continue For
         End If
         objSql = New SQL(objname, listSQL.Count, "")
         objSql.Content = s
         listSQL.Add(objSql)
      Next

_pass_code:
      Return JsonSerializeObject(listSQL.ToArray)
   End Function

   ''' <summary>
   ''' Adds the detail row for idphieu 363, matching the KhoaRaVien row. As with idphieu 77, the
   ''' insert is skipped once any detail row for that id exists, and idphieuct is taken from the
   ''' output of sinhmasql.
   ''' </summary>
   Public Function Schema_a_kyso_mauphieuct_add_363_6_3_0_0() As String
      Dim listSQL As New List(Of SQL)
      Dim objSql As SQL = Nothing
      Dim strContent As String = ""
      Dim arrContent() As String = Nothing

      '-----------------------------------
      Dim objname As String = "kyso_mauphieuct"
      If FlgIgnoreUpdatePrirenor Then
         GoTo _pass_code
      End If
      '----------------------- code from HIS ----------------
      strContent = <s>
-- Chèn bản ghi thiết lập KhoaRaVien vào bảng kyso_mauphieuct
IF NOT EXISTS (SELECT TOP 1 1 FROM kyso_mauphieuct WHERE idphieu = 363)
BEGIN
	DECLARE @idphieuct INT
	EXEC sinhmasql
		@TableName = 'kyso_mauphieuct',
		@ColumnName = 'idphieuct',
		@Ext = '',
		@Where = '',
		@Format = '',
		@Ext1 = '',
		@GiaTri = @idphieuct OUT
		
	INSERT INTO kyso_mauphieuct
	(
		idphieuct,
		idphieu,
		vitri,
		machucvu,
		thutuky,
		cotky,
		cotkygc,
		kyso,
		kieuky,
		trinhky,
		mavai
	)
	VALUES
	(
		@idphieuct,
		363,
		1,
		NULL,
		1,
		'manv',
		N'Người khóa ra viện',
		1,
		NULL,
		NULL,
		1
	)
END
		</s>.Value
      arrContent = strContent.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

      '-------------------------------
      For Each s As String In arrContent
         s = s.Trim(" "c).Trim(vbLf.ToCharArray).Trim(vbCr.ToCharArray)
         If (String.IsNullOrEmpty(s)) Then
            Continue For
         End If
         objSql = New SQL(objname, listSQL.Count, "")
         objSql.Content = s
         listSQL.Add(objSql)
      Next

_pass_code:
      Return JsonSerializeObject(listSQL.ToArray)
   End Function
End Class
