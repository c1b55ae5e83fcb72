Imports System.Xml.Linq
Imports LrSystemCore
Public Class CreateStore
    ''' <summary>
    ''' Returns the install script for the site hook spxmlupdatebasedata as a serialized array of
    ''' SQL entries, one for each {GO}-separated chunk of the literal below. The script creates the
    ''' procedure only when no procedure of that name exists, so running it again never overwrites a
    ''' body a site has edited.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatebasedata_6_3_0_0]() As String
        ' Starts empty and gains one LrSystemCore.SQL per kept chunk, in script order. It is
        ' created before the flag test so the early return has a typed, empty list to serialize.
        ' Both paths therefore return the same shape: a serialized array whose length is the
        ' number of kept chunks, and zero when the flag is set.
        Dim lstProc As New List(Of LrSystemCore.SQL)
        ' Holds only the entry being built in the current pass. Each pass assigns a newly
        ' constructed SQL to it, so entries already added to lstProc are not touched again. The
        ' Nothing start value is never read.
        Dim objSql As LrSystemCore.SQL = Nothing
        ' Starts as an empty string but is overwritten before any read, so no entry can be created
        ' with an empty name.
        Dim proc_name As String = ""
        ' Receives the decoded text of the XML literal. It is read only by the Split call and is
        ' not returned.
        Dim pro_text As String = ""
        ' Filled by Split, which returns an array and never Nothing, so the loop needs no null
        ' test. With RemoveEmptyEntries, a text made only of markers, such as {GO}{GO}, yields a
        ' zero-length array and the loop body never runs.
        Dim arrText() As String = Nothing
        ' This name is stored on every entry. It must match both the name tested in sys.objects
        ' and the name after CREATE PROCEDURE in the script. If the test named something else, the
        ' next run would attempt the CREATE again and fail because the procedure already exists.
        proc_name = "spxmlupdatebasedata"
        ' Checked before any script is built. When set, the result is the serialized empty list
        ' rather than an empty string, so a caller sees zero scripts to run.
        If FlgIgnoreUpdatePrirenor Then
            ' No XML literal is built on this path and no SQL entry exists yet, so the serialized
            ' array has zero elements here.
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' CREATE PROCEDURE must be the first statement in its batch, so it cannot sit directly
        ' inside IF ... BEGIN. Wrapping it in an NVARCHAR string and running it with EXEC gives it
        ' a batch of its own. Every single quote inside that string must be doubled. Because this
        ' is a VB XML literal, the text must not contain a raw less-than sign, a raw ampersand or
        ' an embedded expression marker, or the file will not compile.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatebasedata nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatebasedata')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatebasedata] Script Date: 14/07/2021 15:58:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 14/07/2021
-- Description:	Proc được gọi tới từ từ spxmlgetnoidung để chạy các lệnh để cập nhật lại các dữ liệu nền dùng để xuất XML theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE spxmlupdatebasedata

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        ' Value joins all text inside the s element and turns XML entities back into plain
        ' characters. An escaped less-than sign written in the literal therefore reaches SQL
        ' Server as a real one.
        pro_text = x_1.Value
        ' A script that needs several batches marks each break with {GO}, since GO is a
        ' client-tool separator and not T-SQL. This literal holds no marker, so the whole script
        ' becomes one chunk. RemoveEmptyEntries drops only zero-length pieces between adjacent
        ' markers; whitespace-only pieces are caught below.
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        ' Chunks are visited in the order Split returns them, which is their order in the text.
        ' The first batch of a multi-batch script is therefore numbered first and placed first in
        ' the serialized array.
        For Each item In arrText
            ' Each Trim strips only its own character and runs once, in the order space, LF, CR.
            ' Tabs are never removed. A trailing run of LF, space, LF loses only the last LF. A
            ' leading CR LF loses only the CR, because the LF pass has already run.
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            ' A chunk that held only spaces and line breaks is empty by now and produces no entry.
            ' A chunk holding a tab is not empty and is still sent.
            If String.IsNullOrEmpty(proc_content) Then
                ' Skipping here, before any entry is constructed, leaves lstProc.Count unchanged,
                ' so the next kept chunk takes the number this one would have had.
                Continue For
            End If
            ' The second argument is the entry's zero-based position among the chunks that were
            ' kept, as text. For "A{GO} {GO}B" the blank middle chunk is skipped, so A gets "0"
            ' and B gets "1", with no gap.
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            ' Content receives the whole chunk: the guard, the DECLARE and the EXEC. The entry
            ' carries text only, and this method runs none of it, so an error in the script
            ' surfaces only where the entries are later executed.
            objSql.Content = proc_content
            ' Numbering reads Count before this Add, so the first kept chunk is "0" and the second
            ' is "1". Moving the Add above the constructor call would shift every number up by
            ' one.
            lstProc.Add(objSql)
        Next
        ' Entries keep the order of the chunks in the script. With no chunks the result is still a
        ' serialized empty array.
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml1data hook, built the same way as spxmlupdatebasedata
    ''' above. The procedure is created empty only when absent, so site edits survive reruns.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml1data_6_3_0_0]() As String
        ' Each call builds its own list, so the results of separate calls never share entries.
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        ' This string reaches the result only through the entry's first constructor argument. The
        ' script text repeats the name in the leading comment line, the sys.objects test, the
        ' header block and the CREATE line. Of those, only the test and the CREATE affect what
        ' runs.
        proc_name = "spxmlupdatexml1data"
        ' The flag is read on every call rather than cached, so changing it takes effect on the
        ' next call of any method in this class.
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' The CREATE inside names the procedure without a schema, so it lands in the default
        ' schema of the login running the batch. The sys.objects test, by contrast, matches the
        ' name in any schema.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml1data nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml1data')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml1data] Script Date: 14/07/2021 15:58:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 14/07/2021
