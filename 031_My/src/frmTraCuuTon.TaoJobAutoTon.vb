' Supports the stock lookup form in four ways: it enriches and colors rows of the stock detail
' grid, it installs a daily SQL Server Agent job that refreshes stock warehouse by warehouse, it
' styles a splitter label, and it loads and colors bid-stock data for the selected service type.
' Row formatting relies on form-level tables (dtdmkk_, dtdmphong_, dtdmdonnguyen_) and on the
' irowformatting field. The job start time moves through the registry key JobDuocAutoCNTon:
' txtJobGio_Validated writes it, the popup handler shows it again, and btnTaoJobAutoTon_Click
' reads it when building the schedule.
#Region "using"
Imports LrSystemCore
#End Region

Partial Public Class frmTraCuuTon
    Inherits System.Windows.Forms.Form

#Region "module/class level variables"

#End Region

    Private Sub dgvchitietton_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvchitietton.CellFormatting
        ' CellFormatting fires once per cell. The handler leaves early when no stock table is
        ' loaded, when the summary view is checked, for header cells, or when the previous call
        ' already handled this row. Row 0 is never skipped by that last test, because
        ' irowformatting = 0 also means nothing has been formatted yet.
        If ((Not ((Not IsNothing(dtbangton_)) AndAlso (Not chkxemtonghop.Checked))) OrElse e.ColumnIndex = -1) Or e.RowIndex = -1 OrElse (irowformatting <> 0 AndAlso irowformatting = e.RowIndex) Then
            Exit Sub
        End If
        ' The Tag on the dgvccamkhoxuat cell marks a row as already enriched and is set to True at
        ' the end of this block. Without it, the name columns below would get the same names
        ' appended again on every repaint.
        If Not IsNothing(dgvDSKK.CurrentRow) AndAlso IsNothing(dgvchitietton.Columns("dgvccamkhoxuat")) = False AndAlso IsNothing(dgvchitietton.Rows(e.RowIndex).Cells("dgvccamkhoxuat").Tag) Then
            ' This cast requires the grid to be bound to a DataTable or DataView, so that each
            ' DataBoundItem is a DataRowView.
            Dim dr As DataRow = DirectCast(dgvchitietton.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
            If dr.Table.Columns.Contains("camkhoaxuat") AndAlso Not String.IsNullOrEmpty(dr("camkhoaxuat").ToString) Then
                ' camkhoaxuat holds a comma-separated list of warehouse codes that is dropped
                ' straight into an IN filter on the in-memory warehouse table. For example, "3,5"
                ' becomes "makk IN (3,5)", and two matching rows produce "NameA, NameB" in
                ' tenkhoacamkhoaxuat.
                Dim drkho As DataRow() = dtdmkk_.Select("makk IN (" & dr("camkhoaxuat") & ")")
                For Each row As DataRow In drkho
                    If Not String.IsNullOrEmpty(dr("tenkhoacamkhoaxuat")) Then dr("tenkhoacamkhoaxuat") &= ", "
                    dr("tenkhoacamkhoaxuat") &= row("tenkk")
                Next
            End If
            If dr.Table.Columns.Contains("camdoituongkho") AndAlso Not String.IsNullOrEmpty(dr("camdoituongkho").ToString) Then
                ' Unlike the warehouse, room and unit lookups, this one queries the database each
                ' time a row is enriched, so every affected row costs one round trip.
                Dim dtdoituong As DataTable = duLieuLamViec_.LayBangDL("Select madoituong,tendoituong From dmdoituong", String.Empty, False)
                Dim drdoituong As DataRow() = dtdoituong.Select("madoituong IN (" & dr("camdoituongkho") & ")")
                For Each row As DataRow In drdoituong
                    If Not String.IsNullOrEmpty(dr("tendoituong")) Then dr("tendoituong") &= ", "
                    dr("tendoituong") &= row("tendoituong")
                Next
            End If
            If dr.Table.Columns.Contains("camdangdieutri") AndAlso Not String.IsNullOrEmpty(dr("camdangdieutri").ToString) Then
                Dim dtdangdieutri As DataTable = duLieuLamViec_.LayBangDL("Select dangdieutri,tendangdieutri  From dmdangdieutri", String.Empty, False)
                Dim drdangdieutri As DataRow() = dtdangdieutri.Select("dangdieutri IN (" & dr("camdangdieutri") & ")")
                For Each row As DataRow In drdangdieutri
                    If Not String.IsNullOrEmpty(dr("tendangdieutri")) Then dr("tendangdieutri") &= ", "
                    dr("tendangdieutri") &= row("tendangdieutri")
                Next
            End If
            If dr.Table.Columns.Contains("camphongxuat") AndAlso Not String.IsNullOrEmpty(dr("camphongxuat").ToString) Then
                Dim drphong As DataRow() = dtdmphong_.Select("maphong IN (" & dr("camphongxuat") & ")")
                For Each row As DataRow In drphong
                    If Not String.IsNullOrEmpty(dr("tenphongcamphongxuat")) Then dr("tenphongcamphongxuat") &= ", "
                    dr("tenphongcamphongxuat") &= row("tenphong")
                Next
            End If
            If dr.Table.Columns.Contains("camdonnguyenxuat") AndAlso Not String.IsNullOrEmpty(dr("camdonnguyenxuat").ToString) Then
                Dim drdonnguyen As DataRow() = dtdmdonnguyen_.Select("madonnguyen IN (" & dr("camdonnguyenxuat") & ")")
                For Each row As DataRow In drdonnguyen
                    If Not String.IsNullOrEmpty(dr("tendonnguyencamdonnguyenxuat")) Then dr("tendonnguyencamdonnguyenxuat") &= ", "
                    dr("tendonnguyencamdonnguyenxuat") &= row("tendonnguyen")
                Next
            End If
            ' Rows flagged camkhoxuat turn gray. The lot/expiry coloring below then skips them,
            ' because it tests for a foreground color other than gray.
            If Not IsDBNull(dr.Item("camkhoxuat")) AndAlso dr.Item("camkhoxuat") Then
                dgvchitietton.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Gray
            Else
                dgvchitietton.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Black
            End If
            dgvchitietton.Rows(e.RowIndex).Cells("dgvccamkhoxuat").Tag = True
        End If
        ' Status colors are taken from the BackColor of the legend picture boxes, so changing a
        ' legend color also changes the row color. Status codes not listed here leave the color
        ' set above unchanged.
        If chkXemLoHan.Checked = True AndAlso IsNothing(dgvchitietton.Columns("dgvcxemcanhan")) = False AndAlso dgvchitietton.Rows(e.RowIndex).DefaultCellStyle.ForeColor <> Color.Gray Then
            Select Case LocBien(dgvchitietton.Rows(e.RowIndex).Cells("dgvcxemcanhan").Value(), Kieu.So, 0, "", False)
                Case 8 ' Hàng sắp hết
                    dgvchitietton.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Picgreen.BackColor
                    Exit Select
                Case 7 ' Hàng lâu ko sử dụng
                    dgvchitietton.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Picgray.BackColor
                    Exit Select
                Case 6 ' Hạn số lượng
                    dgvchitietton.Rows(e.RowIndex).DefaultCellStyle.ForeColor = PicBlue.BackColor
                    Exit Select
                Case 3 ' Hết hạn sử dụng
                    dgvchitietton.Rows(e.RowIndex).DefaultCellStyle.ForeColor = PicOrange.BackColor
                    Exit Select
                Case 1 ' Sắp hết hạn
                    dgvchitietton.Rows(e.RowIndex).DefaultCellStyle.ForeColor = PicPurple.BackColor
                    Exit Select
                Case 0 ' Dưới tồn tối thiểu
                    dgvchitietton.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Picred.BackColor
                    Exit Select
            End Select
        End If
        ' Remembers the row just handled, so the remaining cells of the same row skip the work at
        ' the top of the handler.
        irowformatting = e.RowIndex
    End Sub

#Region "Edit Bỏ vì gọi SqlJobSettings ko có ở vn"
    Private Sub txtJobGio_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJobGio.Validated
        ' Saves the typed job start time (HHMMSS digits) so that job creation and the popup can
        ' read it later.
        SetRegedit("JobDuocAutoCNTon", "JobDuocAutoCNTon", txtJobGio.Text)
    End Sub

    ''' <summary>
    ''' Builds five SQL batches in a fixed order and runs them one after another, stopping at the
    ''' first error. The order matters: stub procedure, procedure body, removal of the old job,
    ''' removal of the current job, creation of the new job. Nothing runs unless bTaiKhoanPhanMem_
    ''' is set.
    ''' </summary>
    Private Sub btnTaoJobAutoTon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTaoJobAutoTon.Click
        Dim arrschSQL_ As String() = {}
        Dim ctgio_ As String = GetRegedit("JobDuocAutoCNTon", "JobDuocAutoCNTon", "")
        Dim spcapnhatton As String = "spcapnhattontungkho"
        Dim scheduleid As String = ""
        ' Asks the server for a fresh lowercase GUID, which becomes the schedule_uid of the new
        ' job schedule.
        Dim dtschedule As DataTable = duLieuLamViec_.LayBangDL("SELECT LOWER(CONVERT(nvarchar(36), NEWID())) maso", sErrMsg_, False)
        If IsNothing(dtschedule) Then
            ThongBao.Hien(71400, sErrMsg_)
            Exit Sub
        ElseIf dtschedule.Rows.Count = 0 Then
            ThongBao.Hien(71400, "Không sinh được chuỗi mã!")
            Exit Sub
        End If
        scheduleid = dtschedule.Rows(0)("maso")
        If bTaiKhoanPhanMem_ Then

            ' Grows the array by one slot. Length 0 gives upper bound 0, so the new element is
            ' always at UBound.
            ReDim Preserve arrschSQL_(arrschSQL_.Length)
            ' Creates an empty procedure if none exists, so the ALTER PROC in the next batch
            ' succeeds on a database that never had it. The ALTER text spells out the procedure
            ' name, so a change to spcapnhatton must also be made there.
            arrschSQL_(UBound(arrschSQL_)) = <pre>
IF NOT EXISTS (SELECT TOP 1 1 FROM sys.objects WHERE type = 'P' AND name = '<%= spcapnhatton %>')
BEGIN
    EXEC('CREATE PROC <%= spcapnhatton %> AS BEGIN SET NOCOUNT ON END')
END
</pre>.Value
            ReDim Preserve arrschSQL_(arrschSQL_.Length)
            ' The procedure counts rows from the last seven days, starting at midnight today,
            ' across four activity tables. When the total is 100 or less it skips the update (for
            ' example 40+30+20+20 = 110 would run). Otherwise it calls spCapNhatTonKho for each
            ' warehouse whose type is not 6, ordered by type and then code. In both cases it logs
            ' the start and end times.
            arrschSQL_(UBound(arrschSQL_)) = <pre>
-- =============================================
-- Author:		TelleMex
-- Create date: 05/06/2019
-- Modify date: 22/01/2021
-- Assembly: LrHelpersDuoc
-- Description:	Cập nhật tồn từng kho
-- =============================================
ALTER PROC [dbo].[spcapnhattontungkho]
AS
BEGIN
	SET DATEFORMAT dmy;
	DECLARE @startdate DATETIME = GETDATE()
	--Kiểm tra dữ liệu có đang chạy chính không
	DECLARE @nowdate datetime = CONVERT(datetime,CONVERT(nvarchar(10),@startdate,103) + ' 00:00')
			,@dem bigint = 0
	DECLARE @chkdate datetime = DATEADD(DAY,-7,@nowdate)
	SELECT	@dem += COUNT(1)
	FROM	dangky a (NOLOCK)
	WHERE	a.ngaydk >= @chkdate
		
	SELECT	@dem += COUNT(1)
	FROM	phieulinh a (NOLOCK)
	WHERE	a.ngayduyet >= @chkdate
		
	SELECT	@dem += COUNT(1)
	FROM	donthuoc a (NOLOCK)
	WHERE	a.ngay >= @chkdate
		
	SELECT	@dem += COUNT(1)
	FROM	banle a (NOLOCK)
	WHERE	a.ngay >= @chkdate

	IF NOT @dem > 100
	BEGIN
		GOTO END_PROC
	END
	--Chạy cập nhật
	CREATE TABLE #dmkk (makk INT, maloaikk INT)
	INSERT INTO #dmkk
	SELECT	makk,
			maloaikk
	FROM	dmkk a
	WHERE	NOT a.maloaikk = 6
	WHILE EXISTS(SELECT TOP 1 1 FROM #dmkk)
	BEGIN
		DECLARE @makk INT
		SELECT	TOP 1
				@makk = makk
		FROM	#dmkk
		ORDER BY
				maloaikk,
				makk
		EXEC spCapNhatTonKho @makkcn = @makk
		--
		DELETE	#dmkk
		WHERE	makk = @makk
	END
	--
	END_PROC:
	INSERT INTO luuvetcapnhattontudong
	(
		startdate,
		enddate
	)
	SELECT	@startdate,GETDATE()
END
</pre>.Value
            ReDim Preserve arrschSQL_(arrschSQL_.Length)
            ' Removes the older job named AutoCNTon, but only if one of its steps targets this
            ' database. Jobs belonging to other databases on the same server are kept.
            arrschSQL_(UBound(arrschSQL_)) = <pre>
DECLARE @jobId BINARY(16)

SELECT @jobId = job_id FROM msdb.dbo.sysjobs WHERE (name = N'AutoCNTon')
IF (@jobId IS NOT NULL)
BEGIN
	IF EXISTS(SELECT TOP 1 1 FROM msdb.dbo.sysjobsteps WHERE job_id = @jobId AND database_name = N'<%= duLieuLamViec_.DataSource %>')
	BEGIN
		EXEC msdb.dbo.sp_delete_job @jobId
	END
END
</pre>.Value
            ReDim Preserve arrschSQL_(arrschSQL_.Length)

            ' Deletes any existing job for this database before it is recreated. This lets the
            ' button be pressed again without sp_add_job failing on a duplicate name.
            arrschSQL_(UBound(arrschSQL_)) = <pre>
DECLARE @jobId BINARY(16)

SELECT @jobId = job_id FROM msdb.dbo.sysjobs WHERE (name = N'AutoCNTon6_<%= duLieuLamViec_.DataSource %>')
IF (@jobId IS NOT NULL)
BEGIN
    EXEC msdb.dbo.sp_delete_job @jobId
END
</pre>.Value
            ReDim Preserve arrschSQL_(arrschSQL_.Length)

            ' Creates the category if needed, then the job, its single T-SQL step, its start step,
            ' a daily schedule (freq_type 4, every 1 day, once at the start time) and its server
            ' target, all inside one transaction. Any failed call jumps to the rollback. The start
            ' time is used only if the stored text is all digits; otherwise it is 040000
            ' (04:00:00), and "230000" would mean 23:00:00.
            arrschSQL_(UBound(arrschSQL_)) = <pre>
BEGIN TRANSACTION
DECLARE @ReturnCode INT
SELECT @ReturnCode = 0
IF NOT EXISTS (SELECT name FROM msdb.dbo.syscategories WHERE name=N'[Uncategorized (Local)]' AND category_class=1)
BEGIN
	EXEC @ReturnCode = msdb.dbo.sp_add_category @class=N'JOB', @type=N'LOCAL', @name=N'[Uncategorized (Local)]'
	IF (@@ERROR != 0 OR @ReturnCode != 0) GOTO QuitWithRollback
END

DECLARE @jobId BINARY(16)

EXEC @ReturnCode =  msdb.dbo.sp_add_job @job_name=N'AutoCNTon6_<%= duLieuLamViec_.DataSource %>', 
		@enabled=1, 
		@notify_level_eventlog=0, 
		@notify_level_email=0, 
		@notify_level_netsend=0, 
		@notify_level_page=0, 
		@delete_level=0, 
		@description=N'No description available.', 
		@category_name=N'[Uncategorized (Local)]', 
		@owner_login_name=N'sa', @job_id = @jobId OUTPUT

IF (@@ERROR != 0 OR @ReturnCode != 0) GOTO QuitWithRollback

EXEC @ReturnCode = msdb.dbo.sp_add_jobstep @job_id=@jobId, @step_name=N'AutoCNTon6_S_<%= duLieuLamViec_.DataSource %>', 
		@step_id=1, 
		@cmdexec_success_code=0, 
		@on_success_action=1, 
		@on_success_step_id=0, 
		@on_fail_action=2, 
		@on_fail_step_id=0, 
		@retry_attempts=0, 
		@retry_interval=0, 
		@os_run_priority=0, @subsystem=N'TSQL', 
		@command=N'Exec spcapnhattontungkho', 
		@database_name=N'<%= duLieuLamViec_.DataSource %>', 
		@flags=0

IF (@@ERROR != 0 OR @ReturnCode != 0) GOTO QuitWithRollback

EXEC @ReturnCode = msdb.dbo.sp_update_job @job_id = @jobId, @start_step_id = 1

IF (@@ERROR != 0 OR @ReturnCode != 0) GOTO QuitWithRollback

EXEC @ReturnCode = msdb.dbo.sp_add_jobschedule @job_id=@jobId, @name=N'AutoCNTon6_C_<%= duLieuLamViec_.DataSource %>', 
		@enabled=1, 
		@freq_type=4, 
		@freq_interval=1, 
		@freq_subday_type=1, 
		@freq_subday_interval=0, 
		@freq_relative_interval=0, 
		@freq_recurrence_factor=0, 
		@active_start_date=20190605, 
		@active_end_date=99991231, 
		@active_start_time=<%= If(System.Text.RegularExpressions.Regex.IsMatch(ctgio_, "\A[0-9]+\z"), ctgio_, "040000") %>, 
		@active_end_time=235959, 
		@schedule_uid=N'<%= scheduleid %>'

IF (@@ERROR != 0 OR @ReturnCode != 0) GOTO QuitWithRollback

EXEC @ReturnCode = msdb.dbo.sp_add_jobserver @job_id = @jobId, @server_name = N'(local)'

IF (@@ERROR != 0 OR @ReturnCode != 0) GOTO QuitWithRollback

COMMIT TRANSACTION
GOTO EndSave
QuitWithRollback:
    IF (@@TRANCOUNT > 0) ROLLBACK TRANSACTION
EndSave:
</pre>.Value
            ' Runs the batches in order. sErrMsg_ is cleared before each one because ThucThiSQL
            ' reports failure only by filling that string.
            Me.Cursor = Cursors.WaitCursor
            For Each sSQL As String In arrschSQL_
                sErrMsg_ = String.Empty
                duLieuLamViec_.ThucThiSQL(sSQL, sErrMsg_)
                If Not String.IsNullOrEmpty(sErrMsg_) Then
                    Me.Cursor = Cursors.Default
                    ThongBao.Hien(71400, sErrMsg_)
                    Exit Sub
                End If
            Next
            ' Records today's date with the suffix "|0" under chkAutoCNTon once every batch has
            ' succeeded.
            SetRegedit("chkAutoCNTon", "chkAutoCNTon", LrHelperCore.ModLinhHel.Now(Nothing).ToString("dd/MM/yyyy") & "|0")
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnCapNhatTon_PopupOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCapNhatTon.PopupOpened
        ' Shows the stored start time again each time the popup opens, so the box reflects the
        ' registry rather than any unsaved edit.
        txtJobGio.Text = GetRegedit("JobDuocAutoCNTon", "JobDuocAutoCNTon", "")
    End Sub

    Private Sub btnThietlapkhoasoduoc_Click(sender As Object, e As EventArgs) Handles btnThietlapkhoasoduoc.Click
        ' Opens the automatic ledger-lock settings dialog modally, only when bTaiKhoanPhanMem_ is
        ' set.
        If bTaiKhoanPhanMem_ Then
            Dim frm As New frmCaiDatTuDongKhoaSoDuoc
            frm.ShowDialog()
        End If
    End Sub
#End Region

#Region "Kéo rê khung tìm kiếm bên Dược"

    ''' <summary>
    ''' Widens the divider and turns it gray with a split cursor on hover, signalling that it can be
    ''' dragged; MouseLeave restores it.
    ''' </summary>
    Private Sub labvachngandskk_MouseHover(sender As System.Object, e As System.EventArgs) Handles labvachngandskk.MouseHover
        With labvachngandskk
            .Width = 3
            .BackColor = Color.Gray
            .Cursor = Cursors.VSplit
        End With
    End Sub

    Private Sub labvachngandskk_MouseLeave(sender As Object, e As EventArgs) Handles labvachngandskk.MouseLeave
        With labvachngandskk
            .Width = 2
            .BackColor = Color.Black
            .Cursor = Cursors.Default
        End With
    End Sub

    Private Sub labvachngandskk_MouseDown(sender As Object, e As MouseEventArgs) Handles labvachngandskk.MouseDown
        ' Stores the panel width at the moment of the press in the label's Tag, so a drag can be
        ' measured from that starting width.
        labvachngandskk.Tag = pandskk.Width
    End Sub

#End Region

    Private Sub dtgdmloaidv_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgdmloaidv.RowEnter
        Me.Cursor = Cursors.WaitCursor
        ' Uses e.RowIndex rather than CurrentRow, because RowEnter fires before CurrentRow moves
        ' to the entered row. The dates are passed as dd/MM/yyyy text.
        dtthongtinthau_ = duLieuBaoCao_.StoredToDatatable(
            "spLayTonTheoMaTTThau",
            sErrMsg_,
            "tungay", SqlDbType.NVarChar, (txttungay.Value.ToString("dd/MM/yyyy")),
            "denngay", SqlDbType.NVarChar, (txtdenngay.Value.ToString("dd/MM/yyyy")),
            "maloaidichvu", SqlDbType.NVarChar, dtgdmloaidv.Rows(e.RowIndex).DataBoundItem.Row("maloaidichvu"),
            "nhomthuoc", SqlDbType.NVarChar, (cbonhomthuoc.SelectedString))
        ' On failure the detail grid is emptied, so data from the previously selected service type
        ' is not left on screen.
        If IsNothing(dtthongtinthau_) Then
            ThongBao.Hien(71400, sErrMsg_)
            If Not IsNothing(dtgchitietthau.DataSource) Then
                dtgchitietthau.DataSource.Clear()
            End If
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        DinhDangLuoi(dtgchitietthau, dtthongtinthau_, sDinhDangttthau_, 0UI, "dgvc", False, False, False)
        dtgchitietthau.DataSource = dtthongtinthau_
        Dim sColumns_() As String = {}
        ' Collects the names of every string column as the search targets. Starting from an empty
        ' array, UBound is -1, so the first name goes to index 0.
        For Each col As DataColumn In dtthongtinthau_.Columns
            If col.DataType.Name = "String" Then
                ReDim Preserve sColumns_(UBound(sColumns_) + 1)
                sColumns_(UBound(sColumns_)) = col.ColumnName
            End If
        Next
        GStimkiem.TargetColumns = Join(sColumns_, ",")
        ' Re-applies any search text already typed to the newly loaded data.
        If GStimkiem.Text.Length > 0 Then
            GStimkiem.DoSearching()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub dtgchitietthau_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtgchitietthau.CellFormatting
        If e.RowIndex <> -1 AndAlso e.RowIndex < dtgchitietthau.Rows.Count Then
            ' canhbaomua sets the row color: 15 or less is red, above 15 up to 30 is yellow,
            ' anything higher is blue. For example, 20 is yellow and 31 is blue.
            Dim hc_ As Double = CType(dtgchitietthau.Rows(e.RowIndex).DataBoundItem.Row("canhbaomua"), Double)
            If hc_ <= 15 Then
                dtgchitietthau.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
            Else
                If hc_ > 15 AndAlso hc_ <= 30 Then
                    dtgchitietthau.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Yellow
                Else
                    dtgchitietthau.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Blue
                End If
            End If
        End If
    End Sub

    Private Sub btnlammoi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnlammoi.Click
        If IsNothing(dtgdmloaidv.CurrentRow) Then
            Exit Sub
        End If
        ' Reloads by calling the RowEnter handler directly for the current row. Column 0 is a
        ' placeholder, since the handler reads only RowIndex.
        dtgdmloaidv_RowEnter(dtgdmloaidv, New DataGridViewCellEventArgs(0, dtgdmloaidv.CurrentRow.Index))
    End Sub

End Class
