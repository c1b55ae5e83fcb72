Imports CommonComponents
Imports System.Xml.Linq

Namespace CommonPrint
    ''' <summary>.prt files: a template's rows (the prt tables, keyed by idmauin) as DataSet XML; and saved documents.</summary>
    Public Class PrtFileHelper
        ''' <summary>
        ''' The private constructor means the class is used only through its Shared members.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>The tables of a template, each filtered by idmauin.</summary>
        Public Shared ReadOnly PrtTables As String() = {"prtdmmauin", "prtthietlapcell", "prtthietlapkyso", "prtthietlapvantay", "prtthietlapvungin", "prtthietlapblock"}

        Public Shared Function GetPrtExportDataDb(db As CommonComponents.IDatabaseAccess, idMauIn As Integer, ByRef msg As String) As DataSet
            msg = ""
            ' The DataSet name becomes the root element of the written XML.
            Dim ds As New DataSet("PrtConfig")
            For Each t In PrtTables
                Dim tb = PrintHelper.BangTheoMauIn(db, t, idMauIn, msg)
                ' Any message from a table aborts the whole export, and the tables gathered so far
                ' are discarded. A table that comes back as Nothing with no message is just left
                ' out.
                If Not String.IsNullOrEmpty(msg) Then Return Nothing
                If tb Is Nothing Then Continue For
                ' The copy lets the table join this DataSet, since a DataTable can belong to only
                ' one DataSet. Renaming it to the prt table name is what lets import find it again
                ' by name.
                tb = tb.Copy() : tb.TableName = t
                ds.Tables.Add(tb)
            Next
            Return ds
        End Function
        Public Shared Function GetPrtExportData(idMauIn As Integer, ByRef msg As String) As DataSet
            Return GetPrtExportDataDb(PrintConfigs.DbHelper, idMauIn, msg)
        End Function

        Public Shared Sub ExportDb(db As CommonComponents.IDatabaseAccess, idMauIn As Integer, fileName As String, config As ExportPrtConfig, ByRef msg As String)
            Dim ds = GetPrtExportDataDb(db, idMauIn, msg)
            If ds Is Nothing Then Return
            ' The signature table is emptied only when a config is given with
            ' ExportSignatureConfig False. Its schema still goes into the file, and with no config
            ' every row is exported.
            If config IsNot Nothing AndAlso Not config.ExportSignatureConfig AndAlso ds.Tables.Contains("prtthietlapkyso") Then ds.Tables("prtthietlapkyso").Rows.Clear()
            ' WriteSchema stores column types with the data, so ReadXml with ReadSchema rebuilds
            ' the same typed columns on import.
            ds.WriteXml(fileName, XmlWriteMode.WriteSchema)
        End Sub
        Public Shared Sub Export(idMauIn As Integer, fileName As String, config As ExportPrtConfig, ByRef msg As String)
            ExportDb(PrintConfigs.DbHelper, idMauIn, fileName, config, msg)
        End Sub
        Public Shared Sub ExportDb(db As CommonComponents.IDatabaseAccess, idMauIn As Integer, fileName As String, ByRef msg As String)
            ExportDb(db, idMauIn, fileName, Nothing, msg)
        End Sub
        Public Shared Sub Export(idMauIn As Integer, fileName As String, ByRef msg As String)
            ExportDb(PrintConfigs.DbHelper, idMauIn, fileName, Nothing, msg)
        End Sub

        ''' <summary>Checks that ds holds a template (a prtdmmauin row); returns it or Nothing with msg.</summary>
        Public Shared Function BuildPrtCfgDataSetDb(db As CommonComponents.IDatabaseAccess, ds As DataSet, ByRef msg As String) As DataSet
            msg = ""
            ' A file counts as a template only if it has a prtdmmauin table with at least one row.
            ' The other tables may be missing.
            If ds Is Nothing OrElse Not ds.Tables.Contains("prtdmmauin") OrElse ds.Tables("prtdmmauin").Rows.Count = 0 Then msg = "File .prt không hợp lệ." : Return Nothing
            Return ds
        End Function
        Public Shared Function BuildPrtCfgDataSet(ds As DataSet, ByRef msg As String) As DataSet
            Return BuildPrtCfgDataSetDb(PrintConfigs.DbHelper, ds, msg)
        End Function
        Public Shared Function ImportPrtCfgDataSetDb(db As CommonComponents.IDatabaseAccess, fileName As String, ByRef msg As String) As DataSet
            Dim ds As New DataSet
            Try
                ' Any read failure, such as a missing file, bad XML or a schema mismatch, is
                ' reported with the same message. The exception itself is not kept.
                ds.ReadXml(fileName, XmlReadMode.ReadSchema)
            Catch ex As Exception
                msg = "File .prt không hợp lệ." : Return Nothing
            End Try
            Return BuildPrtCfgDataSetDb(db, ds, msg)
        End Function
        Public Shared Function ImportPrtCfgDataSet(fileName As String, ByRef msg As String) As DataSet
            Return ImportPrtCfgDataSetDb(PrintConfigs.DbHelper, fileName, msg)
        End Function

        ''' <summary>Adds the template of ds under a new idmauin (max + 1) with keymauin = keyMauIn when given.</summary>
        Public Shared Sub ImportDataSetDb(db As CommonComponents.IDatabaseAccess, ds As DataSet, keyMauIn As String, config As ImportPrtConfig, ByRef msg As String, ByRef idMauInOut As Integer)
            ds = BuildPrtCfgDataSetDb(db, ds, msg)
            If ds Is Nothing Then Return
            Dim cur = db.GetTableByName("prtdmmauin", msg)
            If Not String.IsNullOrEmpty(msg) Then Return
            ' The new id is one more than the largest idmauin across all templates in the
            ' database. With ids 3 and 7 it is 8, and with no rows it is 1.
            Dim newId = If(cur Is Nothing OrElse cur.Rows.Count = 0, 1, cur.AsEnumerable().Max(Function(r) CInt(r("idmauin"))) + 1)
            For Each t In PrtTables.Where(Function(x) ds.Tables.Contains(x))
                ' The always-false filter "1 = 0" gives an empty table that carries the target
                ' schema, so new rows can be built against it and saved.
                Dim target = db.GetTableByName(t, "1 = 0", msg)
                If Not String.IsNullOrEmpty(msg) Then Return
                For Each r As DataRow In ds.Tables(t).Rows
                    Dim nr = target.NewRow()
                    For Each c As DataColumn In ds.Tables(t).Columns
                        ' Columns are matched by name. File columns missing from the database are
                        ' dropped, and database columns missing from the file keep their defaults.
                        If target.Columns.Contains(c.ColumnName) Then nr(c.ColumnName) = r(c)
                    Next
                    ' Every imported row is re-pointed to the new template id, whatever idmauin it
                    ' had in the file.
                    nr("idmauin") = newId
                    If t = "prtdmmauin" AndAlso Not String.IsNullOrEmpty(keyMauIn) AndAlso target.Columns.Contains("keymauin") Then nr("keymauin") = keyMauIn
                    target.Rows.Add(nr)
                Next
                ' Each table is saved before the next is read. Any failure returns at once without
                ' setting idMauInOut.
                If Not db.UpdateTable(target, t, True, msg) Then Return
            Next
            idMauInOut = newId
        End Sub
        Public Shared Sub ImportDataSet(ds As DataSet, keyMauIn As String, ByRef msg As String)
            ' The literal 0 is passed ByRef, so the new id is discarded.
            ImportDataSetDb(PrintConfigs.DbHelper, ds, keyMauIn, Nothing, msg, 0)
        End Sub
        Public Shared Sub ImportDb(db As CommonComponents.IDatabaseAccess, fileName As String, keyMauIn As String, config As ImportPrtConfig, ByRef msg As String, ByRef idMauIn As Integer)
            Dim ds = ImportPrtCfgDataSetDb(db, fileName, msg)
            If ds IsNot Nothing Then ImportDataSetDb(db, ds, keyMauIn, config, msg, idMauIn)
        End Sub
        Public Shared Sub Import(fileName As String, keyMauIn As String, config As ImportPrtConfig, ByRef msg As String, ByRef idMauIn As Integer)
            ImportDb(PrintConfigs.DbHelper, fileName, keyMauIn, config, msg, idMauIn)
        End Sub
        Public Shared Sub ImportDb(db As CommonComponents.IDatabaseAccess, fileNames() As String, keyMauIn As String, config As ImportPrtConfig, ByRef msg As String, ByRef idMauIn() As Integer)
            Dim ids As New List(Of Integer)
            ' Each file is imported on its own and gets a fresh id, because the maximum is
            ' recomputed per call. The loop stops at the first message, so ids holds only the
            ' files imported before that.
            For Each f In fileNames
                Dim id = 0
                ImportDb(db, f, keyMauIn, config, msg, id)
                If Not String.IsNullOrEmpty(msg) Then Exit For
                ids.Add(id)
            Next
            idMauIn = ids.ToArray()
        End Sub
        Public Shared Sub Import(fileNames() As String, keyMauIn As String, config As ImportPrtConfig, ByRef msg As String, ByRef idMauIn() As Integer)
            ImportDb(PrintConfigs.DbHelper, fileNames, keyMauIn, config, msg, idMauIn)
        End Sub
        Public Shared Sub ImportDb(db As CommonComponents.IDatabaseAccess, fileName As String, keyMauIn As String, ByRef msg As String)
            ImportDb(db, fileName, keyMauIn, Nothing, msg, 0)
        End Sub
        Public Shared Sub Import(fileName As String, keyMauIn As String, ByRef msg As String)
            ImportDb(PrintConfigs.DbHelper, fileName, keyMauIn, Nothing, msg, 0)
        End Sub

        ''' <summary>Saves a document's pages, rows and cell texts/positions as XML (images are not kept).</summary>
        Public Shared Sub SaveDocument(doc As PrtDocument, path As String)
            Dim pi = doc.PaperInfo
            ' Margins are joined as "left;top;right;bottom" in invariant culture. Only PaperKind,
            ' Landscape, the custom size and the margins are stored; the derived sizes are
            ' recomputed on load.
            Dim x = New XElement("PrtDocument", New XAttribute("Name", doc.Name), New XAttribute("Text", doc.Text),
                New XAttribute("PaperKind", CInt(pi.PaperKind)), New XAttribute("Landscape", pi.Landscape), New XAttribute("W", pi.CustomPaperWidth), New XAttribute("H", pi.CustomPaperHeight),
                New XAttribute("M", String.Join(";", {pi.MarginLeft, pi.MarginTop, pi.MarginRight, pi.MarginBottom}.Select(Function(v) v.ToString(Globalization.CultureInfo.InvariantCulture)))),
                doc.Pages.Select(Function(p) New XElement("Page",
                    p.Rows.Select(Function(r) New XElement("Row", New XAttribute("Location", CInt(r.Location)),
                        r.Cells.Select(Function(c) New XElement("Cell", New XAttribute("Name", c.Name), New XAttribute("Type", CInt(c.CellType)),
                            New XAttribute("X", c.X), New XAttribute("Y", c.Y), New XAttribute("W", c.Width), New XAttribute("H", c.Height),
                            New XAttribute("Font", c.Font.Name & ";" & c.Font.Size.ToString(Globalization.CultureInfo.InvariantCulture) & ";" & CInt(c.Font.Style)), New XAttribute("Align", CInt(c.Alignment)), c.Text)))))))
            x.Save(path)
        End Sub

        Public Shared Function LoadDocument(path As String) As PrtDocument
            Dim inv = Globalization.CultureInfo.InvariantCulture
            Dim x = XElement.Load(path)
            ' The margins are read back in the order they were written. A file missing the M
            ' attribute fails here, because the attribute read yields Nothing.
            Dim m = x.@M.Split(";"c).Select(Function(s) Double.Parse(s, inv)).ToArray()
            ' FromFile marks the document as loaded from disk. Parsing uses the invariant culture
            ' to match how SaveDocument wrote the numbers.
            Dim doc As New PrtDocument With {.Name = x.@Name, .Text = x.@Text, .FromFile = True}
            doc.PaperInfo = New PrintPaperInfo With {.PaperKind = CType(CInt(x.@PaperKind), Printing.PaperKind), .Landscape = CBool(x.@Landscape), .CustomPaperWidth = Double.Parse(x.@W, inv), .CustomPaperHeight = Double.Parse(x.@H, inv),
                .Margin = New CommonComponents.ContentHelper.PageMargins(m(0), m(1), m(2), m(3))}
            ' PaperWidth, PaperHeight and the inner size are not in the file, so they are derived
            ' here from the kind, orientation and margins.
            doc.PaperInfo.CalculateData()
            For Each pe In x.<Page>
                Dim p = doc.AddPage()
                For Each re In pe.<Row>
                    Dim r As New PrtDocumentRow(CType(CInt(re.@Location), RowLocations))
                    For Each ce In re.<Cell>
                        Dim f = ce.@Font.Split(";"c)
                        ' Each cell is tied to the document directly. The page gets its Document
                        ' through PageList when AddPage inserts it.
                        r.Add(New PrtDocumentCell With {.Name = ce.@Name, .CellType = CType(CInt(ce.@Type), CellTypes), .X = Single.Parse(ce.@X, inv), .Y = Single.Parse(ce.@Y, inv), .Width = Single.Parse(ce.@W, inv), .Height = Single.Parse(ce.@H, inv),
                            .Font = New Font(f(0), Single.Parse(f(1), inv), CType(CInt(f(2)), FontStyle)), .Alignment = CType(CInt(ce.@Align), ContentAlignment), .Text = ce.Value, .Document = doc})
                    Next
                    ' Rows go straight into the body list, matching what SaveDocument wrote.
                    p.Rows.Add(r)
                Next
            Next
            Return doc
        End Function
    End Class
End Namespace
