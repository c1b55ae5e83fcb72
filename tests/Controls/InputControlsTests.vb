Imports Xunit
Imports LrSystemCore

''' <summary>
''' Puts the class in the xUnit collection "Controls", so its tests run one after another rather
''' than in parallel with other tests of that collection; many of them create and show WinForms
''' forms.
''' </summary>
<Collection("Controls")>
Public Class InputControlsTests

    ''' <summary>
    ''' Returns a new three-row table on each call (makk 1 to 3, with a code in ma and a name in
    ''' tenkk), so no test sees rows changed by another; every builder below binds to it.
    ''' </summary>
    Private Shared Function BangKhoa() As DataTable
        Dim dt As New DataTable()
        dt.Columns.Add("makk", GetType(Integer)) : dt.Columns.Add("ma", GetType(String)) : dt.Columns.Add("tenkk", GetType(String))
        dt.Rows.Add(1, "NOI", "Khoa Nội tổng hợp")
        dt.Rows.Add(2, "NGO", "Khoa Ngoại chấn thương")
        dt.Rows.Add(3, "NHI", "Khoa Nhi")
        Return dt
    End Function

    Private Shared Function TaoMultiSelect(Optional macDinhTatCa As Boolean = False) As CommonComponents.MultiSelect
        ' DefaultSelectAll is set before DataSource is assigned, so it is already in effect when
        ' the rows arrive; the all-checked start in the second test depends on that order.
        Dim m As New CommonComponents.MultiSelect With {.ValueMember = "makk", .DisplayMember = "tenkk", .DefaultSelectAll = macDinhTatCa}
        m.DataSource = BangKhoa()
        Return m
    End Function

    <Fact>
    Public Sub MultiSelect_SelectedString_JoinsCheckedValues_ForSomeAllNone()
        Dim m = TaoMultiSelect()
        Assert.Equal("", m.SelectedString)
        Assert.True(m.IsUnSelectedAll) : Assert.False(m.IsIntermediateSelect) : Assert.False(m.IsSelectedAll)

        ' The test expects neither the order nor the blank of the input to be kept: "3, 1" reads
        ' back as "1,3", in the table's row order, and SelectedValue holds the same two makk
        ' values.
        m.SelectedString = "3, 1"
        Assert.Equal("1,3", m.SelectedString)
        Assert.True(m.IsIntermediateSelect) : Assert.False(m.IsSelectedAll) : Assert.False(m.IsUnSelectedAll)
        Assert.Equal(New Object() {1, 3}, m.SelectedValue)

        m.SelectAll()
        Assert.Equal("1,2,3", m.SelectedString)
        Assert.True(m.IsSelectedAll) : Assert.False(m.IsIntermediateSelect)
    End Sub

    <Fact>
    Public Sub MultiSelect_NewSource_StartsAllCheckedOnlyWithDefaultSelectAll_AndRaisesChange()
        Dim m = TaoMultiSelect(True)
        Assert.True(m.IsSelectedAll)
        ' The handler is attached after the control is built, so the initial select-all is not
        ' counted; only clearing with "" must raise exactly one change.
        Dim lan As Integer = 0
        AddHandler m.SelectedValueChanged, Sub(s, e) lan += 1
        m.SelectedString = ""
        Assert.True(m.IsUnSelectedAll)
        Assert.Equal(1, lan)
        Assert.Equal("Không chọn", m.Text)
    End Sub

    <Fact>
    Public Sub MultiSelect_SingleChoice_KeepsOnlyTheLastChecked()
        Dim m = TaoMultiSelect()
        m.MultiSelect = False
        ' With MultiSelect False, checking row 0 and then row 2 must leave only row 2 checked, so
        ' the string is its makk, "3".
        m.SetChecked(m.View(0).Row, True)
        m.SetChecked(m.View(2).Row, True)
        Assert.Equal("3", m.SelectedString)
    End Sub

    <Fact>
    Public Sub MultiSelect_ClickOpensTheCheckList_AndAGridCheckSelects()
        Using f As New Form With {.ShowInTaskbar = False}
            Dim m = TaoMultiSelect()
            Dim mo As Boolean
            AddHandler m.PopupOpened, Sub(s, e) mo = True
            ' The control must sit on a shown form, with messages pumped, before PerformClick can
            ' open its popup and raise PopupOpened.
            f.Controls.Add(m) : f.Show() : Application.DoEvents()
            m.PerformClick()
            Application.DoEvents()
            Assert.True(mo)
            ' The check grid is reached by invoking the non-public instance method Luoi declared
            ' on LrSystemCore.MultiSelect.
            Dim g = CType(GetType(LrSystemCore.MultiSelect).GetMethod("Luoi", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, Nothing), DataGridView)
            Assert.Equal(3, g.Rows.Count)
            ' Ticking the first cell of the grid's second row must select makk 2 and show that
            ' row's name as the text.
            g.Rows(1).Cells(0).Value = True
            Assert.Equal("2", m.SelectedString)
            Assert.Equal("Khoa Ngoại chấn thương", m.Text)
            f.Close()
        End Using
    End Sub

    <Theory>
    <InlineData("31/02/2024")>
    <InlineData("45/13/2024")>
    <InlineData("abc")>
    Public Sub NgayGio_HopLe_RefusesABadDate(ngay As String)
        ' Each case must fail HopLe and leave Value at Date.MinValue: day 31 in February, month
        ' 13, and text that is no date at all.
        Dim u As New uc_NgayGio With {.LrKieuNhap = KieuNhapNgay.Ngay}
        u.Text = ngay
        Assert.False(u.HopLe(False))
        Assert.Equal(Date.MinValue, u.Value)
    End Sub

    <Fact>
    Public Sub NgayGio_ReadsDateAndTime_AndEmptyIsValidUnlessRequired()
        Dim u As New uc_NgayGio()
        ' Day comes first: "05/03/2024 08:30" must read as 5 March 2024 at 08:30, and LrNgay and
        ' LrGio give back the two parts.
        u.Text = "05/03/2024 08:30"
        Assert.True(u.HopLe(False))
        Assert.Equal(New Date(2024, 3, 5, 8, 30, 0), u.Value)
        Assert.Equal("08:30", u.LrGio) : Assert.Equal("05/03/2024", u.LrNgay)

        ' Date.MinValue counts as empty; empty passes HopLe until LrBatBuoc is set.
        u.Value = Date.MinValue
        Assert.True(u.HopLe(False))
        u.LrBatBuoc = True
        Assert.False(u.HopLe(False))

        ' When only a date is typed, the time is taken from LrGioMacDinh, giving 5 March 2024 at
        ' 23:59.
        u.LrGioMacDinh = "23:59"
        u.Text = "05/03/2024"
        Assert.Equal(New Date(2024, 3, 5, 23, 59, 0), u.Value)
    End Sub

    <Fact>
    Public Sub NgayGio_ValueChanged_RaisedOncePerChange()
        Dim u As New uc_NgayGio()
        Dim lan As Integer = 0
        AddHandler u.ValueChanged, Sub(s, e) lan += 1
        u.Value = New Date(2024, 1, 2, 3, 4, 0)
        ' Assigning the same value a second time must not raise ValueChanged again, so the count
        ' stays at 1.
        u.Value = New Date(2024, 1, 2, 3, 4, 0)
        Assert.Equal(1, lan)
    End Sub

    Private Shared Function TaoCombo() As CommonComponents.ExTextComboBox
        ' CodeMember names the ma column, so typed text can match a code as well as a name.
        Dim c As New CommonComponents.ExTextComboBox With {.ValueMember = "makk", .DisplayMember = "tenkk", .CodeMember = "ma"}
        c.DataSource = BangKhoa()
        Return c
    End Function

    ''' <summary>
    ''' The cases cover an exact code, a lower-case code, a name typed without diacritics, a word
    ''' with diacritics, and two words given in an order different from the name's.
    ''' </summary>
    <Theory>
    <InlineData("NHI", 3)>
    <InlineData("ngo", 2)>
    <InlineData("tong hop", 1)>
    <InlineData("chấn", 2)>
    <InlineData("chan khoa", 2)>
    Public Sub ExTextComboBox_SelectsTheRowOfTheTypedText(text As String, makk As Integer)
        Dim c = TaoCombo()
        Assert.True(c.SelectByText(text))
        Assert.Equal(makk, c.SelectedValue)
        Assert.Equal(c.SelectedRow("tenkk"), c.Text)
    End Sub

    <Fact>
    Public Sub ExTextComboBox_NoMatch_ClearsOrKeepsFormerChoiceInDropDownList()
        Dim c = TaoCombo()
        c.SelectedValue = 2
        Assert.Equal("Khoa Ngoại chấn thương", c.Text)
        ' In the default style a failed match returns False and clears the value.
        Assert.False(c.SelectByText("xyz"))
        Assert.Null(c.SelectedValue)

        ' In DropDownList style the same failed match returns True and keeps makk 2 with its name.
        c.DropDownStyle = LrSystemCore.ExTextComboBox.DropDownStyles.DropDownList
        c.SelectedValue = 2
        Assert.True(c.SelectByText("xyz"))
        Assert.Equal(2, c.SelectedValue)
        Assert.Equal("Khoa Ngoại chấn thương", c.Text)
    End Sub

    <Fact>
    Public Sub ExTextComboBox_SelectFirstValue_RowFilter_AndChangeEvent()
        Dim c = TaoCombo()
        Dim lan As Integer = 0
        AddHandler c.SelectedValueChanged, Sub(s, e) lan += 1
        ' The filter hides makk 1, so SelectFirstValue lands on makk 2 and raises one change.
        c.RowFilter = "makk > 1"
        c.SelectFirstValue()
        Assert.Equal(2, c.SelectedValue)
        Assert.Equal(1, lan)
        ' A value whose row is filtered out leaves no selected row and an empty text.
        c.SelectedValue = 1  ' filtered out
        Assert.Null(c.SelectedRow)
        Assert.Equal("", c.Text)
    End Sub

    <Fact>
    Public Sub ExTextComboBox_DropDown_ArrowAndEnterSelect()
        Using f As New Form With {.ShowInTaskbar = False}
            Dim c = TaoCombo()
            f.Controls.Add(c)
            f.Show()
            ' The combo must be on a shown form for the drop-down to open; all three names contain
            ' "khoa", so every row is listed.
            c.ShowDropDown("khoa")
            Assert.True(c.DroppedDown)
            ' OnKeyDown is protected on Control, so it is invoked through reflection to feed the
            ' keys; one Down and then Enter must close the list with makk 2 chosen.
            Dim phim = GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            phim.Invoke(c, {New KeyEventArgs(Keys.Down)})
            phim.Invoke(c, {New KeyEventArgs(Keys.Enter)})
            Assert.False(c.DroppedDown)
            Assert.Equal(2, c.SelectedValue)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ExTextComboBox_Items_SelectByIndex()
        ' With no DataSource the items themselves are matched: "ba" finds "Ba" at index 2
        ' regardless of case.
        Dim c As New LrSystemCore.ExTextComboBox()
        c.Items.AddRange(New Object() {"Một", "Hai", "Ba"})
        c.SelectedIndex = 1
        Assert.Equal("Hai", c.Text)
        Assert.True(c.SelectByText("ba"))
        Assert.Equal(2, c.SelectedIndex)
    End Sub

    Private Shared Function TaoLrTextBox() As LrTextBox
        ' LrCotTimKiem lists both ma and tenkk as columns to match typed text against;
        ' LrTuDongLaynguon is set False before LrDuLieu is given the table.
        Dim t As New LrTextBox With {.LrCotGiaTri = "makk", .LrCotHienThi = "tenkk", .LrCotTimKiem = "ma,tenkk", .LrTuDongLaynguon = False}
        t.LrDuLieu = BangKhoa()
        Return t
    End Function

    <Fact>
    Public Sub LrTextBox_LrGiaTri_PicksTheRow_AndTypedCodeChooses()
        Dim t = TaoLrTextBox()
        Dim bao As LrTextBoxValueChangedEventArgs = Nothing
        AddHandler t.ValueChanged, Sub(s, e) bao = e
        ' Setting the value must fill Text with tenkk, put makk in Tag and raise ValueChanged with
        ' the same row object as LrBanGhi.
        t.LrGiaTri = 3
        Assert.Equal("Khoa Nhi", t.Text)
        Assert.Equal(3, t.Tag)
        Assert.Same(t.LrBanGhi, bao.BanGhi)

        bao = Nothing
        ' Passing False to the LrGiaTri property changes the row without raising ValueChanged.
        t.LrGiaTri(False) = 1
        Assert.Null(bao)
        Assert.Equal(1, t.LrBanGhi("makk"))

        ' Typed text is only matched when LrChonTheoChu is called; "ngo" matches the code of makk
        ' 2.
        t.Text = "ngo"
        Assert.True(t.LrChonTheoChu())
        Assert.Equal(2, t.LrGiaTri)
        Assert.Equal("Khoa Ngoại chấn thương", t.Text)
    End Sub

    <Fact>
    Public Sub LrTextBox_ValueChangingCancel_KeepsFormerChoice_AndNoMatchRestoresIt()
        Dim t = TaoLrTextBox()
        t.LrGiaTri = 1
        ' The handler cancels any change to the row with makk 3, so choosing "NHI" returns False
        ' and puts back the former row's name.
        AddHandler t.ValueChanging, Sub(s, e) e.Cancel = (CInt(e.BanGhi("makk")) = 3)
        t.Text = "NHI"
        Assert.False(t.LrChonTheoChu())
        Assert.Equal(1, t.LrGiaTri)
        Assert.Equal("Khoa Nội tổng hợp", t.Text)

        ' With no match the former text comes back; once LrNhapTuDo is True the typed text stays
        ' and the value becomes DBNull.
        t.Text = "zzz"
        t.LrChonTheoChu()
        Assert.Equal("Khoa Nội tổng hợp", t.Text)
        t.LrNhapTuDo = True
        t.Text = "zzz"
        t.LrChonTheoChu()
        Assert.Equal("zzz", t.Text)
        Assert.Equal(DBNull.Value, t.LrGiaTri)
    End Sub

    <Fact>
    Public Sub GridLrTextBoxColumn_ChoosingARowFillsTheGridRow()
        Using f As New Form With {.ShowInTaskbar = False}
            Dim cot As New DataGridViewLrTextBoxColumn With {.Name = "dgvctenkk", .DataPropertyName = "tenkk"}
            ' LrMau carries the settings of the editor used by the column's cells;
            ' LrTenTruongDuLieu lists the grid fields that the test expects to be filled from the
            ' chosen row.
            cot.LrMau.LrCotGiaTri = "makk" : cot.LrMau.LrCotHienThi = "tenkk" : cot.LrMau.LrCotTimKiem = "ma,tenkk"
            cot.LrMau.LrTenTruongDuLieu = "makk,tenkk" : cot.LrMau.LrTuDongLaynguon = False
            cot.LrMau.LrDuLieu = BangKhoa()
            Dim g As New DataGridView With {.AutoGenerateColumns = False, .Dock = DockStyle.Fill}
            g.Columns.Add(cot)
            Dim dong As New DataTable() : dong.Columns.Add("makk", GetType(Integer)) : dong.Columns.Add("tenkk") : dong.Rows.Add(1, "Khoa Nội tổng hợp")
            g.DataSource = dong
            ' BeginEdit only creates the editing control once the grid is on a shown form.
            f.Controls.Add(g) : f.Show() : Application.DoEvents()
            g.CurrentCell = g(0, 0)
            Assert.True(g.BeginEdit(True))
            g.EditingControl.Text = "nhi"
            ' Ending the edit must write both makk 3 and "Khoa Nhi" into the bound row, and the
            ' cell keeps the chosen row in LrBanGhiMR.
            Assert.True(g.EndEdit())
            Assert.Equal(3, CInt(dong.Rows(0)("makk")))
            Assert.Equal("Khoa Nhi", CStr(dong.Rows(0)("tenkk")))
            Assert.Equal(3, CType(g(0, 0), DataGridViewLrTextBoxCell).LrBanGhiMR("makk"))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub GridExTextComboBoxColumn_StoresTheValueOfTheTypedText()
        Using f As New Form With {.ShowInTaskbar = False}
            Dim col As New CommonComponents.DataGridViewExTextComboBoxColumn With {.DataPropertyName = "makk", .ValueMember = "makk", .DisplayMember = "tenkk", .CodeMember = "ma", .DataSource = BangKhoa()}
            Dim g As New DataGridView With {.AutoGenerateColumns = False, .Dock = DockStyle.Fill}
            g.Columns.Add(col)
            Dim dong As New DataTable() : dong.Columns.Add("makk", GetType(Integer)) : dong.Rows.Add(1)
            g.DataSource = dong
            f.Controls.Add(g) : f.Show() : Application.DoEvents()
            ' The cell stores makk but must show tenkk: bound value 1 is displayed as the name of
            ' row 1.
            Assert.Equal("Khoa Nội tổng hợp", Convert.ToString(g(0, 0).FormattedValue))
            g.CurrentCell = g(0, 0)
            Assert.True(g.BeginEdit(True))
            Assert.IsAssignableFrom(Of LrSystemCore.ExTextComboBox)(g.EditingControl)
            g.EditingControl.Text = "nhi"
            Assert.True(g.EndEdit())
            Assert.Equal(3, CInt(dong.Rows(0)("makk")))
            f.Close()
        End Using
    End Sub

    <Theory>
    <InlineData("###", " ", 1234567.0, "1 234 567")>
    <InlineData("###,#", " ", 1234.56, "1 234,6")>
    <InlineData("###,#", " ", 12.0, "12")>
    <InlineData("# ##0,0", " ", 3.0, "3,0")>
    <InlineData("###.##", " ", -2.5, "-2.5")>
    Public Sub LrTextNumeric_FormatsByItsPattern(mau As String, nhom As String, giaTri As Double, chu As String)
        Dim n As New LrTextNumeric With {.LrDinhDangNhap = mau, .LrPhanCachNhom = nhom}
        n.LrGiaTri = giaTri
        Assert.Equal(chu, n.Text)
    End Sub

    <Fact>
    Public Sub LrTextNumeric_ReadsTheTypedNumber_AndShowsLrGiaTriKhongForZero()
        Dim n As New LrTextNumeric With {.LrDinhDangNhap = "###,#"}
        ' The group blank is dropped and the comma read as decimal point, giving 2500.5;
        ' unreadable text gives 0.
        n.Text = "2 500,5"
        Assert.Equal(2500.5, n.LrGiaTri)
        n.Text = "abc"
        Assert.Equal(0.0, n.LrGiaTri)
        ' LrGiaTriKhong sets the text shown for zero, here an empty one.
        n.LrGiaTriKhong = ""
        n.LrGiaTri = 0
        Assert.Equal("", n.Text)
    End Sub

    <Fact>
    Public Sub LrCheckBox_CheckedNumber_AndReadOnly()
        ' CheckedNumber mirrors Checked as 1 or 0 in both directions.
        Dim c As New LrCheckBox With {.CheckedNumber = 1}
        Assert.True(c.Checked)
        c.Checked = False
        Assert.Equal(0, c.CheckedNumber)
        c.ReadOnly = True
        ' A user's click (OnClick) toggles a check box; read-only ignores it.
        GetType(CheckBox).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
        Assert.False(c.Checked)
    End Sub

    <Fact>
    Public Sub NhapNhieuDong_ExpandsAnAbbreviationOnSpace()
        Dim dt As New DataTable()
        dt.Columns.Add("tengotat") : dt.Columns.Add("tendaydu")
        dt.Rows.Add("tm", "tăng huyết áp")
        Dim u As New uc_NhapNhieuDong With {.LrGoTatDt = dt, .LrGoTatCotKhoa = "tengotat", .LrGoTatCotTen = "tendaydu"}
        ' The caret is put at the end, right after "TM", before Space is handled.
        u.Text = "BN TM"
        u.txtGiaTri.SelectionStart = u.Text.Length
        ' Space must expand "TM" to the table's full text regardless of case, append a blank and
        ' return True; a second Space returns False and changes nothing more.
        Assert.True(u.ControlProcessCmdKey(Nothing, Keys.Space))
        Assert.Equal("BN tăng huyết áp ", u.Text)
        Assert.False(u.ControlProcessCmdKey(Nothing, Keys.Space))
    End Sub

    <Fact>
    Public Sub ChonNhieuGiaTri_ReadsAndWritesCheckedValues()
        Dim dt As New DataTable()
        dt.Columns.Add("chon", GetType(Boolean)) : dt.Columns.Add("ma") : dt.Columns.Add("ten") : dt.Columns.Add("stt", GetType(Integer))
        dt.Rows.Add(False, "A", "Xét nghiệm", 2) : dt.Rows.Add(True, "B", "Chẩn đoán hình ảnh", 1)
        Dim u As New uc_ChonNhieuGiaTri()
        ' The property's arguments name the check, code, name and sort columns of the table.
        u.LrBangNguon("chon", "ma", "ten", "", "stt", -1) = dt
        Assert.Equal("B", u.LrChonGiaTri(False, ",", False, True))
        ' After writing "A,B" the read gives "B,A", the order of stt (1 for B, 2 for A), not the
        ' written order.
        u.LrChonGiaTri(False, ",", False, True) = "A,B"
        Assert.Equal("B,A", u.LrChonGiaTri(False, ",", False, True))
    End Sub

    <Fact>
    Public Sub FormWithTheInputControls_Opens()
        Using f As New Form With {.ShowInTaskbar = False}
            Dim col As New CommonComponents.DataGridViewExTextComboBoxColumn With {.Name = "makk", .DataPropertyName = "makk", .ValueMember = "makk", .DisplayMember = "tenkk", .DataSource = BangKhoa()}
            Dim g As New DataGridView With {.AutoGenerateColumns = False, .Dock = DockStyle.Bottom, .Height = 80}
            g.Columns.Add(col)
            Dim nguon As New DataTable() : nguon.Columns.Add("makk", GetType(Integer)) : nguon.Rows.Add(2)
            g.DataSource = nguon
            ' Builds one control of each input kind; the grid is docked at the bottom and holds
            ' one row with makk 2.
            Dim ctls As Control() = {New LrCheckBox(), New CommonComponents.CheckBoxX(), New uc_NgayGio(), New CommonComponents.DateTimePickerX(),
                New uc_DauNhac(), TaoLrTextBox(), New LrTextNumeric(), New LrComboBox(), TaoCombo(), New CommonComponents.ExButtonTextBox(),
                New LrTextBoxSearch With {.LrHienInMo = "Tìm kiếm"}, TaoMultiSelect(), New uc_NhapNhieuDong(), New uc_ChonNhieuGiaTri(), g}
            Dim y As Integer = 0
            For Each c As Control In ctls
                ' Every control except the docked grid is stacked below the one before with a
                ' 2-pixel gap.
                If c IsNot g Then c.Top = y : y += c.Height + 2
                f.Controls.Add(c)
            Next
            f.Show()
            Application.DoEvents()
            Assert.True(f.Visible)
            ' After the form is shown, the combo column must display the name of makk 2.
            Assert.Equal("Khoa Ngoại chấn thương", Convert.ToString(g(0, 0).FormattedValue))
            f.Close()
        End Using
    End Sub

End Class