-- Description:	Proc được gọi tới từ từ spxmlgetnoidung1 để cập nhật lại dữ liệu của XML1 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE spxmlupdatexml1data

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml1 chứa dữ liệu XML1
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        ' Braces have no meaning in XML, so a {GO} marker typed into the literal survives into
        ' Value unchanged and reaches the Split below as plain text.
        pro_text = x_1.Value
        ' Split with a string separator compares ordinally and is case-sensitive. {go} or { GO }
        ' is therefore not a break; it stays inside its chunk and reaches SQL Server as literal
        ' text.
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            ' Worked case: a chunk of CR LF, then SELECT 1, then CR LF. The space pass does
            ' nothing. The LF pass removes only the trailing LF, because the chunk starts with CR.
            ' The CR pass then removes the leading CR and the now-trailing CR, leaving LF, SELECT
            ' 1.
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            ' This script has no marker, so its single chunk gets the id "0". A later call
            ' produces "0" again, because numbering restarts with each new list.
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        ' ToArray copies the list into an array in insertion order before serialization. The list
        ' itself is neither returned nor kept once the method ends.
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml2data hook. The created body only sets NOCOUNT, so the
    ''' hook does nothing until a site writes its own statements into it.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml2data_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        ' Only this assignment ties the entries to spxmlupdatexml2data. Changing it without
        ' editing the literal would label the entries with one name while the script creates
        ' another.
        proc_name = "spxmlupdatexml2data"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' Everything after the N' up to the lone quote after END becomes the text of @sql, line
        ' breaks and tabs included. The outer batch only declares that variable and runs it; it
        ' holds no CREATE statement of its own.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml2data nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml2data')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml2data] Script Date: 14/07/2021 15:58:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 14/07/2021
-- Description:	Proc được gọi tới từ từ spxmlgetnoidung2 để cập nhật lại dữ liệu của XML2 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE spxmlupdatexml2data

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml2 chứa dữ liệu XML2
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        ' Value is read from the XElement built on this call, so no text from an earlier call is
        ' reused.
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            ' The three constructor arguments are the procedure name, the chunk number as text and
            ' an empty string. The chunk itself is attached afterwards through Content rather than
            ' passed to the constructor.
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml3data hook. Under the same create-if-absent rule, the
    ''' name in the IF NOT EXISTS test must stay identical to proc_name.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml3data_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml3data"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' Inside the N'...' string, the dynamic batch opens with comment lines before CREATE
        ' PROCEDURE. Comments are not statements, so CREATE is still the first statement of the
        ' EXEC batch. SQL Server keeps that leading text as part of the stored definition.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml3data nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml3data')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml3data] Script Date: 14/07/2021 15:58:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 14/07/2021
-- Description:	Proc được gọi tới từ từ spxmlgetnoidung3 để cập nhật lại dữ liệu của XML3 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE spxmlupdatexml3data

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml3 chứa dữ liệu XML3
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            ' Worked case: a chunk of space, LF, SELECT 1, LF, space. The space pass leaves LF,
            ' SELECT 1, LF. The LF pass leaves SELECT 1. The CR pass finds nothing to remove, so
            ' the entry's Content is exactly SELECT 1.
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml4data hook. A procedure with this name in any schema
    ''' stops the CREATE, because the test reads sys.objects by name and type only.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml4data_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml4data"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' TOP 1 1 inside EXISTS only asks whether a row exists. The selected constant is never
        ' read, and EXISTS is satisfied by the first matching sys.objects row.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml4data nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml4data')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml4data] Script Date: 14/07/2021 15:58:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 14/07/2021
-- Description:	Proc được gọi tới từ từ spxmlgetnoidung4 để cập nhật lại dữ liệu của XML4 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE spxmlupdatexml4data

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml4 chứa dữ liệu XML4
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            ' For this method the list ends with one entry whose id is "0" and whose Content is
            ' the whole guarded script, from the leading comment line to the final END.
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml5data hook. Any quote added to the body inside the
    ''' N'...' literal must be doubled, or the outer IF batch will not parse.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml5data_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml5data"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' NVARCHAR(MAX) with the N prefix keeps the whole body as Unicode without a 4000-character
        ' cap, so the non-ASCII letters in the body comments reach the stored definition
        ' unchanged.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml5data nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml5data')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml5data] Script Date: 14/07/2021 15:58:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 15/07/2021
