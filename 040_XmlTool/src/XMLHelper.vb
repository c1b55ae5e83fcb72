Imports LrSystemCore

Namespace XMLHelper

    ''' <summary>
    ''' Writes, signs and deletes the XML files of the export screen. The content of a patient's record comes from the
    ''' database's procedure of the XML type (a DataSet, one table a file of the record); a file holds the records of
    ''' the patients given (GIAMDINHHS / THONGTINHOSO / DANHSACHHOSO / HOSO / FILEHOSO, content Base64).
    ''' </summary>
    Public NotInheritable Class XmlFileHelper
        Private Sub New()
        End Sub

        ''' <summary>The procedure giving the content of a record of type loai.</summary>
        Public Shared Function TenThuTuc(loai As LoaiXmls) As String
            Select Case loai
                Case LoaiXmls.Xml2076 : Return "spxmlgetnoidungcv2076"
                Case LoaiXmls.Xml130 : Return "spxmlgetnoidungcv130"
                Case LoaiXmls.Xml130CheckIn : Return "spxmlgetnoidungcv130checkin"
                Case Else : Return "spxmlgetnoidung"
            End Select
        End Function

        ''' <summary>The file name of the records of makcbs: the code for one patient, else first code, count and time.</summary>
        Public Shared Function TenFile(makcbs As IList(Of String)) As String
            Return If(makcbs.Count = 1, makcbs(0), makcbs(0) & "_" & makcbs.Count & "_" & Date.Now.ToString("yyyyMMddHHmmss")) & ".xml"
        End Function

        ''' <summary>
        ''' Writes the records of makcbs (type loai) into one file of folder thuMuc and signs it when kySo; returns the
        ''' file's path, or Nothing with msg when the data or the signing fails.
        ''' </summary>
        Public Shared Function XuatXML(loai As LoaiXmls, makcbs As IList(Of String), thuMuc As String, kySo As Boolean, ByRef msg As String) As String
            msg = ""
            Dim proc = TenThuTuc(loai)
            Dim dsHoSo As New XElement("DANHSACHHOSO")
            For Each makcb In makcbs
                Dim ds = ModConnectData.duLieuLamViec_.StoredToDataset(proc, msg, "makcb", SqlDbType.NVarChar, makcb)
                If Not String.IsNullOrEmpty(msg) OrElse ds Is Nothing Then
                    msg = proc & ": " & msg
                    Return Nothing
                End If
                Dim hs As New XElement("HOSO")
                For i = 0 To ds.Tables.Count - 1
                    Using sw As New IO.StringWriter()
                        ds.Tables(i).WriteXml(sw)
                        hs.Add(New XElement("FILEHOSO", New XElement("LOAIHOSO", "XML" & (i + 1)),
                                            New XElement("NOIDUNGFILE", Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(sw.ToString())))))
                    End Using
                Next
                dsHoSo.Add(hs)
            Next
            Dim doc As New XDocument(New XDeclaration("1.0", "utf-8", Nothing),
                New XElement("GIAMDINHHS",
                    New XElement("THONGTINDONVI", New XElement("MACSKCB", ModThietLap.sMaCoSoKCB)),
                    New XElement("THONGTINHOSO", New XElement("NGAYLAP", Date.Now.ToString("yyyyMMdd")), New XElement("SOLUONGHOSO", makcbs.Count), dsHoSo),
                    New XElement("CHUKYDONVI")))
            IO.Directory.CreateDirectory(thuMuc)
            Dim tep = IO.Path.Combine(thuMuc, TenFile(makcbs))
            doc.Save(tep)
            If kySo AndAlso Not KyXML(tep, msg) Then Return Nothing
            Return tep
        End Function

        ''' <summary>
        ''' Signs the file in place (enveloped XML signature in CHUKYDONVI) with the certificate of the USB token
        ''' (XmlConfigs.SerialToken) through PrivoRio.Signatures; False with msg when the signing refuses.
        ''' </summary>
        Public Shared Function KyXML(tep As String, ByRef msg As String) As Boolean
            Try
                Dim output As Byte() = Nothing
                Dim signer As New PrivoRio.Signatures.XmlSigner() With {.TagSaveResult = "CHUKYDONVI", .SigningTime = Date.Now.ToString("yyyy-MM-ddTHH:mm:ss")}
                Dim kq = New PrivoRio.Signatures.Xml(IO.File.ReadAllBytes(tep)).Sign(output, XmlConfigs.SerialToken, signer)
                If kq <> 0 OrElse output Is Nothing Then
                    msg = "SIGNING_RESULT " & kq
                    Return False
                End If
                IO.File.WriteAllBytes(tep, output)
                Return True
            Catch ex As Exception
                msg = If(ex.InnerException, ex).Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Cancels the export of patient makcb (schktruochuyxuatxml checks, sphuyxuatxml cancels) and deletes its files
        ''' from the folders; False with msg when the database refuses.
        ''' </summary>
        Public Shared Function XoaXML(makcb As String, thuMucs As IEnumerable(Of String), ByRef msg As String) As Boolean
            msg = ""
            Dim db = ModConnectData.duLieuLamViec_
            Dim tb = db.StoredToDatatable(ProcNames.schktruochuyxuatxml, msg, "makcb", SqlDbType.NVarChar, makcb)
            If Not String.IsNullOrEmpty(msg) OrElse tb Is Nothing Then Return False
            If Not db.StoredExec(ProcNames.sphuyxuatxml, msg, "makcb", SqlDbType.NVarChar, makcb) OrElse Not String.IsNullOrEmpty(msg) Then Return False
            For Each thuMuc In thuMucs.Where(Function(t) IO.Directory.Exists(t))
                For Each tep In IO.Directory.GetFiles(thuMuc, makcb & "*.xml")
                    IO.File.Delete(tep)
                Next
            Next
            Return True
        End Function
    End Class

End Namespace
