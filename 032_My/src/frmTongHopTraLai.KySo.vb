' Handles signing of the current return summary and the warehouse filter on this form. Clicking
' the signature icon first asks a stored procedure whether the summary may be signed, then signs
' it either through KySoAiLam when Ctrl is held or through KySoXML over a one-row copy. In both
' cases the signature string is written back into the daky column of oDrPhieuTH. The warehouse
' filter rebuilds one list shared by cbokhoxuat and multichonkho and restores the selection that
' btnluudk saved to the INI file.
Imports LrSystemCore
Imports LrSystemCore.ModSystem
Imports LrSystemCore.ThongBao
Imports LrHelperCore

Partial Public Class frmTongHopTraLai
    Inherits System.Windows.Forms.Form



#Region "cacdukien"
    Private Sub picKySo_Click(sender As Object, e As EventArgs) Handles picKySo.Click
        If IsNothing(oDrPhieuTH) Then Return
        ' Collects the distinct drug group codes of the items on this summary, so
        ' LayKeyKySoCauHinh can pick the signing key configured for those groups.
        Dim dtDuyet As DataTable = duLieuLamViec_.LayBangDL("Select b2.manhomthuoc mahh From tralaithct b1 (Nolock) Join tralaict b3 (nolock) On b1.matralaict=b3.matralaict Join dmthuocvattu b2 (Nolock) On b3.mahh=b2.mahh Where b1.matralaith=" & oDrPhieuTH("matralaith") & " Group By b2.manhomthuoc")
        Dim oKySo As KySoPhieu = modHelpers.LayKeyKySoCauHinh(KySoPhieu.PhatHanhTra, dtDuyet)
        ' DuocDuyet picks the side that signs: this branch signs with ngayduyet and the receiver
        ' stamp, the other with ngaylap and the summarizer stamp.
        If DuocDuyet Then

            If IsNothing(oDrPhieuTH) Then Return
            ' Holding Ctrl skips the server-side check.
            If Not (Control.ModifierKeys = Keys.Control) Then
                ' sOut and oOut come back as oObject(0) and oObject(1). A non-empty sOut refuses
                ' signing, and oOut is the message code shown with the voucher number.
                Dim oObject = duLieuLamViec_.StoredExecReturn("[spchkkysotralaith]", msg, New String() {"sOut", "4000", "oOut", "8"}, "matralaith", SqlDbType.Int, oDrPhieuTH("matralaith"), _
                                                  "bduyet", SqlDbType.Bit, chkDaDuyet.Checked, "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0)

                ' Nothing means the call itself failed, and msg carries its error text.
                If IsNothing(oObject) Then
                    Hien(71400, msg)
                    Exit Sub
                ElseIf Not String.IsNullOrEmpty(oObject(0).ToString) Then

                    Hien(oObject(1), oDrPhieuTH("sophieu"))
                    Exit Sub
                End If
            End If
            Dim sKySo As String = ""
            Dim oThamSoKY As KySoKey = modWKySo.KySoKeyKhoiTao(oDrPhieuTH, KySoPhieu.PhatHanhTra)


            ' With Ctrl held, KySoAiLam signs directly and no bitmap is changed.
            If Control.ModifierKeys = Keys.Control Then
                modWKySo.KySoAiLam(oKySo, oThamSoKY, sKySo)
                oDrPhieuTH("daky") = sKySo
                oDrPhieuTH.AcceptChanges()
            Else

                ' Clone copies only the schema, so this table holds just the current row, named
                ' "PH", which is what KySoXML signs.
                Dim tbphieu As DataTable = oDrPhieuTH.Table.Clone
                tbphieu.Rows.Add(oDrPhieuTH.ItemArray)
                tbphieu.AcceptChanges()
                tbphieu.TableName = "PH"

                Dim oTablePhieu As New DataSet()
                oTablePhieu.Tables.Add(tbphieu)
                oTablePhieu.Tables.Add(dtgDaTHDSPhieu.DataSource.Copy())

                If modWKySo.KySoXML(tbphieu, oKySo, CDate(oDrPhieuTH("ngayduyet")), oThamSoKY, sKySo) Then ' ky so
                    ' A signature containing "|nguoinhan|" gets the "1" bitmap variant, and any
                    ' other gets the default.
                    picKySo.Image = If(sKySo.ToString.Contains("|nguoinhan|"), modWKySo.KySoBitmap("1"), modWKySo.KySoBitmap)
                    oDrPhieuTH("daky") = sKySo
                    ' AcceptChanges leaves the row unchanged, so the stored signature is not seen
                    ' as a pending edit.
                    oDrPhieuTH.AcceptChanges()
                End If

            End If
        Else 'BO DUYET
            If IsNothing(oDrPhieuTH) Then Return
            If Not (Control.ModifierKeys = Keys.Control) Then

                ' Same check as the approved branch, but bduyet is passed as False whatever
                ' chkDaDuyet shows.
                Dim oObject = duLieuLamViec_.StoredExecReturn("[spchkkysotralaith]", msg, New String() {"sOut", "4000", "oOut", "8"}, "matralaith", SqlDbType.Int, oDrPhieuTH("matralaith"),
                                                 "bduyet", SqlDbType.Bit, False, "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.Int, 0)

                If IsNothing(oObject) Then
                    Hien(71400, msg)
                    Exit Sub
                ElseIf Not String.IsNullOrEmpty(oObject(0).ToString) Then

                    Hien(oObject(1), oDrPhieuTH("sophieu"))
                    Exit Sub
                End If
            End If
            Dim sKySo As String = ""
            ' The key is built directly around spupdkysotralaith keyed by matralaith instead of
            ' through KySoKeyKhoiTao.
            Dim oThamSoKY As KySoKey = New KySoKey("[spupdkysotralaith]", "matralaith", SqlDbType.Int, oDrPhieuTH("matralaith"))


            If Control.ModifierKeys = Keys.Control Then
                modWKySo.KySoAiLam(oKySo, oThamSoKY, sKySo)
                oDrPhieuTH("daky") = sKySo
                oDrPhieuTH.AcceptChanges()
            Else

                Dim tbphieu As DataTable = oDrPhieuTH.Table.Clone
                tbphieu.Rows.Add(oDrPhieuTH.ItemArray)
                tbphieu.AcceptChanges()
                tbphieu.TableName = "PH"

                Dim oTablePhieu As New DataSet()
                oTablePhieu.Tables.Add(tbphieu)
                oTablePhieu.Tables.Add(dtgDaTHDSPhieu.DataSource.Copy())

                If modWKySo.KySoXML(tbphieu, oKySo, CDate(oDrPhieuTH("ngaylap")), oThamSoKY, sKySo) Then ' ky so
                    ' Here the stamp is chosen by the "|nguoitonghop|" marker.
                    picKySo.Image = If(sKySo.ToString.Contains("|nguoitonghop|"), modWKySo.KySoBitmap("1"), modWKySo.KySoBitmap)
                    oDrPhieuTH("daky") = sKySo
                    oDrPhieuTH.AcceptChanges()
                End If

            End If


        End If
    End Sub


    Private Sub grslocphieu_SearchingEnd(sender As Object, e As System.EventArgs) Handles grslocphieu.SearchingEnd
        ' Replays the row-enter handler for the current cell, so the detail follows whichever row
        ' is current once the search ends.
        If Not IsNothing(dtgDaTHDSPhieu.CurrentCell) Then dtgTongPhieuTra_RowEnter(dtgDaTHDSPhieu, New DataGridViewCellEventArgs(dtgDaTHDSPhieu.CurrentCell.ColumnIndex, dtgDaTHDSPhieu.CurrentCell.RowIndex))
    End Sub

#End Region
#Region "cacham"

    Private Sub btnlammoi_Click(sender As System.Object, e As System.EventArgs) Handles btnlammoi.Click
        LocKhoaKho()
    End Sub

    Private Sub btnluudk_Click(sender As System.Object, e As System.EventArgs) Handles btnluudk.Click
        ' Saves the multi-select text under key form name plus control name, in the form's
        ' section; chkkhoxuat_CheckedChanged reads it back.
        mIni_.WriteString(Me.Name & multichonkho.Name, Me.Name, vbNullString) = multichonkho.SelectedString
    End Sub

    Private Sub chkkhoxuat_CheckedChanged(sender As Object, e As EventArgs) Handles chkkhoxuat.CheckedChanged
        ' Works on a copy so the filter and the type rewrite below leave dtdmkk_ untouched.
        Dim dtdmkk As DataTable = dtdmkk_.Copy
        If chkkhoxuat.Checked Then
            ' Checked lists warehouse types 1 and 2; unchecked lists only type 1.
            dtdmkk.DefaultView.RowFilter = "maloaikk In (1,2)"
        Else
            dtdmkk.DefaultView.RowFilter = "maloaikk In (1)"
        End If
        dtdmkk = dtdmkk.DefaultView.ToTable
        For Each r As DataRow In dtdmkk.Rows
            ' Relabels every listed row as type 1, so type-2 warehouses look like type 1 to code
            ' reading maloaikk from these controls.
            r("maloaikk") = 1
        Next
        dtdmkk.AcceptChanges()

        With cbokhoxuat
            .DisplayMember = "tenkk"
            .ValueMember = "makk"
            .DataSource = dtdmkk
            ' Starts the combo with no selection.
            .SelectedValue = DBNull.Value
        End With

        With multichonkho
            .DisplayMember = "tenkk"
            .ValueMember = "makk"
            .DataSource = dtdmkk
        End With

        Dim savekhoxuat As String = mIni_.ReadString(Me.Name & multichonkho.Name, "", Me.Name, vbNullString)
        ' With nothing saved, every warehouse is selected.
        If String.IsNullOrEmpty(savekhoxuat) Then
            multichonkho.SelectAll()
        Else
            multichonkho.SelectedString = savekhoxuat
        End If

    End Sub
#End Region

#Region "Oldcode"

    Private Sub TongHopTraLai()

        If bTraLaiNoThuocVatTu Then

        Else

        End If


    End Sub
#End Region


End Class
