' Decides whether one more service may be recorded on a given day. It counts the cases a doctor, a
' technician and a machine already have that day and compares each count with a configured limit.
' When a limit is reached it either blocks or asks the user. The three checks run in that order
' and share the soca/sluot counters, and any failed data read shows a message and returns False.
' SendNotification reads notification rows from the database and hands each one to APINet40.Post,
' which sends it as a JSON POST and returns the response text or the exception message.
Imports LrSystemCore
Imports System.Data.SqlClient
Imports LrHelperCore

Module ModLuc
    Dim sMsg = ""

    ''' <summary>
    ''' Returns True when every enabled check passes, is skipped, or the user answers Yes to each
    ''' warning. Returns False when data cannot be read or a limit stops the user. For each
    ''' iCanhBao…_ flag, 0 disables that check, 1 makes a reached limit a hard stop, and any other
    ''' positive value turns it into a Yes/No question.
    ''' </summary>
    Public Function KiemTraSoCaBHYT(ByVal drDV As DataRow, ByVal drBS As DataRow, ByVal drKTV As DataRow, ByVal ngayth As Date, ByVal mathanhtoanct As Long, ByVal maylam As String, ByVal makcb As String)
        ' Row 0 of this result drives the skip test below, so both a read error and an empty
        ' result end the whole check with False.
        Dim dtKL = duLieuLamViec_.StoredToDatatable("usp_CLS_GetKhoanLoai", sMsg, "mathanhtoanct", SqlDbType.BigInt, mathanhtoanct)
        If dtKL Is Nothing Then
            MsgBox("Có lỗi khi lấy danh mục khoản loại" & sMsg)
            Return False
        End If
        If dtKL.Rows.Count = 0 Then
            MsgBox("Không tìm thấy thông tin khoản loại của dịch vụ" & sMsg)
            Return False
        End If

        ' Only when iDoiTuongKiemTraSoCaCLS is 1 can checks be skipped. Services whose maloaik is
        ' 2 or 4, or any visit for which IsBHYT(makcb) is false, then pass without a count. With
        ' any other value every service is counted.
        If iDoiTuongKiemTraSoCaCLS = 1 AndAlso ((dtKL.Rows(0)("maloaik") = 2 OrElse dtKL.Rows(0)("maloaik") = 4) OrElse Not IsBHYT(makcb)) Then
            Return True
        End If

        Dim soca = 0
        Dim sluot = 0

        ' The doctor check needs both the flag and a doctor row.
        If iCanhBaoSoCaCLSTheoNhanVien_ > 0 AndAlso Not IsNothing(drBS) Then
            'kiem tra ca lam viec
            If iKiemTraSoCaCLSTheoCaLamViec = 1 Then
                sMsg = ""
                ' If this returns any row for the date, the method returns True at once, which
                ' also skips the technician and machine checks below.
                Dim dtca = duLieuLamViec_.StoredToDatatable("usp_CLS_CheckCaLamViec", sMsg, "ngay", SqlDbType.DateTime, ngayth)
                If dtca Is Nothing Then
                    MsgBox("Có lỗi khi lấy thông tin ca làm việc " & sMsg)
                    Return False
                Else
                    If dtca.Rows.Count > 0 Then Return True
                End If
            End If

            soca = 0
            sluot = 0

            ' Picks where the doctor's daily limit comes from. If no row matches manv and
            ' maloaidichvu, or sldm is not numeric, soca stays 0: the count query still runs, but
            ' no limit is enforced.
            If iKiemTraSoCaCLSTheoLoaiDV = 1 Then
                Dim msov = ""
                Dim dm = duLieuLamViec_.LayBangTheoTen("dmnhanvien_dinhmuccls", msov, String.Format("manv={0} and maloaidichvu ={1}", drBS("manv"), drDV("maloaidichvu")))
                If dm Is Nothing Then
                    MsgBox("Có lỗi khi lấy danh mục định mức theo nhân viên" & msov, MsgBoxStyle.Exclamation)
                    Return False
                Else
                    If dm.Rows.Count > 0 Then
                        If IsNumeric(dm.Rows(0)("sldm").ToString) Then
                            soca = dm.Rows(0)("sldm")
                        End If
                    End If
                End If


            Else
                If IsNumeric(drBS("soca").ToString) Then
                    soca = drBS("soca").ToString
                End If

            End If

            ' Parameters go in as flat name, SqlDbType, value triples. The day window runs from
            ' 00:00:00 to 23:59:59 of ngayth, so the time part of ngayth does not matter: 14:30 on
            ' a date covers that whole calendar date.
            Dim lstP As New List(Of Object)
            lstP.AddRange(New Object() {"LoaiKT", SqlDbType.Int, iDoiTuongKiemTraSoCaCLS})
            lstP.AddRange(New Object() {"NgayBD", SqlDbType.DateTime, New Date(ngayth.Year, ngayth.Month, ngayth.Day, 0, 0, 0)})
            lstP.AddRange(New Object() {"NgayKT", SqlDbType.DateTime, New Date(ngayth.Year, ngayth.Month, ngayth.Day, 23, 59, 59)})
            lstP.AddRange(New Object() {"manvlam", SqlDbType.Int, drBS("manv")})
            lstP.AddRange(New Object() {"mathanhtoanct", SqlDbType.BigInt, mathanhtoanct})
            lstP.AddRange(New Object() {"maloaidichvu", SqlDbType.Int, drDV("maloaidichvu")})

            Dim kq = duLieuLamViec_.StoredToDatatable("usp_CLS_KiemTraSoCaTheoBS", sMsg, lstP.ToArray)

            If kq Is Nothing Then
                MsgBox("có lỗi khi lấy dữ liệu số ca" & sMsg)
                Return False
            Else
                ' Each returned row counts as one case already done by this doctor.
                sluot = kq.Rows.Count
            End If

            ' A limit of 0 means no limit. Example: soca 5 and sluot 5 reach the limit (5 >= 5),
            ' so setting 1 blocks and any other positive setting asks. With sluot 4 the check
            ' passes silently.
            If soca > 0 Then
                If sluot >= soca Then
                    If iCanhBaoSoCaCLSTheoNhanVien_ = 1 Then
                        MsgBox("Bạn đã làm <" & sluot & "> ca, theo thiết lập bạn chỉ được làm <" & soca & "> ca / ngày, không thể tiếp tục", MsgBoxStyle.Critical)
                        Return False
                    Else

                        If MsgBox("Bạn đã làm <" & sluot & "> ca, theo thiết lập bạn chỉ được làm <" & soca & "> ca / ngày, bạn có muốn tiếp tục?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                            Return False
                        End If
                    End If
                End If
            End If

        End If


        ' The technician check mirrors the doctor check. The difference is that its limit comes
        ' only from drKTV("soca"), and when that value is not numeric the count query is skipped
        ' too.
        If iCanhBaoSoCaCLSTheoKTV_ > 0 AndAlso Not IsNothing(drKTV) Then
            soca = 0
            sluot = 0

            If IsNumeric(drKTV("soca").ToString) Then
                soca = drKTV("soca").ToString

                Dim lstP As New List(Of Object)
                lstP.AddRange(New Object() {"LoaiKT", SqlDbType.Int, iDoiTuongKiemTraSoCaCLS})
                lstP.AddRange(New Object() {"NgayBD", SqlDbType.DateTime, New Date(ngayth.Year, ngayth.Month, ngayth.Day, 0, 0, 0)})
                lstP.AddRange(New Object() {"NgayKT", SqlDbType.DateTime, New Date(ngayth.Year, ngayth.Month, ngayth.Day, 23, 59, 59)})
                lstP.AddRange(New Object() {"maktvlam", SqlDbType.Int, drKTV("manv")})
                lstP.AddRange(New Object() {"mathanhtoanct", SqlDbType.BigInt, mathanhtoanct})
                lstP.AddRange(New Object() {"maloaidichvu", SqlDbType.Int, drDV("maloaidichvu")})

                Dim kq = duLieuLamViec_.StoredToDatatable("usp_CLS_KiemTraSoCaTheoKTV", sMsg, lstP.ToArray)

                If kq Is Nothing Then
                    MsgBox("có lỗi khi lấy dữ liệu số ca" & sMsg)
                    Return False
                Else
                    sluot = kq.Rows.Count
                End If


                If soca > 0 Then
                    If sluot >= soca Then
                        If iCanhBaoSoCaCLSTheoKTV_ = 1 Then
                            MsgBox("Bạn đã làm <" & sluot & "> ca, theo thiết lập bạn chỉ được làm <" & soca & "> ca / ngày, không thể tiếp tục", MsgBoxStyle.Critical)
                            Return False
                        Else

                            If MsgBox("Bạn đã làm <" & sluot & "> ca, theo thiết lập bạn chỉ được làm <" & soca & "> ca / ngày, bạn có muốn tiếp tục?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                                Return False
                            End If
                        End If
                    End If
                End If
            End If

        End If


        ' The machine check runs only for a non-empty machine id.
        If iCanhBaoSoCaCLSTheoMay_ > 0 AndAlso maylam IsNot Nothing AndAlso maylam <> "" Then
            soca = 0
            sluot = 0
            ' The machine must exist in this catalogue even if it has no numeric limit. An unknown
            ' id returns False before any counting.
            Dim dtmay = duLieuLamViec_.StoredToDatatable("usp_CLS_GetMayLamCLS", sMsg, "insid", SqlDbType.NVarChar, maylam)

            If dtmay Is Nothing Then
                MsgBox("có lỗi khi lấy danh mục máy làm " & sMsg)
                Return False
            Else
                If dtmay.Rows.Count = 0 Then
                    ' 48 is the MsgBoxStyle.Exclamation value.
                    MsgBox("Không tìm thấy máy làm được chọn ", 48)
                    Return False
                Else
                    Dim mayrow = dtmay.Rows(0)
                    ' A non-numeric soca for the machine means no limit and no count query.
                    If IsNumeric(mayrow("soca").ToString) Then
                        soca = mayrow("soca").ToString
                        Dim lstP As New List(Of Object)
                        lstP.AddRange(New Object() {"LoaiKT", SqlDbType.Int, iDoiTuongKiemTraSoCaCLS})
                        lstP.AddRange(New Object() {"NgayBD", SqlDbType.DateTime, New Date(ngayth.Year, ngayth.Month, ngayth.Day, 0, 0, 0)})
                        lstP.AddRange(New Object() {"NgayKT", SqlDbType.DateTime, New Date(ngayth.Year, ngayth.Month, ngayth.Day, 23, 59, 59)})
                        lstP.AddRange(New Object() {"InsID", SqlDbType.NVarChar, maylam})
                        lstP.AddRange(New Object() {"mathanhtoanct", SqlDbType.BigInt, mathanhtoanct})
                        lstP.AddRange(New Object() {"maloaidichvu", SqlDbType.Int, drDV("maloaidichvu")})

                        Dim kq = duLieuLamViec_.StoredToDatatable("usp_CLS_LaySoLuotMayLamCLS", sMsg, lstP.ToArray)

                        If kq Is Nothing Then
                            MsgBox("có lỗi khi lấy dữ liệu số ca" & sMsg)
                            Return False
                        Else
                            sluot = kq.Rows.Count
                        End If

                        If soca > 0 Then
                            If sluot >= soca Then
                                If iCanhBaoSoCaCLSTheoMay_ = 1 Then
                                    MsgBox("Máy <" & maylam & "> đã làm <" & sluot & "> ca, theo thiết lập chỉ được làm <" & soca & "> ca / ngày, không thể tiếp tục", MsgBoxStyle.Critical)
                                    Return False
                                Else

                                    If MsgBox("Máy <" & maylam & "> đã làm <" & sluot & "> ca, theo thiết lập chỉ được làm <" & soca & "> ca / ngày, bạn có muốn tiếp tục?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                                        Return False
                                    End If
                                End If
                            End If
                        End If
                    End If


                End If
            End If
        End If

        ' Reached only when no check stopped the flow.
        Return True

    End Function

End Module


''' <summary>
''' Pushes notifications for one visit and payment detail to the HTTP endpoint at url.
''' </summary>
Public Class SendNotification
    Public Shared Sub Send(ByVal url As String, ByVal makcb As String, ByVal mathanhtoanct As String)
        Dim p As New List(Of Object)
        p.AddRange(New Object() {"makcb", SqlDbType.NVarChar, makcb})
        p.AddRange(New Object() {"mathanhtoanct", SqlDbType.NVarChar, mathanhtoanct})
        Dim msgz As String = ""
        ' Both keys are sent as NVarChar, so mathanhtoanct travels as text here, unlike the BigInt
        ' used in the check above.
        Dim data1 = duLieuLamViec_.StoredToDatatable("usp_mobile_getdatanotifi", msgz, p.ToArray)
        If data1 Is Nothing Then
            MsgBox("Có lỗi khi lấy dữ liệu gửi thông báo", 48, "Thông báo")
        Else

            ' Sends one POST per returned row and ignores the result. Post catches its own
            ' exceptions, so one failed send does not stop the remaining rows.
            For Each row As DataRow In data1.Rows
                Dim data As Dictionary(Of String, Object) = New Dictionary(Of String, Object)()
                data.Add("token", row("token"))
                data.Add("title", row("title"))
                data.Add("body", row("body"))
                ' The database column datas is sent under the JSON key data.
                data.Add("data", row("datas"))
                ' Every notification carries the signed-in user name from modReport.TenDangNhap.
                data.Add("username", modReport.TenDangNhap)
                Dim ret = APINet40.Post(url, data)
            Next
        End If


    End Sub
End Class
Public Class APINet40
    Private Shared logincookie As System.Net.CookieContainer

    ''' <summary>
    ''' Returns the response body as a string. On any exception it returns the exception message
    ''' instead, including non-success HTTP statuses, because HttpWebResponse retrieval throws
    ''' WebException for those. Callers cannot tell an error from a body by type.
    ''' </summary>
    Public Shared Function Post(url As String, data As Dictionary(Of String, Object))
        Try
            Dim encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding()
            Dim myJson = ModSolvoNix.JsonSerializeObject(data)
            ' ContentLength must be the UTF-8 byte count, not the string length. Vietnamese
            ' accented characters take more than one byte each, so the two differ.
            Dim postBytes As Byte() = encoding.GetBytes(myJson)
            'request data to api
            Dim request As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)
            request.Method = "POST"
            request.KeepAlive = True
            request.ContentType = "application/json"
            request.Referer = url

            request.ContentLength = postBytes.Length
            Dim requestStream As System.IO.Stream = request.GetRequestStream()
            requestStream.Write(postBytes, 0, postBytes.Length)
            ' Closing the request stream completes the upload before GetResponse waits for the
            ' server's reply.
            requestStream.Close()
            Using response As System.Net.HttpWebResponse = CType(request.GetResponse(), System.Net.HttpWebResponse)
                Using responseStream As System.IO.StreamReader = New System.IO.StreamReader(response.GetResponseStream())
                    Return responseStream.ReadToEnd()
                End Using
            End Using
        Catch ex As Exception
            Return ex.Message
        End Try

    End Function
    ''' <summary>
    ''' Sends a plain GET to url as given and returns the body text. Unlike Post, errors here are
    ''' not caught and reach the caller as exceptions.
    ''' </summary>
    Public Shared Function Gets(url As String, params As Dictionary(Of String, Object))
        Dim encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding()

        'request data to api
        Dim request As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)
        request.Method = "GET"

        Using response As System.Net.HttpWebResponse = CType(request.GetResponse(), System.Net.HttpWebResponse)
            Using responseStream As System.IO.StreamReader = New System.IO.StreamReader(response.GetResponseStream())
                Return responseStream.ReadToEnd()
            End Using
        End Using
    End Function
End Class