-- Description:	Proc được gọi tới từ từ spxmlgetnoidung5 để cập nhật lại dữ liệu của XML5 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE spxmlupdatexml5data

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml5 chứa dữ liệu XML5
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            ' Worked case: a chunk ending in END, LF, tab, tab. The LF pass stops at the last tab
            ' and removes nothing at that end, so the line break and both tabs stay in Content.
            ' SQL Server treats that trailing whitespace as insignificant.
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdate2076basedata hook. CREATE is qualified with dbo here, but
    ''' the existence test still ignores the schema.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdate2076basedata_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdate2076basedata"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' CREATE names [dbo] here, so the procedure lands in dbo whatever the login's default
        ' schema is, provided the login may create objects there. The sys.objects test still
        ' compares the bare name only.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdate2076basedata nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdate2076basedata')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdate2076basedata] Script Date: 05/04/2023 10:30:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 05/04/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv2076 để chạy các lệnh để cập nhật lại các dữ liệu nền dùng để xuất XML 2076 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdate2076basedata]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
   
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            ' Worked case: a chunk of two spaces, LF, two spaces. The space pass strips both runs
            ' and leaves a lone LF, which the LF pass removes. The empty result is skipped below
            ' and gets no number.
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml2076ct03 hook. It is created only when absent, and an
    ''' existing body is never replaced by this script.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml2076ct03_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml2076ct03"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' The type = 'P' filter matches T-SQL procedures only. A view, function or other procedure
        ' type with this name is not found by the test, and CREATE then fails, because names
        ' within one schema are shared across object types.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml2076ct03 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml2076ct03')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml2076ct03] Script Date: 05/04/2023 10:30:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 05/04/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv2076ct03 để cập nhật lại dữ liệu của CT03 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml2076ct03]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml1 chứa dữ liệu XML1
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            ' Worked case: a chunk of space, LF, space, SELECT 1. The space pass removes only the
            ' first space, the LF pass removes the LF, and the CR pass does nothing. The result
            ' keeps one leading space, because the second space was hidden behind the LF when the
            ' space pass ran.
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml2076ct04 hook. The entry name, the sys.objects test and
    ''' the CREATE target all use the same string.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml2076ct04_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml2076ct04"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' The name comparison in the test follows the database collation. Under a case-sensitive
        ' collation, an existing procedure spelled with different letter case is not matched, and
        ' the CREATE then runs.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml2076ct04 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml2076ct04')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml2076ct04] Script Date: 05/04/2023 10:30:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 05/04/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv2076ct04 để cập nhật lại dữ liệu của CT04 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml2076ct04]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml1 chứa dữ liệu XML1
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            ' Worked case: the text A{GO}{GO}B{GO} splits into A, a zero-length piece, B and a
            ' trailing zero-length piece. RemoveEmptyEntries drops both empty pieces, so two
            ' entries result, numbered "0" and "1".
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml2076ct05 hook. The whole CREATE text sits inside one
    ''' string, so a syntax error in the body surfaces only when EXEC runs, not when the IF batch is
    ''' parsed.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml2076ct05_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml2076ct05"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' EXEC (@sql) runs the string as a separate batch that cannot see the outer variables.
        ' Only that inner batch needs CREATE as its first statement; the outer batch holds the IF,
        ' the DECLARE and the EXEC.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml2076ct05 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml2076ct05')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml2076ct05] Script Date: 05/04/2023 10:30:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 05/04/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv2076ct04 để cập nhật lại dữ liệu của CT04 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml2076ct05]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml1 chứa dữ liệu XML1
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            ' Worked case: a chunk ending in END, CR, LF. The LF pass removes the LF and the CR
            ' pass then removes the CR, so Content ends at END. The order matters here: with CR
            ' trimmed first, the trailing LF would have shielded the CR.
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml2076ct06 hook. If the inner EXEC fails, the procedure
    ''' is not created, and a later run tries again because the test still finds nothing.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml2076ct06_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml2076ct06"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' Between the procedure name and AS there are only comment lines, so the created procedure
        ' takes no parameters. A caller that passes arguments gets an error from SQL Server.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml2076ct06 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml2076ct06')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml2076ct06] Script Date: 05/04/2023 10:30:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 05/04/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv2076ct04 để cập nhật lại dữ liệu của CT04 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml2076ct06]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml1 chứa dữ liệu XML1
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            ' Ids are decimal text with no padding. The eleventh kept chunk gets "10", which as
            ' text sorts before "2".
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml2076ct07 hook, qualified with dbo. Edits made on site
    ''' afterwards survive, because this script skips the procedure once it exists.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml2076ct07_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml2076ct07"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' The created body names no table in any statement; the temporary tables appear only in
        ' comments. Creation therefore does not depend on any table existing, and nothing in the
        ' body reads those tables until a site adds statements.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml2076ct07 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml2076ct07')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml2076ct07] Script Date: 05/04/2023 10:30:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 05/04/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv2076ct04 để cập nhật lại dữ liệu của CT04 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml2076ct07]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml1 chứa dữ liệu XML1
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdate130basedata hook. It follows the same create-if-absent
    ''' pattern with a dbo-qualified CREATE.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdate130basedata_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdate130basedata"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' When the test finds no procedure, the whole outer text runs as one batch containing one
        ' DECLARE and one EXEC. If the EXEC fails, for example for lack of permission to create
        ' procedures, the error comes from the inner batch and no sys.objects row appears.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdate130basedata nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdate130basedata')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdate130basedata] Script Date: 18/05/2023 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 15/05/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130 để chạy các lệnh để cập nhật lại các dữ liệu nền dùng để xuất XML theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdate130basedata]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
   
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml130checkin hook. The created body is empty apart from
    ''' SET NOCOUNT ON.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml130checkin_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml130checkin"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' SET NOCOUNT ON in the created body lasts only while the procedure runs. It suppresses
        ' the row-count messages of statements a site adds later, and the caller's own session
        ' setting is restored when the procedure returns.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml130checkin nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml130checkin')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml130checkin] Script Date: 18/05/2023 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 18/05/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130checkin để cập nhật lại dữ liệu của CheckIn theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml130checkin]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml130tbcheckin chứa dữ liệu CheckIn
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml130bang01 hook. It is created only when no procedure of
    ''' that name exists in any schema.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml130bang01_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml130bang01"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' sys.objects lists the objects of the current database only. The test and the CREATE
        ' therefore both act on whichever database the connection is using when the entry runs.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml130bang01 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml130bang01')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml130bang01] Script Date: 18/05/2023 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 18/05/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130bang01 để cập nhật lại dữ liệu của spxmlgetnoidungcv130bang01 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml130bang01]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml130tb1 chứa dữ liệu Bang1
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml130bang02 hook. proc_name, the test and the CREATE
    ''' target must agree.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml130bang02_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml130bang02"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' If a site drops this procedure, the next run of the entry finds no row and creates the
        ' empty version again.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml130bang02 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml130bang02')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml130bang02] Script Date: 18/05/2023 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 18/05/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130bang02 để cập nhật lại dữ liệu của spxmlgetnoidungcv130bang02 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml130bang02]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml130tb2 chứa dữ liệu Bang2
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml130bang03 hook. A rerun leaves an existing body
    ''' untouched.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml130bang03_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml130bang03"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' The script uses plain CREATE, not CREATE OR ALTER. With the IF guard in front, the
        ' CREATE runs only where no procedure of this name is present.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml130bang03 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml130bang03')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml130bang03] Script Date: 18/05/2023 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 18/05/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130bang03 để cập nhật lại dữ liệu của spxmlgetnoidungcv130bang03 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml130bang03]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml130tb1 chứa dữ liệu Bang3
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml130bang04 hook. The script contains no {GO} marker, so
    ''' it yields a single entry numbered "0".
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml130bang04_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml130bang04"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' @sql is declared and used within one outer batch, so it ends with that batch. No SQL
        ' variable carries over from one entry to the next.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml130bang04 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml130bang04')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml130bang04] Script Date: 18/05/2023 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 18/05/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130bang04 để cập nhật lại dữ liệu của spxmlgetnoidungcv130bang04 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml130bang04]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml130tb1 chứa dữ liệu Bang4
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml130bang05 hook, created empty when absent.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml130bang05_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml130bang05"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' A # table created by a caller is visible inside procedures it calls in the same session,
        ' which is how a body here could reach the tables its comments list. As created, though,
        ' the body has no statement that touches them.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml130bang05 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml130bang05')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml130bang05] Script Date: 18/05/2023 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 18/05/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130bang05 để cập nhật lại dữ liệu của spxmlgetnoidungcv130bang05 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml130bang05]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml130tb5 chứa dữ liệu Bang5
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml130bang06 hook. Quotes inside the body literal must
    ''' stay doubled.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml130bang06_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml130bang06"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' When the procedure already exists, running the entry evaluates only the SELECT inside
        ' EXISTS and skips the BEGIN block, so the DECLARE and EXEC are not reached.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml130bang06 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml130bang06')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml130bang06] Script Date: 18/05/2023 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 18/05/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130bang06 để cập nhật lại dữ liệu của spxmlgetnoidungcv130bang06 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml130bang06]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml130tb1 chứa dữ liệu Bang6
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml130bang07 hook, following the same pattern and rules as
    ''' bang01.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml130bang07_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml130bang07"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' The starred Object block and the dashed header lines are comments inside the string.
        ' Editing them changes only the stored text of a newly created procedure, not its
        ' behaviour.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml130bang07 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml130bang07')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml130bang07] Script Date: 18/05/2023 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 18/05/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130bang07 để cập nhật lại dữ liệu của spxmlgetnoidungcv130bang07 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml130bang07]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml130tb1 chứa dữ liệu Bang7
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml130bang08 hook. When the flag is set, no script text is
    ''' read at all.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml130bang08_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml130bang08"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' sys.objects stores names without a schema, so the bracketed
        ' [dbo].[spxmlupdatexml130bang08] in CREATE and the bare name in the test refer to the
        ' same string.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml130bang08 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml130bang08')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml130bang08] Script Date: 18/05/2023 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 18/05/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130bang08 để cập nhật lại dữ liệu của spxmlgetnoidungcv130bang08 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml130bang08]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml130tb1 chứa dữ liệu Bang8
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml130bang09 hook. It is created only if sys.objects has
    ''' no type P object with this name.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml130bang09_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml130bang09"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' EXEC with parentheses runs the text of @sql. EXEC without them would treat the value as
        ' the name of a procedure to call.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml130bang09 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml130bang09')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml130bang09] Script Date: 18/05/2023 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 18/05/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130bang09 để cập nhật lại dữ liệu của spxmlgetnoidungcv130bang09 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml130bang09]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml130tb9 chứa dữ liệu Bang9
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml130bang10 hook, following the create-if-absent pattern.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml130bang10_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml130bang10"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' After a successful creation, sys.objects holds a type P row with this name, so the same
        ' entry becomes a no-op on its next run.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml130bang10 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml130bang10')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml130bang10] Script Date: 18/05/2023 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 18/05/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130bang10 để cập nhật lại dữ liệu của spxmlgetnoidungcv130bang10 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml130bang10]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml130tb10 chứa dữ liệu Bang10
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml130bang11 hook. An existing procedure keeps its site
    ''' body.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml130bang11_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml130bang11"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' The tabs and blank lines in the literal travel into the stored definition. T-SQL ignores
        ' them, so reformatting the literal changes only the stored text.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml130bang11 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml130bang11')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml130bang11] Script Date: 18/05/2023 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 18/05/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130bang11 để cập nhật lại dữ liệu của spxmlgetnoidungcv130bang11 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml130bang11]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml130tb1 chứa dữ liệu Bang11
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml130bang12 hook. The name must match across all three
    ''' places.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml130bang12_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml130bang12"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' SELECT TOP 1 1 returns a constant. Replacing it with SELECT * or any column list would
        ' not change the result of EXISTS.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml130bang12 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml130bang12')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml130bang12] Script Date: 18/05/2023 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 18/05/2023
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130bang12 để cập nhật lại dữ liệu của spxmlgetnoidungcv130bang12 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml130bang12]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml130tb1 chứa dữ liệu Bang12
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml130bang13 hook, following the same pattern with a
    ''' dbo-qualified CREATE.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml130bang13_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml130bang13"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' The blank line after CREATE PROCEDURE and the comment lines before AS carry no syntax,
        ' so to the parser AS follows the name directly.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml130bang13 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml130bang13')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml130bang13] Script Date: 14/03/2024 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 18/01/2024
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130bang13 để cập nhật lại dữ liệu của spxmlgetnoidungcv130bang13 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml130bang13]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml130tb13 chứa dữ liệu Bang13
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml130bang14 hook. The body is empty until the site edits
    ''' it.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml130bang14_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml130bang14"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' Every -- comment runs to the end of its line. Keeping CREATE PROCEDURE on a line of its
        ' own is what stops a header comment from swallowing the CREATE keyword.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml130bang14 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml130bang14')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml130bang14] Script Date: 18/05/2023 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 18/01/2024
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130bang14 để cập nhật lại dữ liệu của spxmlgetnoidungcv130bang14 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml130bang14]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml130tb14 chứa dữ liệu Bang14
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatexml130bang15 hook. The XML-literal rules apply here as for
    ''' every other script in this class.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatexml130bang15_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatexml130bang15"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' The outer DECLARE gives @sql its value in the same statement. That value is everything
        ' between N' and the closing quote, including the header block, CREATE and body.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatexml130bang15 nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatexml130bang15')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatexml130bang15] Script Date: 14/03/2024 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 18/01/2024
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130bang15 để cập nhật lại dữ liệu của spxmlgetnoidungcv130bang15 theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatexml130bang15]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
	-- Bảng #xml130tb15 chứa dữ liệu Bang15
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spupdatedsxuatxml hook. It takes no parameters, and its CREATE is
    ''' unqualified, so it lands in the default schema of the login running the batch.
    ''' </summary>
    Public Function [Store_a_proc_add_spupdatedsxuatxml_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        ' The created procedure reads no temporary table in any statement, and its body lists none
        ' in comments either. Unlike the XML hooks, the script gives no hint of inputs, and the
        ' procedure is created empty.
        proc_name = "spupdatedsxuatxml"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' This CREATE has no AS-clause parameters and no schema prefix. A caller runs it with a
        ' plain EXEC spupdatedsxuatxml and no arguments.
        Dim x_1 As XElement = <s>
-- Tạo Proc spupdatedsxuatxml nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spupdatedsxuatxml')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spupdatedsxuatxml] Script Date: 02/01/2025 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 02/01/2025
-- Description:	Update lại danh sách bệnh nhân xuất XML từ Proc spgetdsbenhnhanxml
--	*** Lưu ý: Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE spupdatedsxuatxml
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Thực thi các tác vụ liên quan tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spupdatedsxuatxmlmakcb hook. It takes no parameters and is created
    ''' empty only when absent.
    ''' </summary>
    Public Function [Store_a_proc_add_spupdatedsxuatxmlmakcb_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        ' This name differs from spupdatedsxuatxml only by its suffix. The sys.objects test
        ' matches whole names, so the existence of one does not stop the other from being created.
        proc_name = "spupdatedsxuatxmlmakcb"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        Dim x_1 As XElement = <s>
-- Tạo Proc spupdatedsxuatxmlmakcb nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spupdatedsxuatxmlmakcb')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spupdatedsxuatxmlmakcb] Script Date: 02/01/2025 14:00:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 02/01/2025
-- Description:	Update lại danh sách bệnh nhân xuất XML từ Proc spgetdsbenhnhanmakcbxml
--	*** Lưu ý: Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE spupdatedsxuatxmlmakcb
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Thực thi các tác vụ liên quan tại đây
    
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Install script for the spxmlupdatechiphiraw hook, using a dbo-qualified CREATE with an empty
    ''' body.
    ''' </summary>
    Public Function [Store_a_proc_add_spxmlupdatechiphiraw_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        proc_name = "spxmlupdatechiphiraw"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' Like the other dbo-qualified hooks, the CREATE and the test name the same procedure. The
        ' body comments list four temporary tables, and no statement reads them.
        Dim x_1 As XElement = <s>
-- Tạo Proc spxmlupdatechiphiraw nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spxmlupdatechiphiraw')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spxmlupdatechiphiraw] Script Date: 24/04/2025 08:50:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 24/04/2025
-- Description:	Proc được gọi tới từ từ spxmlgetnoidungcv130 để chạy các lệnh để cập nhật lại các dữ liệu chi phí dùng để xuất XML theo dữ liệu đơn vị
-- *** Proc này được tạo riêng trên dữ liệu đơn vị, khi cần sửa thì sửa trực tiếp tại đây
-- =============================================
CREATE PROCEDURE [dbo].[spxmlupdatechiphiraw]

	-- Danh sách mã KCB sẽ được lấy từ bảng tạm #tmpmakcbxml
	-- Dữ liệu thẻ BHYT của bệnh nhân sẽ được lấy từ bảng #tmpthebhytxml
	-- Danh sách tất cả chi phí của bệnh nhân sẽ được lấy từ bảng tạm #tmpchiphixml
	-- Dữ liệu chẩn đoán của bệnh nhân sẽ được lấy từ bảng #tmpchandoanxml
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    -- Viết lệnh thực thi tác vụ tại đây
   
END
'
	EXEC (@sql)
END
		</s>
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Unlike the hooks, spgetdbchange is created with a full body and WITH ENCRYPTION, so its text
    ''' cannot be read back from sys.sql_modules. Because it is created only when absent, a change
    ''' to this body never reaches a database that already has the procedure.
    ''' </summary>
    Public Function [Store_a_proc_add_spgetdbchange_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        ' This name labels the entries just as in the hook methods, but this script carries a
        ' working body instead of an empty stub.
        proc_name = "spgetdbchange"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' Quoting is nested two levels deep here. Each '' in this text becomes ' in the created
        ' procedure, so the inner DECLARE @sql ... = ''SELECT ...'' ends up as an ordinary
        ' one-level string in the procedure body.
        Dim x_1 As XElement = <s>
-- Tạo Proc spgetdbchange nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spgetdbchange')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spgetdbchange] Script Date: 24/04/2025 08:50:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 24/04/2025
-- Description:	Proc nạp lịch sử sử dụng của dữ liệu
-- =============================================
CREATE PROCEDURE spgetdbchange
WITH ENCRYPTION
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;
    
    DECLARE @sql NVARCHAR(MAX) = ''
SELECT b1.*
FROM dbhistory AS b1
ORDER BY b1.ngay
''
    EXEC (@sql)
END
'
	EXEC (@sql)
END
</s>
        ' The closing tag of this literal sits at the start of its line, so the text ends in END
        ' followed by a line break. The LF pass of the trim below removes that break, while the
        ' hook scripts, whose closing tag is indented, keep their trailing tabs.
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            ' The nested quoting is unaffected by trimming. Only spaces, LF and CR at the ends of
            ' the chunk are touched, so every doubled quote inside the script reaches SQL Server
            ' as written.
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            ' The whole guarded script is one chunk, so this method returns a single entry with id
            ' "0".
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    Public Function [Store_a_proc_add_spgettbchange_6_3_0_0]() As String
        Dim lstProc As New List(Of LrSystemCore.SQL)
        Dim objSql As LrSystemCore.SQL = Nothing
        Dim proc_name As String = ""
        Dim pro_text As String = ""
        Dim arrText() As String = Nothing
        ' The name appears unqualified in the CREATE inside the script, so the procedure lands in
        ' the default schema of the login that runs the entry.
        proc_name = "spgettbchange"
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
        End If
        ' Inside the outer literal, N''@id NVARCHAR(50)'' becomes N'@id NVARCHAR(50)' in the
        ' created body. sp_executesql then binds @id as a parameter of the inner SELECT instead of
        ' pasting it into the text. An argument longer than 50 characters is cut to 50 when
        ' assigned to the parameter.
        Dim x_1 As XElement = <s>
-- Tạo Proc spgettbchange nếu chưa tồn tại
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = 'spgettbchange')
BEGIN
	DECLARE @sql NVARCHAR(MAX) = N'
/****** Object:  StoredProcedure [dbo].[spgettbchange] Script Date: 24/04/2025 08:50:00 ******/
-- =============================================
-- Author:		PelveFen
-- Create date: 24/04/2025
-- Description:	Nạp dữ liệu lịch sử sử dụng
-- =============================================
CREATE PROCEDURE spgettbchange
	@id NVARCHAR(50)									-- id cần lấy ra
WITH ENCRYPTION
AS
BEGIN
	-- SET NOCOUNT ON added to prevent extra result sets from
	-- interfering with SELECT statements.
	SET NOCOUNT ON;

    DECLARE @sql NVARCHAR(MAX) = ''
SELECT b1.*
FROM dbhistory AS b1
WHERE b1.id = @id
''
    EXEC sp_executesql @sql, N''@id NVARCHAR(50)'', @id = @id
END
'
	EXEC (@sql)
END
</s>
        ' In the created body, the @id named in the sp_executesql definition string is a separate
        ' inner variable. The trailing @id = @id assigns the procedure's own parameter to it.
        pro_text = x_1.Value
        arrText = pro_text.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        For Each item In arrText
            Dim proc_content = item.Trim(New Char() {" "c}).Trim(New Char() {ControlChars.Lf}).Trim(New Char() {ControlChars.Cr})
            If String.IsNullOrEmpty(proc_content) Then
                Continue For
            End If
            ' dbhistory is named only inside the procedure's dynamic string, so creating the
            ' procedure does not check that the table exists. A missing table shows up as an error
            ' when the procedure runs.
            objSql = New SQL(proc_name, CStr(lstProc.Count), "")
            objSql.Content = proc_content
            lstProc.Add(objSql)
        Next
        Return ModSolvoNix.JsonSerializeObject(lstProc.ToArray())
    End Function
    ''' <summary>
    ''' Fetches the spgetthongtinhcbnxml update through GetProcUpdateData. There is no registration
    ''' check here, unlike the cv130 methods further down.
    ''' </summary>
    Public Function [Store_spgetthongtinhcbnxml_6_3_0_0]() As String
        ' Checked before the fetch, so nothing is requested while updates are disabled. The empty
        ' array matches what the hook methods return in the same case.
        If FlgIgnoreUpdatePrirenor Then
            ' New Object() {} is an empty array of Object, so the serialized result carries no
            ' entries.
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        ' The version string matches the _6_3_0_0 suffix of the method name; keep the two in step
        ' when copying this method.
        Return GetProcUpdateData("spgetthongtinhcbnxml", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spgetdsbenhnhanxml update unless updates are disabled. It has no registration
    ''' check.
    ''' </summary>
    Public Function [Store_N_287_spgetdsbenhnhanxml_6_3_0_0]() As String
        ' The flag is the only guard, so every call made while it is clear reaches
        ' GetProcUpdateData.
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        ' The string from GetProcUpdateData is returned as it comes; this method neither parses
        ' nor checks it. There is no Try block, so any exception raised by the fetch reaches the
        ' caller.
        Return GetProcUpdateData("spgetdsbenhnhanxml", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spgetdsbenhnhanmakcbxml update unless updates are disabled.
    ''' </summary>
    Public Function [Store_N_288_spgetdsbenhnhanmakcbxml_6_3_0_0]() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spgetdsbenhnhanmakcbxml", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidung update. The flag alone decides whether anything is requested.
    ''' </summary>
    Public Function [Store_spxmlgetnoidung_6_3_0_0]() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        ' The procedure name is passed exactly as written, with no trimming or case change.
        Return GetProcUpdateData("spxmlgetnoidung", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidung1 update, returning an empty array while updates are disabled.
    ''' </summary>
    Public Function [Store_spxmlgetnoidung1_6_3_0_0]() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        ' The same fetch call as the other spxmlgetnoidung methods; only the name string differs.
        Return GetProcUpdateData("spxmlgetnoidung1", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidung2 update under the same flag rule.
    ''' </summary>
    Public Function [Store_spxmlgetnoidung2_6_3_0_0]() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        ' With the flag clear, the answer depends only on GetProcUpdateData; this method adds
        ' nothing to it.
        Return GetProcUpdateData("spxmlgetnoidung2", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidung3 update under the same flag rule.
    ''' </summary>
    Public Function [Store_spxmlgetnoidung3_6_3_0_0]() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        ' Each call makes a new request; nothing is cached between calls here.
        Return GetProcUpdateData("spxmlgetnoidung3", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidung4 update under the same flag rule.
    ''' </summary>
    Public Function [Store_spxmlgetnoidung4_6_3_0_0]() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        ' The result is the only output, and this method has no side effects of its own.
        Return GetProcUpdateData("spxmlgetnoidung4", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidung5 update under the same flag rule.
    ''' </summary>
    Public Function [Store_spxmlgetnoidung5_6_3_0_0]() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        ' The return type is String on both paths: serialized text when the flag is set, otherwise
        ' whatever GetProcUpdateData returns.
        Return GetProcUpdateData("spxmlgetnoidung5", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv2076 update. No registration is required for the 2076 set.
    ''' </summary>
    Public Function [Store_spxmlgetnoidungcv2076_6_3_0_0]() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        ' The 2076 methods share one pattern: flag first, then fetch, with no registration step.
        Return GetProcUpdateData("spxmlgetnoidungcv2076", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv2076ct03 update unless updates are disabled.
    ''' </summary>
    Public Function [Store_spxmlgetnoidungcv2076ct03_6_3_0_0]() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        ' The name passed here ends in ct03, matching the hook created by
        ' Store_a_proc_add_spxmlupdatexml2076ct03_6_3_0_0 only in suffix. Nothing in this method
        ' installs or checks that hook.
        Return GetProcUpdateData("spxmlgetnoidungcv2076ct03", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv2076ct04 update unless updates are disabled.
    ''' </summary>
    Public Function [Store_spxmlgetnoidungcv2076ct04_6_3_0_0]() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        ' The same pattern as the ct03 method, with ct04 in the name string.
        Return GetProcUpdateData("spxmlgetnoidungcv2076ct04", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv2076ct05 update unless updates are disabled.
    ''' </summary>
    Public Function [Store_spxmlgetnoidungcv2076ct05_6_3_0_0]() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        ' The same flag-then-fetch pattern, with ct05 in the name string.
        Return GetProcUpdateData("spxmlgetnoidungcv2076ct05", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv2076ct06 update unless updates are disabled.
    ''' </summary>
    Public Function [Store_spxmlgetnoidungcv2076ct06_6_3_0_0]() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        ' The same flag-then-fetch pattern, with ct06 in the name string.
        Return GetProcUpdateData("spxmlgetnoidungcv2076ct06", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv2076ct07 update unless updates are disabled.
    ''' </summary>
    Public Function [Store_spxmlgetnoidungcv2076ct07_6_3_0_0]() As String
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        ' The same flag-then-fetch pattern, with ct07 in the name string.
        Return GetProcUpdateData("spxmlgetnoidungcv2076ct07", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130 update only for a site that passes VerifyRegistration. A
    ''' failed check yields an empty string, not an array.
    ''' </summary>
    Public Function [Store_N_322_spxmlgetnoidungcv130_6_3_0_0]() As String
        ' msg is passed to VerifyRegistration and never read afterwards, so no message from the
        ' check reaches the caller.
        Dim msg As String = ""
        ' Registration is checked before the update flag. An unregistered site therefore gets an
        ' empty string here even when updates are disabled. A registered site with updates
        ' disabled gets a serialized empty array instead, so the two ways of returning nothing do
        ' not look alike.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        ' Reached only after registration succeeds, so a serialized empty array from this method
        ' means registered but disabled.
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        ' This line runs only when the site passed the check and the flag is clear.
        Return GetProcUpdateData("spxmlgetnoidungcv130", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130checkin update, registration first and then the flag.
    ''' </summary>
    Public Function [Store_N_323_spxmlgetnoidungcv130checkin_6_3_0_0]() As String
        Dim msg As String = ""
        ' Three outcomes in order: the check fails and the method returns an empty string; the
        ' check passes with the flag set and it returns a serialized empty array; the check passes
        ' with the flag clear and it returns the answer of GetProcUpdateData.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spxmlgetnoidungcv130checkin", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130bang01 update. It returns an empty string when registration
    ''' fails.
    ''' </summary>
    Public Function [Store_N_324_spxmlgetnoidungcv130bang01_6_3_0_0]() As String
        Dim msg As String = ""
        ' VerifyRegistration runs on every call, even when the flag is set, because the flag is
        ' tested after it.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spxmlgetnoidungcv130bang01", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130bang02 update, using the same registration-then-flag order.
    ''' </summary>
    Public Function [Store_N_325_spxmlgetnoidungcv130bang02_6_3_0_0]() As String
        Dim msg As String = ""
        ' Both boolean arguments are passed as False literals, the same values used by every
        ' registration check in this class.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spxmlgetnoidungcv130bang02", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130bang03 update, using the same registration-then-flag order.
    ''' </summary>
    Public Function [Store_N_326_spxmlgetnoidungcv130bang03_6_3_0_0]() As String
        Dim msg As String = ""
        ' A caller that treats the result as serialized data must handle the empty string
        ' separately for the methods that carry this check.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spxmlgetnoidungcv130bang03", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130bang04 update, using the same registration-then-flag order.
    ''' </summary>
    Public Function [Store_N_327_spxmlgetnoidungcv130bang04_6_3_0_0]() As String
        Dim msg As String = ""
        ' The single-line If returns at once, so no further statement in this method runs for a
        ' site that fails the check.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spxmlgetnoidungcv130bang04", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130bang05 update, using the same registration-then-flag order.
    ''' </summary>
    Public Function [Store_N_328_spxmlgetnoidungcv130bang05_6_3_0_0]() As String
        Dim msg As String = ""
        ' The same registration-then-flag order as bang01 through bang04, with bang05 in the name
        ' string.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spxmlgetnoidungcv130bang05", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130bang06 update, using the same registration-then-flag order.
    ''' </summary>
    Public Function [Store_N_329_spxmlgetnoidungcv130bang06_6_3_0_0]() As String
        Dim msg As String = ""
        ' The same order again, with bang06 in the name string.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spxmlgetnoidungcv130bang06", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130bang07 update, using the same registration-then-flag order.
    ''' </summary>
    Public Function [Store_N_330_spxmlgetnoidungcv130bang07_6_3_0_0]() As String
        Dim msg As String = ""
        ' The same order, with bang07 in the name string.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spxmlgetnoidungcv130bang07", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130bang08 update, using the same registration-then-flag order.
    ''' </summary>
    Public Function [Store_N_331_spxmlgetnoidungcv130bang08_6_3_0_0]() As String
        Dim msg As String = ""
        ' The same order, with bang08 in the name string.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spxmlgetnoidungcv130bang08", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130bang09 update, using the same registration-then-flag order.
    ''' </summary>
    Public Function [Store_N_332_spxmlgetnoidungcv130bang09_6_3_0_0]() As String
        Dim msg As String = ""
        ' The same order, with bang09 in the name string.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spxmlgetnoidungcv130bang09", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130bang10 update, using the same registration-then-flag order.
    ''' </summary>
    Public Function [Store_N_333_spxmlgetnoidungcv130bang10_6_3_0_0]() As String
        Dim msg As String = ""
        ' The same order, with bang10 in the name string.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spxmlgetnoidungcv130bang10", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130bang11 update, using the same registration-then-flag order.
    ''' </summary>
    Public Function [Store_N_334_spxmlgetnoidungcv130bang11_6_3_0_0]() As String
        Dim msg As String = ""
        ' The same order, with bang11 in the name string.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spxmlgetnoidungcv130bang11", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130bang12 update, using the same registration-then-flag order.
    ''' </summary>
    Public Function [Store_N_335_spxmlgetnoidungcv130bang12_6_3_0_0]() As String
        Dim msg As String = ""
        ' The same order, with bang12 in the name string.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spxmlgetnoidungcv130bang12", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130bang13 update, using the same registration-then-flag order.
    ''' </summary>
    Public Function [Store_N_341_spxmlgetnoidungcv130bang13_6_3_0_0]() As String
        Dim msg As String = ""
        ' The same order, with bang13 in the name string.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spxmlgetnoidungcv130bang13", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130bang14 update, using the same registration-then-flag order.
    ''' </summary>
    Public Function [Store_N_342_spxmlgetnoidungcv130bang14_6_3_0_0]() As String
        Dim msg As String = ""
        ' The same order, with bang14 in the name string.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spxmlgetnoidungcv130bang14", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spxmlgetnoidungcv130bang15 update, using the same registration-then-flag order.
    ''' </summary>
    Public Function [Store_N_343_spxmlgetnoidungcv130bang15_6_3_0_0]() As String
        Dim msg As String = ""
        ' The same order, with bang15 in the name string.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spxmlgetnoidungcv130bang15", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spcheckinxml130 update for registered sites only.
    ''' </summary>
    Public Function [Store_N_338_spcheckinxml130_6_3_0_0]() As String
        Dim msg As String = ""
        ' The check-in methods that carry this check follow the cv130 methods exactly:
        ' registration, then flag, then fetch.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spcheckinxml130", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spsetcheckinxml130 update for registered sites only.
    ''' </summary>
    Public Function [Store_N_339_spsetcheckinxml130_6_3_0_0]() As String
        Dim msg As String = ""
        ' The same check, then the flag, then the fetch for spsetcheckinxml130.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spsetcheckinxml130", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spgetdscheckinxml130 update for registered sites only.
    ''' </summary>
    Public Function [Store_N_338_spgetdscheckinxml130_6_3_0_0]() As String
        Dim msg As String = ""
        ' The same check, then the flag, then the fetch for spgetdscheckinxml130.
        If Not XmlDataHelper.VerifyRegistration(False, False, msg) Then Return ""
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spgetdscheckinxml130", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Unlike the registered check-in methods above, no registration check runs here; only the flag
    ''' can suppress the spchkcheckinxml130 fetch.
    ''' </summary>
    Public Function [Store_N_348_spchkcheckinxml130_6_3_0_0]() As String
        ' No msg variable is declared here, because no check is called. An unregistered site still
        ' reaches the fetch when the flag is clear.
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("spchkcheckinxml130", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the sphuycheckinxml130 update with no registration check, only the flag.
    ''' </summary>
    Public Function [Store_N_349_sphuycheckinxml130_6_3_0_0]() As String
        ' The same flag-only guard as spchkcheckinxml130, so this method never returns an empty
        ' string of its own.
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        Return GetProcUpdateData("sphuycheckinxml130", "6.3.0.0")
    End Function
    ''' <summary>
    ''' Fetches the spdsxmlbnclssauttxml update. Only the flag can suppress the request.
    ''' </summary>
    Public Function [Store_N_372_spdsxmlbnclssauttxml_6_3_0_0]() As String
        ' With no registration step, the two possible results are the serialized empty array when
        ' the flag is set and the answer of GetProcUpdateData otherwise.
        If FlgIgnoreUpdatePrirenor Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        End If
        ' The name string is passed as written; the final fetch in the class follows the same
        ' pattern as the rest.
        Return GetProcUpdateData("spdsxmlbnclssauttxml", "6.3.0.0")
    End Function

End Class
