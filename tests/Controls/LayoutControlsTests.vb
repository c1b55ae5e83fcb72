Imports System.ComponentModel
Imports Xunit
Imports LrSystemCore

<Collection("Controls")>
Public Class LayoutControlsTests

    ''' <summary>
    ''' Builds the shared three-row fee table used by most tests. The rows are not in makhoa order:
    ''' K2 comes first, then K1, then K2 again. That means any K1-before-K2 order seen in the grid
    ''' comes from the grouper's sort. AcceptChanges leaves every row Unchanged, so later GetChanges
    ''' and RowState checks see only what the code under test did.
    ''' </summary>
    Private Shared Function BangChiPhi() As DataTable
        Dim dt As New DataTable("chiphi")
        dt.Columns.Add("id", GetType(Integer)) : dt.Columns.Add("makhoa", GetType(String))
        dt.Columns.Add("ten", GetType(String)) : dt.Columns.Add("tien", GetType(Decimal)) : dt.Columns.Add("chon", GetType(Boolean))
        dt.Rows.Add(1, "K2", "Xét nghiệm máu", 50D, False)
        dt.Rows.Add(2, "K1", "Chụp phim", 100D, False)
        dt.Rows.Add(3, "K2", "Siêu âm", 70D, False)
        dt.AcceptChanges()
        Return dt
    End Function

    ''' <summary>A grid bound without being shown (its own BindingContext), with a text column per data column.</summary>
    Private Shared Function TaoLuoi(Optional grid As DataGridView = Nothing) As DataGridView
        ' Fills a passed-in grid or a new LrDataGridView. Giving it its own BindingContext lets
        ' DataSource binding produce rows without the grid ever being placed on a shown form.
        Dim g = If(grid, New LrDataGridView())
        g.BindingContext = New BindingContext()
        ' With AutoGenerateColumns off, only the columns declared below exist. With
        ' AllowUserToAddRows off, Rows.Count holds no trailing new row, so the counts asserted in
        ' the tests are exact.
        g.AutoGenerateColumns = False : g.AllowUserToAddRows = False
        For Each c In {"id", "makhoa", "ten", "tien"}
            ' Grid columns are named "dtc" plus the field name. Other tests refer to them by these
            ' names, for example "dtctien~sum", "dtcten" and LrCotBoQua.
            g.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "dtc" & c, .DataPropertyName = c})
        Next
        g.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "dtcchon", .DataPropertyName = "chon"})
        Return g
    End Function

    Private Shared Function TaoNhom(dt As DataTable, Optional groupOn As String = "makhoa") As GridGrouper
        ' Sorting on "makhoa, id" puts group K1 before K2 and orders rows by id inside each group.
        ' "dtctien~sum" asks for the header row to carry the sum of the tien column.
        Dim gr As New GridGrouper With {.DataGridView = TaoLuoi(), .Sort = "makhoa, id", .GroupHeaderContentColumns = "dtctien~sum"}
        gr.GroupOn = groupOn
        ' DataSource is set last, after the sort, header columns and GroupOn are in place. The
        ' tests then read grouped rows straight away.
        gr.DataSource = dt
        Return gr
    End Function

    <Fact>
    Public Sub GridGrouper_PutsAHeaderBeforeEachGroup_WithTheGroupSum()
        Dim dt = BangChiPhi()
        Dim gr = TaoNhom(dt)
        Assert.Same(dt, gr.GroupingSource)
        ' The grid should show 5 rows: 3 data rows plus one header for K1 and one for K2.
        Assert.Equal(5, gr.DataGridView.Rows.Count)
        Dim v = gr.DefaultView
        Assert.True(gr.IsGroupHeader(0)) : Assert.Equal("K1", v(0)("makhoa"))
        Assert.True(gr.IsContentRow(1)) : Assert.Equal(2, v(1)("id"))
        ' The K2 header at view index 2 carries the group sum 50 + 70 = 120 in its tien cell.
        Assert.True(gr.IsGroupHeader(2)) : Assert.Equal(120D, v(2)("tien"))
        Assert.Equal({1, 3}, {v(3)("id"), v(4)("id")})
        ' IsGroupHeader and IsContentRow accept a grid index, a DataGridViewRow or a DataRow; all
        ' of these refer to the same positions.
        Assert.True(gr.IsGroupHeader(gr.DataGridView.Rows(2))) : Assert.False(gr.IsContentRow(v(2).Row))
        Assert.Equal(2, gr.Groups.Count) : Assert.Equal(3, gr.SourceRowCount) : Assert.True(gr.IsGrouped)
        ' Grid row 4 is the content row with id 3. Its group is K2, whose first content row in id
        ' order is id 1.
        Assert.Equal(1, CInt(gr.GetGroupByGridRow(4, False).FirstContentRow("id")))
        ' Header rows are no changes of the caller's table: nothing to save.
        Assert.Null(dt.GetChanges())
        ' The grouper adds its marker columns (named in ColGrNames) to the caller's table. The
        ' three original rows are expected to carry GroupType 2, with the header and new-row flags
        ' cleared.
        Assert.Equal(3, dt.Select(ColGrNames.IsGroupHeader & " = 0 AND " & ColGrNames.IsNewRow & " = 0 AND " & ColGrNames.GroupType & " = 2").Length)
        Assert.Equal(1, dt.Select(ColGrNames.IsGroupHeader & " = 1 AND makhoa = 'K2'").Length)
    End Sub

    <Fact>
    Public Sub GridGrouper_KeyedTable_TakesHeadersWithoutBreakingItsKey()
        Dim dt = BangChiPhi()
        ' A primary key on id and a NOT NULL ten mean header rows must fill both columns with
        ' values that cannot collide with real rows.
        dt.PrimaryKey = {dt.Columns("id")} : dt.Columns("ten").AllowDBNull = False
        Dim gr = TaoNhom(dt)
        Assert.Equal(2, gr.Groups.Count)
        ' Header rows get an id below -1000000 and a non-empty ten, so they pass the key and null
        ' constraints.
        Assert.True(dt.Select(ColGrNames.IsGroupHeader & " = 1").All(Function(r) CInt(r("id")) < -1000000 AndAlso r("ten").ToString() <> ""))
        gr.UpdateContent()
        ' Regrouping replaces the headers rather than adding more: 3 data rows plus 2 headers is
        ' still 5.
        Assert.Equal(5, dt.Rows.Count)
    End Sub

    <Fact>
    Public Sub GridGrouper_UpdateContent_RegroupsAddedRows_AndAsksTheHeaderText()
        Dim dt = BangChiPhi()
        Dim gr = TaoNhom(dt)
        ' GroupDisplayedTextNeeded lets the caller set each header's Text. Here it is built from
        ' the group's makhoa and its ChildRows count.
        AddHandler gr.GroupDisplayedTextNeeded, Sub(s, e) e.Text = "Khoa " & e.GridGroup.FirstContentRow("makhoa").ToString() & " (" & e.GridGroup.ChildRows.Count & ")"
        dt.Rows.Add(4, "K3", "Nội soi", 10D, False)
        ' A row added to the table after binding appears only after UpdateContent. The new K3 row
        ' then forms a third group.
        gr.UpdateContent()
        Assert.Equal(3, gr.Groups.Count)
        Assert.Equal(2, gr.DefaultView.Cast(Of DataRowView).Count(Function(r) gr.IsGroupHeader(r.Row) AndAlso r("makhoa").ToString() <> "K3"))
        ' K2 holds ids 1 and 3, so the handler's text is "Khoa K2 (2)".
        Assert.Equal("Khoa K2 (2)", gr.GetGroupByRow(dt.Select("id = 3")(0), False).Text)
        ' Regrouping leaves the caller's added row in its Added state, so it is still pending for
        ' a save.
        Assert.Equal(DataRowState.Added, dt.Select("id = 4")(0).RowState)
        ' Clearing GroupOn removes all headers. The grid shows just the 4 data rows, including the
        ' added id 4.
        gr.GroupOn = ""
        Assert.False(gr.IsGrouped) : Assert.Equal(4, gr.DataGridView.Rows.Count)
    End Sub

    <Fact>
    Public Sub GridGrouper_TwoLevels_AndCollapsingHidesTheGroupRows()
        Dim dt = BangChiPhi()
        ' A second "Siêu âm" row in K2 gives the second level (ten) a group with two rows.
        dt.Rows.Add(4, "K2", "Siêu âm", 70D, False)
        Dim gr = TaoNhom(dt, "makhoa, ten")
        ' With True the outermost group (makhoa, level 0) is returned; with False the innermost
        ' group (ten, level 1) is returned.
        Dim k2 = gr.GetGroupByRow(dt.Select("id = 3")(0), True)
        Assert.Equal(0, k2.GroupLevel)
        Assert.Equal(1, gr.GetGroupByRow(dt.Select("id = 3")(0), False).GroupLevel)
        ' The level-0 K2 group is expected to report 3 child rows, matching its content ids 1, 3
        ' and 4.
        Assert.Equal(3, k2.ChildRows.Count)
        Dim collapsed As Boolean? = Nothing
        AddHandler gr.CollapsedStateChanged, Sub(s, e) collapsed = e.IsCollapsed
        ' The row count taken before collapsing is compared after expanding, to show that collapse
        ' and expand round-trip.
        Dim truoc = gr.DataGridView.Rows.Count
        ' Setting IsCollapsed raises CollapsedStateChanged and removes the group's content rows
        ' from DefaultView.
        k2.IsCollapsed = True
        Assert.True(collapsed)
        Assert.False(gr.DefaultView.Cast(Of DataRowView).Any(Function(r) gr.IsContentRow(r.Row) AndAlso r("makhoa").ToString() = "K2"))
        k2.IsCollapsed = False
        Assert.Equal(truoc, gr.DataGridView.Rows.Count)
    End Sub

    <Fact>
    Public Sub GridGrouper_RowFilter_KeepsHeadersOfGroupsWithRowsOnly()
        Dim dt = BangChiPhi()
        ' A filter already set on the table's DefaultView is taken over as the grouper's
        ' RowFilter.
        dt.DefaultView.RowFilter = "id <> 2"
        Dim gr = TaoNhom(dt)
        Assert.Equal("id <> 2", gr.RowFilter)
        ' The filter removes id 2, the only K1 row, so the K1 header is hidden too. That leaves
        ' the K2 header and rows 1 and 3.
        Assert.Equal({"K2", "K2", "K2"}, gr.DefaultView.Cast(Of DataRowView).Select(Function(r) r("makhoa").ToString()).ToArray())
        gr.HideGroupHeaderOnFiltering = False : gr.RowFilter = "id = 2"
        ' With header hiding off and only id 2 left, the grid is expected to show three rows.
        ' There are only two groups and one matching row, so the count includes the header of the
        ' now-empty K2 group.
        Assert.Equal(3, gr.DataGridView.Rows.Count)
    End Sub

    <Fact>
    Public Sub GridGrouper_TypingInAGroupsEmptyRow_AddsARowToThatGroup()
        Dim dt = BangChiPhi()
        ' AllowUserToAddRows on the grouper gives each group its own empty new row after its
        ' content rows.
        Dim gr As New GridGrouper With {.DataGridView = TaoLuoi(), .Sort = "makhoa, id", .AllowUserToAddRows = True, .GroupOn = "makhoa"}
        ' The grid is placed on a shown form so that it is created and BeginEdit can start a real
        ' edit.
        Dim f As New Form : f.Controls.Add(gr.DataGridView) : f.Show()
        gr.DataSource = dt
        Dim nhom As String = Nothing
        AddHandler gr.UserAddedRow, Sub(s, e) nhom = gr.GetGroupByGridRow(e.Row.Index, False).FirstContentRow("makhoa").ToString()
        ' Grid row 0 is the K1 header, row 1 is id 2, and row 2 is K1's empty new row.
        Assert.True(gr.IsNewRow(2)) : Assert.False(gr.IsContentRow(2))
        gr.DataGridView.CurrentCell = gr.DataGridView("dtcten", 2)
        ' Starting an edit in a group's new row raises UserAddedRow. It also adds a real table row
        ' with the group's makhoa filled in and id left null.
        gr.DataGridView.BeginEdit(True)
        Assert.Equal("K1", nhom)
        Dim moi = dt.Select("id IS NULL AND " & ColGrNames.IsGroupHeader & " = 0 AND " & ColGrNames.IsNewRow & " = 0")
        Assert.Single(moi) : Assert.Equal("K1", moi(0)("makhoa")) : Assert.Equal(DataRowState.Added, moi(0).RowState)
        ' The edited row becomes content, and a fresh new row moves down to index 3.
        Assert.True(gr.IsContentRow(2)) : Assert.True(gr.IsNewRow(3))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub GridMultiCheckProvider_CheckAll_TicksOnlyRowsItMay_InOneBatch()
        Dim dt = BangChiPhi()
        Dim gr = TaoNhom(dt)
        Dim col = DirectCast(gr.DataGridView.Columns("dtcchon"), DataGridViewCheckBoxColumn)
        Dim p As New GridMultiCheckProvider With {.EnabledByReadOnly = False}
        ' The third argument enables the column in the grouped test and is left out in the
        ' ungrouped test below.
        p.SetMultiCheckEnabled(col, True, True)
        Dim log As New List(Of String)
        ' RowCanCheckNeeded limits checking to content rows, so header rows are left unticked.
        AddHandler p.RowCanCheckNeeded, Sub(s, e) e.Actived = gr.IsContentRow(e.DataRow)
        AddHandler p.CheckProcessBegining, Sub(s, e) log.Add("begin")
        AddHandler p.RowCheckChanged, Sub(s, e) log.Add(e.DataRow("id").ToString())
        AddHandler p.CheckProcessEnd, Sub(s, e) log.Add("end")
        AddHandler p.CheckStateChanged, Sub(s, c) log.Add("state")
        p.CheckAll(col, True)
        ' Per-row events follow view order: id 2 (K1), then ids 1 and 3 (K2). They are wrapped by
        ' one begin/end pair, followed by a single state change.
        Assert.Equal({"begin", "2", "1", "3", "end", "state"}, log.ToArray())
        ' Every row with id > 0 ends up ticked exactly when it is a content row.
        Assert.True(dt.Select("id > 0").All(Function(r) CBool(r("chon")) = gr.IsContentRow(r)))
        Assert.Equal(CheckState.Checked, p.GetCheckState(col))
    End Sub

    <Fact>
    Public Sub GridMultiCheckProvider_CancelledRowOrBatch_KeepsTheRows()
        Dim dt = BangChiPhi()
        Dim g = TaoLuoi() : g.DataSource = dt
        Dim col = DirectCast(g.Columns("dtcchon"), DataGridViewCheckBoxColumn)
        Dim p As New GridMultiCheckProvider With {.EnabledByReadOnly = False}
        p.SetMultiCheckEnabled(col, True)
        ' Cancelling RowCheckChanging for id 2 skips only that row. Two ticked rows and one
        ' unticked row give the column an Indeterminate state.
        AddHandler p.RowCheckChanging, Sub(s, e) e.Cancel = CInt(e.DataRow("id")) = 2
        p.CheckAll(col, True)
        Assert.Equal(CheckState.Indeterminate, p.GetCheckState(col))
        Assert.False(CBool(dt.Select("id = 2")(0)("chon")))
        Dim huy = True
        ' Cancelling CheckProcessBegining stops the whole batch, so id 1 stays ticked.
        AddHandler p.CheckProcessBegining, Sub(s, e) e.Cancel = huy
        p.CheckAll(col, False)
        Assert.True(CBool(dt.Select("id = 1")(0)("chon")))
        huy = False
        ' With EnabledByReadOnly on and the grid ReadOnly, CheckAll leaves every row as it was.
        g.ReadOnly = True : p.EnabledByReadOnly = True
        p.CheckAll(col, False)
        Assert.True(CBool(dt.Select("id = 1")(0)("chon")))
    End Sub

    <Fact>
    Public Sub GridSearch_FiltersTheGridByTargetColumns_AndRestoresItsFilter()
        Dim dt = BangChiPhi()
        ' The table's own filter limits the grid to ids 1 and 2 before any search.
        dt.DefaultView.RowFilter = "id < 3"
        Dim g = TaoLuoi() : g.DataSource = dt
        Dim s As New GridSearch With {.DataGridView = g, .TargetColumns = "ten, makhoa", .SetGridCurrentCell = False}
        Dim ketThuc = 0
        AddHandler s.SearchingEnd, Sub(o, e) ketThuc += 1
        ' Setting Text runs the search and raises SearchingEnd once. "máu k2" matches id 1 through
        ' the ten and makhoa columns, within the existing id < 3 filter.
        s.Text = "máu k2"
        Assert.Equal(1, g.Rows.Count) : Assert.Equal(1, g.Rows(0).Cells("dtcid").Value)
        Assert.Equal(1, ketThuc)
        ' "siêu" matches only id 3, which the base filter id < 3 excludes, so no rows remain.
        s.Text = "siêu"
        Assert.Equal(0, g.Rows.Count)
        ' An empty search restores the table's original RowFilter.
        s.Text = ""
        Assert.Equal("id < 3", dt.DefaultView.RowFilter) : Assert.Equal(2, g.Rows.Count)
        ' With EnabledSearching off, changing Text does not filter.
        s.EnabledSearching = False : s.Text = "phim"
        Assert.Equal(2, g.Rows.Count)
    End Sub

    <Fact>
    Public Sub SearchManager_AllTermsAnyTermsAndPhrase()
        Dim dt = BangChiPhi()
        Dim m As New SearchManager With {.DataSource = dt, .TargetSearchColumns = "ten, makhoa", .ResultMatchOptions = SearchManager.SearchMatchOptions.AllTerms}
        ' With AllTerms, a row must match every term in some target column. "âm" and "k2" are both
        ' found only in row 3.
        Assert.Equal({3}, m.DoSearching("âm k2").Select(Function(r) CInt(r("id"))).ToArray())
        m.ResultMatchOptions = SearchManager.SearchMatchOptions.AnyTerms
        ' With AnyTerms, one term is enough: "máu" matches row 1 and "phim" matches row 2.
        Assert.Equal({1, 2}, m.DoSearching("máu phim").Select(Function(r) CInt(r("id"))).ToArray())
        m.ResultMatchOptions = SearchManager.SearchMatchOptions.ExactPhrase
        ' ExactPhrase needs "máu phim" as one run of text, and no row has it.
        Assert.Empty(m.DoSearching("máu phim"))
        ' The upper-case "CHỤP" still finds "Chụp phim", so this static filter ignores case.
        Assert.Single(SearchManager.DoFilterExtenal(dt, "CHỤP", "ten"))
    End Sub

    <Fact>
    Public Sub SplitButtons_PopupEventsCanCancel()
        Dim b As New ExPanelSplitButton
        b.ExPanel.Size = New Size(100, 60)
        Dim mo = 0, huyDong = True
        ' Cancelling PopupOpening keeps the popup hidden, and PopupOpened is not raised.
        AddHandler b.PopupOpening, Sub(s, e) e.Cancel = True
        AddHandler b.PopupOpened, Sub(s, e) mo += 1
        AddHandler b.PopupClosing, Sub(s, e) e.Cancel = huyDong
        b.ShowPopup()
        Assert.False(b.IsPopupVisible) : Assert.Equal(0, mo)
        ' With PopupAutoClose off, the popup stays open, and only an explicit HidePopup that
        ' PopupClosing does not cancel hides it.
        Dim b2 As New ExPanelSplitButton With {.PopupAutoClose = False}
        AddHandler b2.PopupClosing, Sub(s, e) e.Cancel = huyDong
        b2.ShowPopup()
        ' While shown, the ExPanel is reparented into the popup.
        Assert.True(b2.IsPopupVisible) : Assert.Same(b2.Popup, b2.ExPanel.Parent)
        b2.HidePopup() : Assert.True(b2.IsPopupVisible)
        huyDong = False : b2.HidePopup() : Assert.False(b2.IsPopupVisible)
        b2.Dispose()
    End Sub

    <Fact>
    Public Sub LrDataGridView_EnterSkipsLrCotBoQua_AndNumbersRows()
        Dim f As New Form
        Dim g = DirectCast(TaoLuoi(), LrDataGridView)
        g.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "dtcstt"})
        ' LrTenCotSTT names the row-number column. LrCotBoQua lists columns, separated by
        ' semicolons, that Enter navigation skips.
        g.LrTenCotSTT = "dtcstt" : g.LrCotBoQua = "dtcmakhoa;dtcten"
        f.Controls.Add(g)
        g.DataSource = BangChiPhi()
        ' Each data row gets its 1-based number in the row-number column.
        Assert.Equal({1, 2, 3}, g.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("dtcstt").Value)).ToArray())
        g.CurrentCell = g(g.Columns("dtcid").Index, 0)
        ' From dtcid, the next cell skips dtcmakhoa and dtcten and lands on dtctien.
        Assert.True(g.DiChuyenOTiep()) : Assert.Equal("dtctien", g.Columns(g.CurrentCell.ColumnIndex).Name)
        g.CurrentCell = g(g.Columns("dtcstt").Index, 0)
        ' dtcstt was added last, so moving on from it wraps to the next row's first column, dtcid.
        Assert.True(g.DiChuyenOTiep()) : Assert.Equal(1, g.CurrentCell.RowIndex) : Assert.Equal("dtcid", g.Columns(g.CurrentCell.ColumnIndex).Name)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub LrDataGridView_GiaTriMacDinh_FillsNotNullColumns()
        Dim dt As New DataTable()
        dt.Columns.Add("ten", GetType(String)).AllowDBNull = False
        dt.Columns.Add("soluong", GetType(Decimal)).AllowDBNull = False
        dt.Columns.Add("ghichu", GetType(String))
        ' Gives defaults to NOT NULL columns so a new row can be added without filling them.
        ' Nullable columns keep DBNull.
        Call New LrDataGridView().GiaTriMacDinh(dt, "thutuphieudieutri")
        Dim r = dt.NewRow() : dt.Rows.Add(r)
        ' The string column gets "" and the decimal column gets 0. The nullable ghichu stays
        ' DBNull.
        Assert.Equal("", r("ten")) : Assert.Equal(0D, r("soluong")) : Assert.True(IsDBNull(r("ghichu")))
    End Sub

    <Fact>
    Public Sub GridColsBack_SavesReadsAndResetsColumnLayout()
        Dim g = TaoLuoi(New DataGridView With {.Name = "dtgTest"})
        ' A fresh CfgSection name per run keeps saved layouts from other runs out of this test.
        Dim b As New CommonComponents.GridColsBack(g, CommonComponents.GridColsBack.ColBackOptions.Read_Save_Backup_Save) With {.CfgSection = "Tests_GridColsBack_" & Guid.NewGuid().ToString("N")}
        g.Columns("dtcten").Width = 80
        ' The width of 80 is kept as the backup that ResetColumns returns to.
        b.BackupColumns()
        g.Columns("dtcten").Width = 150 : g.Columns("dtcid").Visible = False
        b.SaveColumns()
        g.Columns("dtcten").Width = 60 : g.Columns("dtcid").Visible = True
        ' ReadColumns restores the saved width of 150 and the hidden state, overriding the changes
        ' made after saving.
        b.ReadColumns()
        Assert.Equal(150, g.Columns("dtcten").Width) : Assert.False(g.Columns("dtcid").Visible)
        b.ResetColumns()
        Assert.Equal(80, g.Columns("dtcten").Width) : Assert.True(g.Columns("dtcid").Visible)
        ' Removes the section this test wrote to the VB application settings store.
        Interaction.DeleteSetting(CommonComponents.GridColsBackHelpers.AppName, b.CfgSection)
    End Sub

    <Fact>
    Public Sub TextStyleBox_ParsesLinesAndStyles()
        Dim box As New CommonComponents.ContentHelper.TextStyleBox With {.Alignment = ContentAlignment.MiddleCenter}
        ' <br/> splits the text into two lines. The tags give bold, subscript and coloured
        ' elements, and &amp; is decoded to &.
        box.ParseHtmlText("Ký <b>tên</b><br/>H<sub>2</sub>O &amp; <font color=""red"">đỏ</font>")
        Assert.Equal(2, box.LineCount)
        Assert.Equal(2, box(0).ElementCount) : Assert.True(box(0)(1).Font.Bold)
        Assert.Equal(CommonComponents.ContentHelper.TextLineAlignment.Center, box(1).GetLineAligment())
        Assert.True(box(1)(1).Subscript) : Assert.Equal("O & ", box(1)(2).Text)
        Assert.Equal(Color.Red.ToArgb(), box(1)(3).ForeColor.ToArgb())
        ' Millimetre-to-pixel and back should return 10 to within three decimal places.
        Assert.Equal(10.0F, CommonComponents.ContentHelper.ContentUlt.PixelToMilimet(CommonComponents.ContentHelper.ContentUlt.MilimetToPixel(10)), 3)
    End Sub

    <Fact>
    Public Sub WTanChon_TicksDsma_AndReturnsTheTickedCodes()
        Dim dt As New DataTable()
        dt.Columns.Add("madoituong", GetType(Integer)) : dt.Columns.Add("tendoituong", GetType(String))
        dt.Rows.Add(1, "BHYT") : dt.Rows.Add(2, "Viện phí") : dt.Rows.Add(3, "Miễn phí")
        ' dsma lists the codes to tick, comma-separated and in any order.
        Dim w As New WTanChon With {.dtChon = dt, .svaluem = "madoituong", .sdisplaym = "tendoituong", .dsma = "3,1"}
        w.NapDanhSach()
        ' ChonDuoc returns the ticked codes in list order, joined with ", ".
        Assert.Equal("1, 3", w.ChonDuoc())
        w.dsma = "" : w.NapDanhSach()
        Assert.Equal("", w.ChonDuoc())
        w.Dispose()
    End Sub

    <Fact>
    Public Sub MultiView_ShowsOnlyTheSelectedPage()
        Dim f As New Form, v As New CommonComponents.MultiView
        Dim p1 As New MultiPanePage, p2 As New MultiPanePage
        v.Controls.Add(p1) : v.Controls.Add(p2) : f.Controls.Add(v)
        Dim doi = 0
        AddHandler v.SelectedPageChanged, Sub(s, e) doi += 1
        ' Selecting a page shows it and hides the others, raising SelectedPageChanged once per
        ' change.
        v.SelectedPage = p2 : f.Show()
        Assert.False(p1.Visible) : Assert.True(p2.Visible) : Assert.Equal(1, doi)
        v.SelectedPage = p1
        Assert.True(p1.Visible) : Assert.False(p2.Visible) : Assert.Equal(2, doi)
        f.Dispose()
    End Sub
End Class
