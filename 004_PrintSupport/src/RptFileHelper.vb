Imports [Lib] = CommonComponents.ModSystem
Imports CommonComponents
Imports CommonPrint
Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Moves a print template's configuration between the database and a .rpt file, which is a DataSet
''' saved as XML with its schema. Export writes nine named tables. Import writes those tables back
''' under one report id and then runs any stored-procedure scripts carried in the file.
''' </summary>
Public Class RptFileHelper

    ''' <summary>
    ''' The constructor is private and every member is Shared, so the class is used only through
    ''' calls such as RptFileHelper.ExportDb.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Loads every part of one template in a single stored-procedure call and saves it to fileName.
    ''' On a load error, msg gets a prefix and no file is written.
    ''' </summary>
    Public Shared Sub ExportDb(db As IDatabaseAccess, idMauIn As Integer,
                             fileName As String, config As ExportRptConfig, ByRef msg As String)
        ' The parameter array is one name, SqlDbType and value triple for the idmauin argument of
        ' the procedure.
        Dim rpt As DataSet = db.GetDataSetByProc("spexportmauinrpt", msg, New Object() {"idmauin", SqlDbType.Int, idMauIn})
        If Not [Lib].IsNullOrEmpty(msg) Then
            msg = "Lỗi khi nạp dữ liệu Export mẫu in: " & msg
            Exit Sub
        End If
        ' The procedure's result sets arrive unnamed and in a fixed order, so they are named here
        ' by position. ImportDb finds them by these names. If fewer than nine tables come back,
        ' one of these index lookups throws.
        rpt.Tables(0).TableName = "dmbaocao"
        rpt.Tables(1).TableName = "dieukien_baocao"
        rpt.Tables(2).TableName = "cottrenluoi"
        rpt.Tables(3).TableName = "cotkhiin"
        rpt.Tables(4).TableName = "cell_tieude"
        rpt.Tables(5).TableName = "caccotnhom"
        rpt.Tables(6).TableName = "dmnhombaocao"
        rpt.Tables(7).TableName = "computebaocao"
        rpt.Tables(8).TableName = "noidung_store"
        ' WriteSchema embeds the column definitions in the file, so ReadXml in ImportDb rebuilds
        ' the tables with their types and not just as text.
        rpt.WriteXml(fileName, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>
    ''' Same as ExportDb, run against the shared TransportMonitor.DbAccessHelper connection.
    ''' </summary>
    Public Shared Sub Export(idMauIn As Integer, fileName As String, config As ExportRptConfig, ByRef msg As String)
        ExportDb(TransportMonitor.DbAccessHelper, idMauIn, fileName, config, msg)
    End Sub

    ''' <summary>
    ''' Rebuilds a template from a .rpt file. First an optional delete of the template being
    ''' overwritten, then the header row, which fixes idbaocaoGoc. Next come seven child tables that
    ''' point at that id, and last the procedure scripts. Every template step stops at the first
    ''' error and leaves the steps already saved in place. Errors in the script step are collected
    ''' and the remaining scripts still run.
    ''' </summary>
    Public Shared Sub ImportDb(db As IDatabaseAccess, fileName As String, keyMauIn As String, config As ImportRptConfig, ByRef msg As String, ByRef idMauInOut As Integer)

        Dim rpt As New DataSet
        Try
            ' Any read failure, such as a missing file or malformed XML, is turned into msg and
            ' not thrown.
            rpt.ReadXml(fileName)
        Catch ex As System.Exception
            msg = "Lỗi khi đọc DataSet từ file .rpt: " & ex.Message
            Exit Sub
        End Try
        ' The header table is required because both the template step and the script step read its
        ' first row.
        If rpt.Tables.Count = 0 OrElse Not rpt.Tables.Contains("dmbaocao") Then
            msg = "File .rpt không hợp lệ."
            Exit Sub
        End If

        ' Integer.MinValue marks "no report id yet". It stays that way when ImportMauIn is off,
        ' and the child sections are skipped then.
        Dim idbaocaoGoc As Integer = Integer.MinValue
        Dim tableName As String = ""
        Dim idNew As String = ""

        ' Overwrite deletes the existing template with id IdMauInNew before anything is inserted.
        ' The header step later reuses that same id, so outside references to it stay valid.
        If (config.Overwrite AndAlso config.IdMauInNew <> Integer.MinValue AndAlso config.ImportMauIn) Then
            db.ExecuteProc("spdelmauinrpt", msg, New Object() {"idmauin", SqlDbType.Int, config.IdMauInNew})
            If Not [Lib].IsNullOrEmpty(msg) Then
                msg = "Lỗi khi xóa mẫu in để ghi đè: " & msg
                Exit Sub
            End If
        End If

        '1.1 cauhinhbaocao_dmbaocao: dữ liệu lấy từ phần dmbaocao
        Dim dtDMBaoCao As DataTable = Nothing
        ' Only this branch assigns idMauInOut. With ImportMauIn off, the caller's value is left as
        ' it was.
        If config.ImportMauIn Then
            tableName = TbNames.cauhinhbaocao_dmbaocao
            ' This is always true here, because the check above already returned when dmbaocao was
            ' absent.
            If rpt.Tables.Contains("dmbaocao") Then
                dtDMBaoCao = rpt.Tables("dmbaocao")
                ' idbaocaoGoc is still Integer.MinValue at this point, so the filter reads "id =
                ' -2147483648". The returned table is used only as the target that the new rows
                ' are added to and then saved through UpdateTable.
                Dim dtCauHinhBaoCao_DMBaoCao As DataTable = db.GetTableByName(tableName, "id = " & CStr(idbaocaoGoc), msg)
                If Not [Lib].IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi nạp dữ liệu bảng [" & tableName & "]: " & msg
                    Exit Sub
                End If

                ' With an overwrite, the deleted template's id is reused. Otherwise GenerateCode
                ' returns a new id as a string, which CInt converts, so it must be numeric.
                If config.Overwrite AndAlso config.IdMauInNew <> Integer.MinValue Then
                    idbaocaoGoc = config.IdMauInNew
                Else
                    idNew = db.GenerateCode(tableName, "id", msg)
                    If Not [Lib].IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi sinh mã trên bảng [" & tableName & "]: " & msg
                        Exit Sub
                    End If
                    idbaocaoGoc = CInt(idNew)
                End If

                ' Each file row is copied column by column into a new database row. Then id and
                ' nhom are replaced, so the exported id and group never reach the database. A file
                ' with two header rows gives two rows with the same id.
                For Each rpt_dr As DataRow In dtDMBaoCao.Rows
                    Dim qYeuCau_dr As DataRow = dtCauHinhBaoCao_DMBaoCao.NewRow
                    [Lib].CopyDataTo(rpt_dr, qYeuCau_dr, Nothing, Nothing)
                    qYeuCau_dr("id") = idbaocaoGoc
                    qYeuCau_dr("nhom") = keyMauIn
                    dtCauHinhBaoCao_DMBaoCao.Rows.Add(qYeuCau_dr)
                Next
                db.UpdateTable(dtCauHinhBaoCao_DMBaoCao, tableName, msg)
                If Not [Lib].IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi lưu dữ liệu bảng [" & tableName & "]: " & msg
                    Exit Sub
                End If
            End If
            ' This is the id the caller receives. It is the key every child table below is written
            ' under.
            idMauInOut = idbaocaoGoc
        Else
            ' This branch is still needed without ImportMauIn, because the script step reads the
            ' procedure names from the first header row.
            If rpt.Tables.Count > 0 Then
                dtDMBaoCao = rpt.Tables("dmbaocao")
            End If
        End If

        '1.2 cauhinhbaocao_dieukien_baocao: dữ liệu lấy từ phần dieukien_baocao
        Dim dtDieuKien_BaoCao As DataTable = Nothing
        If config.ImportMauIn AndAlso rpt.Tables.Contains("dieukien_baocao") Then
            tableName = TbNames.cauhinhbaocao_dieukien_baocao
            dtDieuKien_BaoCao = rpt.Tables("dieukien_baocao")
            ' Every child section follows the same pattern: load the target table filtered by the
            ' new report id, append copies of the file rows, save once with UpdateTable, and exit
            ' on the first error.
            Dim dtCauHinhBaoCao_DieuKien_BaoCao As DataTable = db.GetTableByName(tableName, "idbaocao = " & CStr(idbaocaoGoc), msg)
            If Not [Lib].IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp dữ liệu bảng [" & tableName & "]: " & msg
                Exit Sub
            End If

            For Each rpt_dr As DataRow In dtDieuKien_BaoCao.Rows
                Dim qYeuCau_dr As DataRow = dtCauHinhBaoCao_DieuKien_BaoCao.NewRow
                [Lib].CopyDataTo(rpt_dr, qYeuCau_dr, Nothing, Nothing)
                ' Only the parent key is rewritten. Every other column, including any key of its
                ' own, keeps the value from the file.
                qYeuCau_dr("idbaocao") = idbaocaoGoc
                dtCauHinhBaoCao_DieuKien_BaoCao.Rows.Add(qYeuCau_dr)
            Next
            db.UpdateTable(dtCauHinhBaoCao_DieuKien_BaoCao, tableName, msg)
            If Not [Lib].IsNullOrEmpty(msg) Then
                msg = "Lỗi khi lưu dữ liệu bảng [" & tableName & "]: " & msg
                Exit Sub
            End If
        End If

        '1.3 cauhinhbaocao_cottrenluoi: dữ liệu lấy từ phần cottrenluoi, id sinh tự động
        Dim dtCotTrenLuoi As DataTable = Nothing
        If config.ImportMauIn AndAlso rpt.Tables.Contains("cottrenluoi") Then
            tableName = TbNames.cauhinhbaocao_cottrenluoi
            dtCotTrenLuoi = rpt.Tables("cottrenluoi")
            Dim dtCauHinhBaoCao_CotTrenLuoi As DataTable = db.GetTableByName(tableName, "idbaocao = " & CStr(idbaocaoGoc), msg)
            If Not [Lib].IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp dữ liệu bảng [" & tableName & "]: " & msg
                Exit Sub
            End If

            ' Unlike the condition and title sections, this table gets a new id for every row from
            ' GenerateCode, on top of the new idbaocao.
            For Each r As DataRow In dtCotTrenLuoi.Rows
                Dim qYeuCau_dr As DataRow = dtCauHinhBaoCao_CotTrenLuoi.NewRow
                [Lib].CopyDataTo(r, qYeuCau_dr, Nothing, Nothing)
                ' A GenerateCode failure part way through the loop exits before UpdateTable, so
                ' none of this section's rows are saved.
                idNew = db.GenerateCode(tableName, "id", msg)
                If Not [Lib].IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi sinh mã trên bảng [" & tableName & "]: " & msg
                    Exit Sub
                End If
                qYeuCau_dr("id") = idNew
                qYeuCau_dr("idbaocao") = idbaocaoGoc
                dtCauHinhBaoCao_CotTrenLuoi.Rows.Add(qYeuCau_dr)
            Next
            db.UpdateTable(dtCauHinhBaoCao_CotTrenLuoi, tableName, msg)
            If Not [Lib].IsNullOrEmpty(msg) Then
                msg = "Lỗi khi lưu dữ liệu bảng [" & tableName & "]: " & msg
                Exit Sub
            End If
        End If

        '1.4 cauhinhbaocao_cotkhiin: dữ liệu lấy từ phần cotkhiin, id sinh tự động
        Dim dtCotKhiIn As DataTable = Nothing
        If config.ImportMauIn AndAlso rpt.Tables.Contains("cotkhiin") Then
            tableName = TbNames.cauhinhbaocao_cotkhiin
            dtCotKhiIn = rpt.Tables("cotkhiin")
            Dim dtCauHinhBaoCao_CotKhiIn As DataTable = db.GetTableByName(tableName, "idbaocao = " & CStr(idbaocaoGoc), msg)
            If Not [Lib].IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp dữ liệu bảng [" & tableName & "]: " & msg
                Exit Sub
            End If

            ' Same pattern as the on-grid columns: a fresh id for every row and a new idbaocao,
            ' saved in one UpdateTable call.
            For Each r As DataRow In dtCotKhiIn.Rows
                Dim qYeuCau_dr As DataRow = dtCauHinhBaoCao_CotKhiIn.NewRow
                [Lib].CopyDataTo(r, qYeuCau_dr, Nothing, Nothing)
                idNew = db.GenerateCode(tableName, "id", msg)
                If Not [Lib].IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi sinh mã trên bảng [" & tableName & "]: " & msg
                    Exit Sub
                End If
                qYeuCau_dr("id") = idNew
                qYeuCau_dr("idbaocao") = idbaocaoGoc
                dtCauHinhBaoCao_CotKhiIn.Rows.Add(qYeuCau_dr)
            Next
            db.UpdateTable(dtCauHinhBaoCao_CotKhiIn, tableName, msg)
            If Not [Lib].IsNullOrEmpty(msg) Then
                msg = "Lỗi khi lưu dữ liệu bảng [" & tableName & "]: " & msg
                Exit Sub
            End If
        End If

        '1.5 cauhinhbaocao_cell_tieude: dữ liệu lấy từ phần cell_tieude
        Dim dtCell_TieuDe As DataTable = Nothing
        If config.ImportMauIn AndAlso rpt.Tables.Contains("cell_tieude") Then
            tableName = TbNames.cauhinhbaocao_cell_tieude
            dtCell_TieuDe = rpt.Tables("cell_tieude")
            Dim dtCauHinhBaoCao_Cell_TieuDe As DataTable = db.GetTableByName(tableName, "idbaocao = " & CStr(idbaocaoGoc), msg)
            If Not [Lib].IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp dữ liệu bảng [" & tableName & "]: " & msg
                Exit Sub
            End If

            ' Title cells keep their copied keys. Only idbaocao is pointed at the new report.
            For Each r As DataRow In dtCell_TieuDe.Rows
                Dim qYeuCau_dr As DataRow = dtCauHinhBaoCao_Cell_TieuDe.NewRow
                [Lib].CopyDataTo(r, qYeuCau_dr, Nothing, Nothing)
                qYeuCau_dr("idbaocao") = idbaocaoGoc
                dtCauHinhBaoCao_Cell_TieuDe.Rows.Add(qYeuCau_dr)
            Next
            db.UpdateTable(dtCauHinhBaoCao_Cell_TieuDe, tableName, msg)
            If Not [Lib].IsNullOrEmpty(msg) Then
                msg = "Lỗi khi lưu dữ liệu bảng [" & tableName & "]: " & msg
                Exit Sub
            End If
        End If

        '1.6 cauhinhbaocao_caccotnhom: dữ liệu lấy từ phần caccotnhom, id sinh tự động
        Dim dtCacCotNhom As DataTable = Nothing
        If config.ImportMauIn AndAlso rpt.Tables.Contains("caccotnhom") Then
            tableName = TbNames.cauhinhbaocao_caccotnhom
            dtCacCotNhom = rpt.Tables("caccotnhom")
            Dim dtCauHinhBaoCao_CacCotNhom As DataTable = db.GetTableByName(tableName, "idbaocao = " & CStr(idbaocaoGoc), msg)
            If Not [Lib].IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp dữ liệu bảng [" & tableName & "]: " & msg
                Exit Sub
            End If

            ' Grouping columns also get a fresh id for every row from GenerateCode before being
            ' tied to the new report.
            For Each r As DataRow In dtCacCotNhom.Rows
                Dim qYeuCau_dr As DataRow = dtCauHinhBaoCao_CacCotNhom.NewRow
                [Lib].CopyDataTo(r, qYeuCau_dr, Nothing, Nothing)
                idNew = db.GenerateCode(tableName, "id", msg)
                If Not [Lib].IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi sinh mã trên bảng [" & tableName & "]: " & msg
                    Exit Sub
                End If
                qYeuCau_dr("id") = idNew
                qYeuCau_dr("idbaocao") = idbaocaoGoc
                dtCauHinhBaoCao_CacCotNhom.Rows.Add(qYeuCau_dr)
            Next
            db.UpdateTable(dtCauHinhBaoCao_CacCotNhom, tableName, msg)
            If Not [Lib].IsNullOrEmpty(msg) Then
                msg = "Lỗi khi lưu dữ liệu bảng [" & tableName & "]: " & msg
                Exit Sub
            End If
        End If

        '1.7 cauhinhbaocao_dmnhombaocao: dữ liệu lấy từ phần dmnhombaocao
        Dim dtDMNhomBaoCao As DataTable = Nothing
        If config.ImportMauIn AndAlso rpt.Tables.Contains("dmnhombaocao") Then
            tableName = TbNames.cauhinhbaocao_dmnhombaocao
            dtDMNhomBaoCao = rpt.Tables("dmnhombaocao")
            Dim dtCauHinhBaoCao_DMNhomBaoCao As DataTable = db.GetTableByName(tableName, "idbaocao = " & CStr(idbaocaoGoc), msg)
            If Not [Lib].IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp dữ liệu bảng [" & tableName & "]: " & msg
                Exit Sub
            End If

            ' Report groups keep the copied columns and only move to the new idbaocao.
            For Each r As DataRow In dtDMNhomBaoCao.Rows
                Dim qYeuCau_dr As DataRow = dtCauHinhBaoCao_DMNhomBaoCao.NewRow
                [Lib].CopyDataTo(r, qYeuCau_dr, Nothing, Nothing)
                qYeuCau_dr("idbaocao") = idbaocaoGoc
                dtCauHinhBaoCao_DMNhomBaoCao.Rows.Add(qYeuCau_dr)
            Next
            db.UpdateTable(dtCauHinhBaoCao_DMNhomBaoCao, tableName, msg)
            If Not [Lib].IsNullOrEmpty(msg) Then
                msg = "Lỗi khi lưu dữ liệu bảng [" & tableName & "]: " & msg
                Exit Sub
            End If
        End If

        '1.8 cauhinhbaocao_computebaocao: dữ liệu lấy từ phần computebaocao
        Dim dtComputeBaoCao As DataTable = Nothing
        If config.ImportMauIn AndAlso rpt.Tables.Contains("computebaocao") Then
            tableName = TbNames.cauhinhbaocao_computebaocao
            dtComputeBaoCao = rpt.Tables("computebaocao")
            Dim dtCauHinhBaoCao_ComputeBaoCao As DataTable = db.GetTableByName(tableName, "idbaocao = " & CStr(idbaocaoGoc), msg)
            If Not [Lib].IsNullOrEmpty(msg) Then
                msg = "Lỗi khi nạp dữ liệu bảng [" & tableName & "]: " & msg
                Exit Sub
            End If

            ' Compute rows keep the copied columns and only move to the new idbaocao.
            For Each r As DataRow In dtComputeBaoCao.Rows
                Dim qYeuCau_dr As DataRow = dtCauHinhBaoCao_ComputeBaoCao.NewRow
                [Lib].CopyDataTo(r, qYeuCau_dr, Nothing, Nothing)
                qYeuCau_dr("idbaocao") = idbaocaoGoc
                dtCauHinhBaoCao_ComputeBaoCao.Rows.Add(qYeuCau_dr)
            Next
            db.UpdateTable(dtCauHinhBaoCao_ComputeBaoCao, tableName, msg)
            If Not [Lib].IsNullOrEmpty(msg) Then
                msg = "Lỗi khi lưu dữ liệu bảng [" & tableName & "]: " & msg
                Exit Sub
            End If
        End If

        '2. Tạo hoặc sửa các store từ phần noidung_store
        Dim dtNoiDung_Store As DataTable = Nothing

        ' The script step depends on ImportProc alone, so it can run without importing the
        ' template. It reads only the first row of noidung_store, where each column holds one
        ' object's script.
        If config.ImportProc AndAlso rpt.Tables.Contains("noidung_store") Then
            dtNoiDung_Store = rpt.Tables("noidung_store")
            If dtNoiDung_Store.Rows.Count > 0 Then
                Dim drQS As DataRow = dtNoiDung_Store.Rows(0)

                Dim val As String = ""
                Dim def As String = ""

                ' Takes an object name and its script, and returns the errors joined by CRLF, or
                ' "" when there were none. An empty script is skipped. The object's existence
                ' picks between ALTER and CREATE, and each GO batch runs separately so one failing
                ' batch does not stop the next.
                Dim fuProcCreate As Func(Of String, String, String) = Function(pPame As String, pDef As String) As String
                                                                          Dim lErr As String = ""
                                                                          If Not [Lib].IsNullOrEmpty(pDef) Then
                                                                              Dim cmd As String = pDef
                                                                              Dim chkErr As String = ""
                                                                              Dim isExists As Boolean = CheckObjectExistsDb(db, pPame, chkErr)
                                                                              If Not [Lib].IsNullOrEmpty(chkErr) Then
                                                                                  lErr &= (If([Lib].IsNullOrEmpty(lErr), "", vbCrLf)) & chkErr
                                                                              End If
                                                                              ' If the existence check itself failed, running the
                                                                              ' script is skipped, because CREATE versus ALTER
                                                                              ' could not be chosen.
                                                                              If [Lib].IsNullOrEmpty(chkErr) Then
                                                                                  For Each lCmd In GetCreateProcCmds(cmd, isExists)
                                                                                      Dim err As String = ""
                                                                                      db.ExecuteQuery(lCmd, err)
                                                                                      If Not [Lib].IsNullOrEmpty(err) Then
                                                                                          lErr &= (If([Lib].IsNullOrEmpty(lErr), "", vbCrLf)) & err
                                                                                      End If
                                                                                  Next
                                                                              End If
                                                                          End If
                                                                          Return lErr
                                                                      End Function

                ' The object name comes from the header row's storedtieudetren column, and the
                ' script comes from the noidung_store column with the matching name. Errors are
                ' added to msg and do not stop the later scripts.
                If dtNoiDung_Store.Columns.Contains("storedTieuDeTren") Then

                    val = dtDMBaoCao.Rows(0)("storedtieudetren").ToString()
                    def = drQS("storedTieuDeTren").ToString()

                    Dim err As String = fuProcCreate.Invoke(val, def)
                    If Not [Lib].IsNullOrEmpty(err) Then
                        msg &= (If([Lib].IsNullOrEmpty(msg), "", vbCrLf)) & err
                    End If

                End If

                ' Same handling for the lower-title procedure: its name comes from the header row
                ' and its script from the file.
                If dtNoiDung_Store.Columns.Contains("storedTieuDeDuoi") Then

                    val = dtDMBaoCao.Rows(0)("storedtieudeduoi").ToString()
                    def = drQS("storedTieuDeDuoi").ToString()

                    Dim err As String = fuProcCreate.Invoke(val, def)
                    If Not [Lib].IsNullOrEmpty(err) Then
                        msg &= (If([Lib].IsNullOrEmpty(msg), "", vbCrLf)) & err
                    End If

                End If

                ' Same handling for the content procedure named in the header's storednoidung
                ' column.
                If dtNoiDung_Store.Columns.Contains("storedNoiDung") Then

                    val = dtDMBaoCao.Rows(0)("storednoidung").ToString()
                    def = drQS("storedNoiDung").ToString()

                    Dim err As String = fuProcCreate.Invoke(val, def)
                    If Not [Lib].IsNullOrEmpty(err) Then
                        msg &= (If([Lib].IsNullOrEmpty(msg), "", vbCrLf)) & err
                    End If

                End If


                ' Any other objects travel as columns named "KT_" plus the object name. The match
                ' is case-sensitive and only at the start of the name.
                Dim qsColumns As DataColumn() = dtNoiDung_Store.Columns.Cast(Of DataColumn).Where(Function(c) c.ColumnName.IndexOf("KT_") = 0).ToArray()

                If qsColumns.Count > 0 Then
                    For Each cm As DataColumn In qsColumns
                        ' The object name is the column name without its three-character prefix.
                        ' For example, "KT_fnTinh" gives the object fnTinh.
                        val = cm.ColumnName.Substring(3)
                        def = drQS(cm.ColumnName).ToString()
                        Dim err As String = fuProcCreate.Invoke(val, def)
                        If Not [Lib].IsNullOrEmpty(err) Then
                            msg &= (If([Lib].IsNullOrEmpty(msg), "", vbCrLf)) & err
                        End If
                    Next
                End If

            End If

        End If
    End Sub

    Public Shared Sub Import(fileName As String, keyMauIn As String, config As ImportRptConfig, ByRef msg As String, ByRef idMauInOut As Integer)
    End Sub

    Private Shared Function RegexGetValue(value As String,
                                         rgstr As String,
                                         Optional dfVal As String = "",
                                         Optional ByRef result As String = "",
                                         Optional ByRef options As RegexOptions = RegexOptions.IgnoreCase) As Boolean
        result = dfVal
        ' Each listed metacharacter is backslash-escaped so it matches itself. {value} becomes the
        ' named group ketqua. Without RegexOptions.Singleline, ".+" does not cross a line feed, so
        ' the hole matches within one line, and greedily up to the last closer on it.
        Dim rgstr_ As String = rgstr.Replace("(", "\(").Replace(")", "\)").Replace("=", "\=").Replace("<", "\<").Replace(">", "\>").Replace(".", "\.").Replace("*", "\*").Replace("+", "\+").
            Replace("^", "\^").Replace("$", "\$").Replace("?", "\?").Replace(vbCrLf, "\n").Replace("{value}", "(?<ketqua>.+)")
        Dim mt As Match = Regex.Match(value, rgstr_, options)
        If mt.Success Then
            ' When the pattern does not match, result keeps dfVal from the first assignment.
            result = CStr([Lib].IsNullOrEmpty(mt.Groups("ketqua").Value, dfVal))
        End If
        Return mt.Success
    End Function

    ''' <summary>
    ''' Turns a saved script into batches that are ready to run. It rewrites the header keyword to
    ''' suit whether the object exists, strips scripting banners, and splits on the {GO} marker.
    ''' </summary>
    Private Shared Function GetCreateProcCmds(sql As String, Optional alter As Boolean = False) As String()
        If alter Then
            ' VB Replace with start 1 and no count changes every occurrence, and vbTextCompare
            ' ignores case. So a matching phrase anywhere in the body is rewritten too, not only
            ' the header.
            sql = Replace(sql, "CREATE PROCEDURE", "ALTER PROCEDURE", 1, , vbTextCompare)
            sql = Replace(sql, "CREATE PROC", "ALTER PROC", 1, , vbTextCompare)
            sql = Replace(sql, "CREATE FUNCTION", "ALTER FUNCTION", 1, , vbTextCompare)
            sql = Replace(sql, "CREATE FUNC", "ALTER FUNC", 1, , vbTextCompare)
        Else
            Dim v As String = sql
            sql = v
            sql = Replace(sql, "ALTER PROCEDURE", "CREATE PROCEDURE", 1, , vbTextCompare)
            sql = Replace(sql, "ALTER PROC", "CREATE PROC", 1, , vbTextCompare)
            sql = Replace(sql, "ALTER FUNCTION", "CREATE FUNCTION", 1, , vbTextCompare)
            sql = Replace(sql, "ALTER FUNC", "CREATE FUNC", 1, , vbTextCompare)
        End If

        Dim objType As String = ""
        While (RegexGetValue(sql, "/****** Object:{value}******/", "", objType))

            sql = sql.Replace("/****** Object:" & objType & "******/", "").TrimStart(vbCrLf.ToCharArray()).TrimEnd((" " & vbCrLf).ToCharArray())
        End While

        ' "{{GO}}" is an escaped literal {GO}. It is hidden behind a placeholder so the split
        ' keeps it. For example, "A{GO}B {{GO}} C" becomes "A{GO}B {@spl} C", splits into "A" and
        ' "B {@spl} C", and ends as "A" and "B {GO} C".
        sql = sql.Replace("{{GO}}", "{@spl}")

        ' RemoveEmptyEntries drops only pieces that are completely empty, such as the one between
        ' two back-to-back markers. Pieces holding only whitespace are kept and become "" after
        ' the trim below.
        Dim res As String() = sql.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)

        res = res.Cast(Of String).Select(Function(s) s.Trim().Trim(vbCr.ToCharArray()).Replace("{@spl}", "{GO}")).ToArray()
        Return res
    End Function

    ''' <summary>
    ''' Asks the server whether any sys.objects row has this name. The match is by name only, so a
    ''' table or view with the name counts too. On a query error it returns False and puts a
    ''' prefixed message in msg.
    ''' </summary>
    Private Shared Function CheckObjectExistsDb(db As IDatabaseAccess, objName As String, Optional ByRef msg As String = "") As Boolean
        Dim lSql As String
        Dim dt As DataTable
        ' The statement is built as the text content of an XElement, and CStr of the element
        ' returns that content joined together.
        Dim sql As New XElement("s")
        sql.Add(vbLf & "SELECT CAST((CASE WHEN EXISTS(SELECT TOP 1 1 FROM sys.objects WHERE NAME = '")
        ' Nothing becomes "", and each quote is doubled so the name stays inside the SQL string
        ' literal. For example, O'Neil becomes O''Neil.
        sql.Add(If(objName, "").Replace("'", "''"))
        sql.Add("' ) THEN 1 ELSE 0 END) AS BIT) objexists" & vbLf & "                                     ")
        lSql = CStr(sql)
        dt = db.GetTableByQuery(lSql, msg)
        If Not [Lib].IsNullOrEmpty(msg) OrElse dt Is Nothing Then
            msg = "Lỗi khi kiểm tra tồn tại cho đối tượng [" & objName & "]: " & msg
            Return False
        End If
        ' CASE WHEN EXISTS always yields exactly one row, so reading row 0 is safe whenever the
        ' query succeeded.
        Return CBool(dt.Rows(0)("objexists"))
    End Function

    Private Shared Function CheckObjectExists(objName As String, Optional ByRef msg As String = "") As Boolean
        Return CheckObjectExistsDb(TransportMonitor.DbAccessHelper, objName, msg)
    End Function
End Class
