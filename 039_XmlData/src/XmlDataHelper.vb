Imports CommonComponents
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModSolvoNix
Imports LrSystemCore.ModThietLap
Imports XmlData.SrvDangKyKCB

''' <summary>
''' XmlDataHelper keeps the XML 130 registration as one row in dangkyxml130 and checks it;
''' VerifyRegistration reads that row, and on any failed check refreshes it once from the SRVDangKy
''' service through GetRegisterDataInternal before giving up.
''' </summary>
Public Class XmlDataHelper
	''' <summary>
	''' The same connection object that VerifyRegistration also reads directly as duLieuLamViec_ for
	''' the current time.
	''' </summary>
	Private Shared ReadOnly Property DB As LrSystemCore.ConnectData
		Get
			Return duLieuLamViec_
		End Get
	End Property
	''' <summary>
	''' Asks the service for this unit's registration and replaces the whole dangkyxml130 table with
	''' a single row built from the reply.
	''' </summary>
	Shared Sub GetRegisterDataInternal(chkSrv As Boolean)
		Dim json$ = ""
		Dim jsonObj As Dictionary(Of String, Object)
		Dim rDK As DataRow
		Dim sSQL$, strJsonRet$
		Dim dtDK As DataTable
		Dim tNow As Date
		' Single quotes in sMaCoSoKCB are doubled so the code stays one SQL literal: A'B becomes
		' 'A''B'.
		sSQL = "" & vbLf & "SELECT b1.*" &
				vbLf & "FROM dangkyxml130 AS b1" &
				vbLf & "WHERE b1.macskcb = '" & Replace(sMaCoSoKCB, "'", "''") & "'" &
				vbLf & ""
		strJsonRet = ""
		Try
			Dim service As New XmlData.SrvDangKyKCB.SRVDangKy()
			strJsonRet = service.getData(sSQL)
		Catch ex As Exception
			Console.WriteLine("Không kết nối được cổng đăng kí XML 130.")
			Return
		End Try
		' The reply {""} counts as not registered; emptying the table makes the next
		' VerifyRegistration pass find no rows.
		If strJsonRet = "{""}" Then
			sSQL = "" & vbLf & "DELETE FROM dangkyxml130" &
					vbLf & ""
			DB.ThucThiSQL(sSQL, "")
			Console.WriteLine("Đơn vị chưa được đăng kí XML 130.")
			Return
		End If
		jsonObj = Nothing
		Try
			jsonObj = JsonDeserializeObject(strJsonRet) _
			.ToObject(Of Dictionary(Of String, Object))()
		Catch ex As Exception
			' Only one level is unwrapped; execution continues after the catch and the row is
			' still written.
			If ex.InnerException IsNot Nothing Then
				ex = ex.InnerException
			End If
			json = "Lỗi khi đọc Json: " & ex.ToString()
			Console.WriteLine(json)
		End Try

		' Chuẩn bị dữ liệu
		sSQL = "" & vbLf & "DELETE FROM dangkyxml130" &
				vbLf & ""
		' Emptying the table first means the following read returns no data rows, only the columns
		' used to build the new row.
		DB.ThucThiSQL(sSQL, "")
		tNow = DB.Now
		sSQL = "" & vbLf & "SELECT * FROM dangkyxml130" &
				vbLf & ""
		dtDK = DB.LayBangDL(sSQL, json, False)
		dtDK.Rows.Cast(Of DataRow).ToList.ForEach(Sub(r As DataRow) r.Delete())
		rDK = dtDK.NewRow

		dtDK.Rows.Add(rDK)
		rDK("id") = jsonObj("id")
		rDK("macskcb") = jsonObj("macskcb")
		' The whole reply is kept encrypted; VerifyRegistration decrypts it with the same second
		' argument and compares its macskcb.
		rDK("thongtin") = StringCipher.Encrypt(strJsonRet, "XML130")
		rDK("ngaycheck") = tNow
		' Built from today's date as dd/MM/yyyy plus sMaCoSoKCB, so VerifyRegistration can
		' recompute it and compare.
		rDK("verifycode") = PasswordHelper.CreatePassword(
				tNow.ToString("dd/MM/yyyy"),
				sMaCoSoKCB)
		DB.CNDatatable(dtDK, "dangkyxml130", json, True)
		' CNDatatable reports failure by filling json; an empty value means the save went through.
		If Not IsNullOrEmpty(json) Then
			json = "Lỗi khi lưu dữ liệu đăng kí XML 130: " & json
			Console.WriteLine(json)
		Else
		End If
	End Sub
	Shared Sub GetRegisterDataInternal()
		GetRegisterDataInternal(False)
	End Sub
	''' <summary>
	''' Returns True only when every check passes; verifycode receives the last computed code, or ""
	''' on failure.
	''' </summary>
	Shared Function VerifyRegistration(chkSrv As Boolean, chkTime As Boolean, ByRef verifycode$) As Boolean
		' When a debugger is attached or the code is ML02, all checks are skipped and verifycode
		' stays "".
		Dim chkDebug% = If(Debugger.IsAttached OrElse sMaCoSoKCB = "ML02", 1, 0) 'chỉ dùng khi đơn vị chưa cài môi trường JSON.
		If chkDebug Then
			Console.WriteLine("Bỏ qua kiểm tra khi chạy Debug hoặc ML02.")
			Return True
		End If

		Dim json$ = ""
		Dim blChkSrvered = False
		Dim bChkSrv = chkSrv

		Dim jsonObj As Dictionary(Of String, Object)
		verifycode = ""
		Dim dtDK As DataTable,
			tNgayCheck As Date
		Dim tNow As Date
		Dim rDK As DataRow
		Dim jsonDecoded$
		' blChkSrvered allows one refresh: the first failing check refreshes and reruns all
		' checks, and a second failure sets json and exits.
		While True
			dtDK = DB.LayBangTheoTen("dangkyxml130", json, "", False, True, "", "")
			If Not IsNullOrEmpty(json) Then
				json = "Lỗi khi nạp dữ liệu đăng kí: " & json
				Exit While
			End If
			If (dtDK.Rows.Count = 0) Then
				If (Not blChkSrvered) Then
					GetRegisterDataInternal(bChkSrv)
					blChkSrvered = True
					Continue While
				End If
				json = "Đơn vị chưa được đăng kí sử dụng XML 130."
				Exit While
			End If
			rDK = dtDK.Rows(0)

			If rDK("macskcb").ToString() <> sMaCoSoKCB Then
				If Not blChkSrvered Then
					GetRegisterDataInternal(bChkSrv)
					blChkSrvered = True
					Continue While
				End If
				json = "macskcb đăng kí không khớp với macskcb của đơn vị."
				Exit While
			End If

			jsonDecoded = ""
			Try
				jsonDecoded = StringCipher.Decrypt(rDK("thongtin").ToString(), "XML130")
			Catch ex As Exception
				If Not blChkSrvered Then
					GetRegisterDataInternal(bChkSrv)
					blChkSrvered = True
					Continue While
				End If
				json = "thongtin không hợp lệ. Lỗi: " & ex.ToString()
				Exit While
			End Try

			jsonObj = Nothing
			Try
				jsonObj = JsonDeserializeObject(jsonDecoded) _
				.ToObject(Of Dictionary(Of String, Object))()
			Catch ex As Exception
				If ex.InnerException IsNot Nothing Then
					ex = ex.InnerException
				End If
				If Not blChkSrvered Then
					GetRegisterDataInternal(bChkSrv)
					blChkSrvered = True
					Continue While
				End If
				json = "Lỗi khi đọc Json: " & ex.ToString()
				Exit While
			End Try

			If jsonObj("macskcb") <> sMaCoSoKCB Then
				If Not blChkSrvered Then
					GetRegisterDataInternal(bChkSrv)
					blChkSrvered = True
					Continue While
				End If
				json = "macskcb của thongtin không hợp lệ."
				Exit While
			End If

			' NOTE: Kiểm tra verifycode ngày hiện tại
			tNow = duLieuLamViec_.Now
			verifycode = PasswordHelper.CreatePassword(
					tNow.ToString("dd/MM/yyyy"),
					sMaCoSoKCB)
			' A row saved on an earlier day gives a different code here, which forces one refresh
			' that rewrites the row with today's code.
			If verifycode <> rDK("verifycode").ToString() Then
				If Not blChkSrvered Then
					GetRegisterDataInternal(bChkSrv)
					blChkSrvered = True
					Continue While
				End If

				json = "verifycode không hợp lệ."
				Exit While
			End If

			' NOTE: Kiểm tra ngaycheck ngày đăng kí
			tNgayCheck = CDate(ModSystem.IsDBNull(rDK("ngaycheck"), New Date))
			' Both codes must equal the stored one, so ngaycheck must fall on the current day by
			' its dd/MM/yyyy text.
			verifycode = PasswordHelper.CreatePassword(
					tNgayCheck.ToString("dd/MM/yyyy"),
					sMaCoSoKCB)
			If verifycode <> rDK("verifycode").ToString() Then
				If Not blChkSrvered Then
					GetRegisterDataInternal(bChkSrv)
					blChkSrvered = True
					Continue While
				End If

				json = "ngaycheck không hợp lệ."
				Exit While
			End If

			' NOTE: Kiểm tra ngaycheck dương lịch
			If tNgayCheck.AddDays(1) < tNow Then
				If Not blChkSrvered Then
					bChkSrv = True
					GetRegisterDataInternal(bChkSrv)
					blChkSrvered = True
					Console.WriteLine("ngaycheck quá hạn, bắt buộc kiểm tra online.")
					Continue While
				End If
				json = "ngaycheck đã quá hạn."
				Exit While
			End If
			Exit While
		End While
		If Not IsNullOrEmpty(json) Then
			Console.WriteLine(json)
			verifycode = ""
			Return False
		End If
		Console.WriteLine("Kiểm tra đăng kí XML 130 thành công.")
		Return True

	End Function
	''' <summary>
	''' Convenience overload with chkSrv False and chkTime True; the computed verifycode is
	''' discarded.
	''' </summary>
	Shared Function VerifyRegistration() As Boolean
		Return VerifyRegistration(False, True, "")
	End Function

	Private Sub New()

	End Sub
End Class
