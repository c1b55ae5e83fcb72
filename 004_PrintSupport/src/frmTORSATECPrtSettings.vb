' A print-settings form that adds a three-state "print unit name" checkbox to its base settings
' form. ReadCommonConfig loads the checkbox from the "intendonvi" column of the report copy's
' config row. CommitCommonConfig writes the state to the live report info and to that row. The
' checkbox label is rebuilt from text saved in the constructor whenever its state changes.
Imports CommonPrint
Imports LrSystemCore

Public Class frmTORSATECPrtSettings

#Region "Các override plug vào Form"

    Protected Overrides Sub InitInterface()
        MyBase.InitInterface()
        ' The SQL boxes are editable only when ModSystem.bTaiKhoanPhanMem_ is True.
        txtLenhSQL.ReadOnly = Not ModSystem.bTaiKhoanPhanMem_
        rtxtSQLText.ReadOnly = Not ModSystem.bTaiKhoanPhanMem_
    End Sub

    Protected Overrides Sub ReadCommonConfig()
        MyBase.ReadCommonConfig()

        ' Reads from _rptInfoCopy, and only when it is a TORSATECRptInfo or a subclass; otherwise
        ' the checkbox keeps its current state.
        If GetType(TORSATECRptInfo).IsAssignableFrom(_rptInfoCopy.GetType) Then
            Dim rptinfo = CType(_rptInfoCopy, TORSATECRptInfo)
            Dim cfgrow = rptinfo.CfgRow
            If cfgrow Is Nothing OrElse CommonComponents.ModSystem.IsDBNull(cfgrow("intendonvi")) Then
                '' Case DBNull
                chkInTenDonVi.CheckState = CheckState.Indeterminate
            Else
                '' Case Boolean
                If CType(cfgrow("intendonvi"), Boolean) Then
                    chkInTenDonVi.CheckState = CheckState.Checked
                Else
                    chkInTenDonVi.CheckState = CheckState.Unchecked
                End If
            End If
        End If
    End Sub

    Protected Overrides Sub CommitCommonConfig(ByRef msg As String)
        MyBase.CommitCommonConfig(msg)

        If GetType(TORSATECRptInfo).IsAssignableFrom(_rptInfo.GetType) Then
            Dim rptinfo = CType(_rptInfo, TORSATECRptInfo)
            Dim cfgrow = rptinfo.CfgRow
            If chkInTenDonVi.CheckState = CheckState.Indeterminate Then
                ' Indeterminate stands for the default: InTenDonVi is True only when
                ' boMacDinhTenDonViCsXemIn equals 0. The row gets DBNull, which ReadCommonConfig
                ' maps back to Indeterminate.
                rptinfo.InTenDonVi = ModThietLap.boMacDinhTenDonViCsXemIn = 0
                If cfgrow IsNot Nothing Then cfgrow("intendonvi") = DBNull.Value
            ElseIf chkInTenDonVi.CheckState = CheckState.Checked Then
                rptinfo.InTenDonVi = True
                If cfgrow IsNot Nothing Then cfgrow("intendonvi") = True
            Else
                rptinfo.InTenDonVi = False
                If cfgrow IsNot Nothing Then cfgrow("intendonvi") = False
            End If
        End If
    End Sub

#End Region

#Region "Khai báo Constructors"

    Public Sub New(ByVal rptInfo As RptInfo, ByVal tbTlBlock As DataTable, ByVal tbTlVungIn As DataTable)

        MyBase.New(rptInfo, tbTlBlock, tbTlVungIn)

        ' This call is required by the designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ' Chuyển tab thiết lập nâng cao sang sau
        Me.tabThietLap.TabPages.Remove(Me.tpgThietLapNangCao)
        ' Removing and re-adding the tab moves it to the last position.
        Me.tabThietLap.TabPages.Add(Me.tpgThietLapNangCao)

        ' The plain label must be saved before the handler first runs, because the handler appends
        ' a suffix to it.
        _bkTextChkInTenDonVi = chkInTenDonVi.Text
        chkInTenDonVi_CheckStateChanged(Nothing, Nothing)
    End Sub

    Public Sub New()
        Me.New(Nothing, Nothing, Nothing)
    End Sub


#End Region

    Protected _flgIgnore As Boolean = False
    Protected _bkTextChkInTenDonVi As String = ""

    Private Sub chkInTenDonVi_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInTenDonVi.CheckStateChanged
        ' Starting from the saved text each time keeps suffixes from piling up.
        Dim newText = _bkTextChkInTenDonVi
        Select Case chkInTenDonVi.CheckState
            Case CheckState.Indeterminate
                newText = newText & " [Mặc định]"
            Case CheckState.Checked
                newText = newText & " [Luôn in]"
            Case Else
                newText = newText & " [Luôn không in]"
        End Select
        chkInTenDonVi.Text = newText
    End Sub
End Class
