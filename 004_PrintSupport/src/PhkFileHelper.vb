' Moves a record identified by idMauIn, together with its dependent rows, between the database and
' an XML file. Export runs a stored procedure for one id and writes the resulting DataSet with its
' schema. Import reads such a file and can first delete a target record. It then inserts rows
' table by table in a fixed order, because the first table yields the new id that the later tables
' are keyed to. Errors come back through the ByRef msg string rather than as exceptions, and each
' step stops at the first non-empty msg.
Imports CommonComponents

Public Class PhkFileHelper
	Public Shared Sub ExportDb(ByVal db As IDatabaseAccess, ByVal idMauIn As Integer, ByVal fileName As String _
														 , ByVal config As ExportPhkConfig _
														 , ByRef msg As String)
		'var
		Dim dsData As DataSet

		'code
		dsData = db.GetDataSetByProc("spexportmauinphk", msg, "idmauin", SqlDbType.Int, idMauIn)
		' A non-empty msg from the procedure call means dsData is not usable, so no file is
		' written.
		If Not ModSystem.IsNullOrEmpty(msg) Then
			msg = "Lỗi khi nạp dữ liệu Export mẫu in: " & msg
			Exit Sub
		End If
		' WriteSchema stores column types with the data. ImportDb finds tables only by position,
		' so the order of the procedure's result sets defines the file layout.
		dsData.WriteXml(fileName, XmlWriteMode.WriteSchema)
	End Sub

	Public Shared Sub Export(ByVal idMauIn As Integer, ByVal fileName As String _
													 , ByVal config As ExportPhkConfig _
													 , ByRef msg As String)
		' Uses the shared connection. ExportDb lets a caller supply a different IDatabaseAccess.
		ExportDb(CommonPrint.TransportMonitor.DbAccessHelper, idMauIn, fileName, config, msg)
	End Sub

	Public Shared Sub ImportDb(ByVal db As IDatabaseAccess, ByVal fileName As String, ByVal keyMauIn As String _
														 , ByVal config As ImportPhkConfig _
														 , ByRef msg As String, ByRef idMauInOut As Integer)
		'var
		Dim dsData As New DataSet

		'code
		Try
			' Read failures are turned into msg, so callers see the same error contract as for
			' database failures.
			dsData.ReadXml(fileName)
		Catch ex As Exception
			msg = "Lỗi khi đọc DataSet từ file .kb: " & ex.Message
			Exit Sub
		End Try

		' This is the only format check; tables after the first one are optional.
		If dsData.Tables.Count = 0 OrElse Not dsData.Tables(0).Columns.Contains("DMFormCreateID") Then
			msg = "File .kb không hợp lệ."
			Exit Sub
		End If

		Dim tbFormCreate As DataTable = dsData.Tables(0)
		' Missing trailing tables become Nothing and are skipped below. For example, a two-table
		' file imports only the first two sections.
		Dim tbVitrictl As DataTable = If(dsData.Tables.Count < 2, Nothing, dsData.Tables(1))
		Dim tbDkThem As DataTable = If(dsData.Tables.Count < 3, Nothing, dsData.Tables(2))
		Dim tbConfig As DataTable = If(dsData.Tables.Count < 4, Nothing, dsData.Tables(3))

		Dim idMauIn As Integer = Integer.MinValue
		Dim tb As String = ""

		' The old record is deleted only when an id was supplied. The imported rows get a fresh id
		' rather than reusing IdMauInNew.
		If config.Overwrite AndAlso config.IdMauInNew <> Integer.MinValue Then
			db.ExecuteProc("spdelmauinphk", msg, "idmauin", SqlDbType.Int, config.IdMauInNew)
			If Not ModSystem.IsNullOrEmpty(msg) Then
				msg = "Lỗi khi xóa mẫu in để ghi đè: " & msg
				Exit Sub
			End If
		End If

		tb = TbNames.dmformcreate
		If tbFormCreate IsNot Nothing Then
			' idMauIn is still Integer.MinValue here, so this fetch serves to get the table layout
			' into which new rows are built.
			Dim tbData As DataTable = db.GetTableByName(tb, "DMFormCreateID = " & idMauIn, msg)
			If Not ModSystem.IsNullOrEmpty(msg) Then
				msg = "Lỗi khi nạp dữ liệu bảng [" & tb & "]: " & msg
				Exit Sub
			End If
			' Dropping the key column keeps the file's old id out of the insert, so the database
			' supplies one.
			tbData.Columns.Remove("DMFormCreateID")
			For Each dr As DataRow In tbFormCreate.Rows
				Dim dr2 As DataRow = tbData.NewRow
				ModSystem.CopyDataTo(dr, dr2)
				' Every imported row is reassigned to keyMauIn, whatever the file held.
				dr2("noisudung") = keyMauIn
				tbData.Rows.Add(dr2)
			Next
			db.UpdateTable(tbData, tb, msg)
			If Not ModSystem.IsNullOrEmpty(msg) Then
				msg = "Lỗi khi lưu dữ liệu bảng [" & tb & "]: " & msg
				Exit Sub
			End If
			' The new id is taken as the largest DMFormCreateID after the insert. If the file had
			' several rows here, only the highest-numbered one becomes idMauIn.
			tbData = db.GetTableByQuery("SELECT TOP 1 DMFormCreateID FROM dmformcreate ORDER BY DMFormCreateID desc", msg)
			If Not ModSystem.IsNullOrEmpty(msg) Then
				msg = "Lỗi khi lấy lại DMFormCreateID: " & msg
				Exit Sub
			End If
			idMauIn = CInt(tbData.Rows(0)("DMFormCreateID"))
		End If
		' Set before the dependent tables, so if a later step fails the caller still learns the id
		' of the rows already saved.
		idMauInOut = idMauIn

		tb = TbNames.vitricontrol
		If tbVitrictl IsNot Nothing Then
			Dim tbData As DataTable = db.GetTableByName(tb, "DMFormCreateID = " & idMauIn, msg)
			If Not ModSystem.IsNullOrEmpty(msg) Then
				msg = "Lỗi khi nạp dữ liệu bảng [" & tb & "]: " & msg
				Exit Sub
			End If
			tbData.Columns.Remove("ViTriConTrolID")
			For Each dr As DataRow In tbVitrictl.Rows
				Dim dr2 As DataRow = tbData.NewRow
				ModSystem.CopyDataTo(dr, dr2)
				' Rows are relinked to the new id. For example, a file row with DMFormCreateID 12,
				' imported as id 57, is stored with 57.
				dr2("DMFormCreateID") = idMauIn
				tbData.Rows.Add(dr2)
			Next
			db.UpdateTable(tbData, tb, msg)
			If Not ModSystem.IsNullOrEmpty(msg) Then
				msg = "Lỗi khi lưu dữ liệu bảng [" & tb & "]: " & msg
				Exit Sub
			End If
		End If

		tb = TbNames.DKThem
		If tbDkThem IsNot Nothing Then
			Dim tbData As DataTable = db.GetTableByName(tb, "DMFormCreateID = " & idMauIn, msg)
			If Not ModSystem.IsNullOrEmpty(msg) Then
				msg = "Lỗi khi nạp dữ liệu bảng [" & tb & "]: " & msg
				Exit Sub
			End If
			tbData.Columns.Remove("DKThemID")
			For Each dr As DataRow In tbDkThem.Rows
				Dim dr2 As DataRow = tbData.NewRow
				ModSystem.CopyDataTo(dr, dr2)
				' Same relinking as for the previous table.
				dr2("DMFormCreateID") = idMauIn
				tbData.Rows.Add(dr2)
			Next
			db.UpdateTable(tbData, tb, msg)
			If Not ModSystem.IsNullOrEmpty(msg) Then
				msg = "Lỗi khi lưu dữ liệu bảng " & tb & ": " & msg
				Exit Sub
			End If
		End If

		tb = TbNames.tblconfig
		If tbConfig IsNot Nothing Then
			' Config rows are linked by section text rather than a key column: for idMauIn 57 the
			' section is "PhieuKB-57". No column is removed, so every column is copied as it
			' stands.
			Dim tbData As DataTable = db.GetTableByName(tb, "Section = 'PhieuKB-" & idMauIn & "'", msg)
			If Not ModSystem.IsNullOrEmpty(msg) Then
				msg = "Lỗi khi nạp dữ liệu bảng [" & tb & "]: " & msg
				Exit Sub
			End If
			For Each dr As DataRow In tbConfig.Rows
				Dim dr2 As DataRow = tbData.NewRow
				ModSystem.CopyDataTo(dr, dr2)
				dr2("Section") = "PhieuKB-" & idMauIn
				tbData.Rows.Add(dr2)
			Next
			db.UpdateTable(tbData, tb, msg)
			If Not ModSystem.IsNullOrEmpty(msg) Then
				msg = "Lỗi khi lưu dữ liệu bảng [" & tb & "]: " & msg
				Exit Sub
			End If
		End If
	End Sub

	Public Shared Sub Import(ByVal fileName As String, ByVal keyMauIn As String _
													 , ByVal config As ImportPhkConfig _
													 , ByRef msg As String, ByRef idMauInOut As Integer)
		' Uses the shared connection. ImportDb accepts any IDatabaseAccess.
		ImportDb(CommonPrint.TransportMonitor.DbAccessHelper, fileName, keyMauIn, config, msg, idMauInOut)
	End Sub

	''' <summary>
	''' The private constructor blocks instances, so the class is used only through its shared
	''' members.
	''' </summary>
	Private Sub New()
	End Sub
End Class
