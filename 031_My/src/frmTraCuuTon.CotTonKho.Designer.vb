Imports LrSystemCore
Imports LrHelperCore

Partial Class frmTraCuuTon
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBoxColumnExtra1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextBoxColumnExtra2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnCapNhatTon As LrSystemCore.ExPanelSplitButton
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkloccamxuat As System.Windows.Forms.CheckBox
    Friend WithEvents chkthuoctyle As System.Windows.Forms.CheckBox
    Friend WithEvents chkdgvtonkhomultiselect As System.Windows.Forms.CheckBox
    Friend WithEvents dgvchitietton As LrSystemCore.LrDataGridView
    Friend WithEvents DataGridViewTextBoxColumn25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents labvachngandskk As System.Windows.Forms.Label
    Friend WithEvents chkXemNXT As LrSystemCore.LrCheckBox
    Friend WithEvents btnInBangTon As LrHelperCore.BtnPrint
    Friend WithEvents txttongtienxuat As LrSystemCore.LrTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnToExcel As System.Windows.Forms.Button
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents PnlFooter As LrSystemCore.ExPanel
    Friend WithEvents PnlRight As LrSystemCore.ExPanel
    Friend WithEvents PnlLeft As LrSystemCore.ExPanel
    Friend WithEvents PnlHeader As LrSystemCore.ExPanel
    Friend WithEvents PnlOptions As System.Windows.Forms.Panel
    Friend WithEvents FpnSettings As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LblLichSu As System.Windows.Forms.LinkLabel
    Friend WithEvents LblThietLap As System.Windows.Forms.LinkLabel
    Friend WithEvents LblLeGiay As System.Windows.Forms.LinkLabel
    Friend WithEvents FpnCheck As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ChkInLuon As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMacDinh As System.Windows.Forms.CheckBox
    Friend WithEvents txtJobGio As LrSystemCore.LrTextBox
    Friend WithEvents labJobCN As System.Windows.Forms.Label
    Friend WithEvents dgvcTHmahh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHmaview As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHtenhh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHtenhoatchat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHtendonvitinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHtyle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHmalohandung As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHlosx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHhandung As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHtennhacungcap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHmakk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHxemcanhan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHstt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHtonkho As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHdongia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHdongianhap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHtongton As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHdake As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHtonke As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHcamkhoxuat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHcamkhoaxuat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcTHcamphongxuat As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
