<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTORSATECPrtSettings
    Inherits CommonPrint.frmPrtSettings

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTORSATECPrtSettings))
        Me.pageThietLapTORSATEC = New System.Windows.Forms.TabPage()
        Me.chkInTenDonVi = New System.Windows.Forms.CheckBox()
        Me.tabThietLap.SuspendLayout()
        Me.tpgThietLapChung.SuspendLayout()
        Me.tpgThietLapVungIn.SuspendLayout()
        Me.tpgThietLapNangCao.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.txtLenhSQL.ExPanel.SuspendLayout()
        Me.txtLenhSQL.SuspendLayout()
        Me.btnShowSQLPopup.ExPanel.SuspendLayout()
        Me.tpgThietLapNgatTrang.SuspendLayout()
        Me.pageThietLapTORSATEC.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnProcKemTheo
        '
        Me.btnProcKemTheo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnProcKemTheo.FlatAppearance.BorderSize = 0
        Me.ToolTip.SetToolTip(Me.btnProcKemTheo, resources.GetString("btnProcKemTheo.ToolTip"))
        '
        'tabThietLap
        '
        Me.tabThietLap.Alignment = System.Windows.Forms.TabAlignment.Top
        Me.tabThietLap.Controls.Add(Me.pageThietLapTORSATEC)
        Me.tabThietLap.Controls.SetChildIndex(Me.pageThietLapTORSATEC, 0)
        Me.tabThietLap.Controls.SetChildIndex(Me.tpgThietLapNangCao, 0)
        Me.tabThietLap.Controls.SetChildIndex(Me.tpgThietLapNgatTrang, 0)
        Me.tabThietLap.Controls.SetChildIndex(Me.tpgThietLapVungIn, 0)
        Me.tabThietLap.Controls.SetChildIndex(Me.tpgThietLapChung, 0)
        '
        'cbxKhoGiay
        '
        Me.cbxKhoGiay.DropDownStyle = CommonComponents.ExTextComboBox.DropDownStyles.DropDownList
        Me.cbxKhoGiay.ExButtonDock = CommonComponents.ExButtonTextBox.ExButtonDockStyle.Fill
        Me.cbxKhoGiay.ExGridSelectValueKey = CommonComponents.ExTextComboBox.ExGridSelectValueKeys.AllKeys
        Me.cbxKhoGiay.ExtendedSetValueMethod = CommonComponents.ExTextComboBox.ExtendedSetValueMethods.IdanticalKey
        Me.cbxKhoGiay.ImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cbxKhoGiay.ItemPriorityOrder = CommonComponents.ItemPriorityOders.ExactValueDefault
        Me.cbxKhoGiay.MouseSelectStyle = CommonComponents.ExTextComboBox.MouseSelectStyles.MapBackcolorToSelectedItem
        Me.cbxKhoGiay.PriorityOrder = CommonComponents.PriorityOrders.ByDisplayText
        Me.cbxKhoGiay.ResultMatchOptions = CType((((((CommonComponents.SearchMatchOptions.MatchValueTotally Or CommonComponents.SearchMatchOptions.MatchValuePart) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextTotally) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextPart) _
                Or CommonComponents.SearchMatchOptions.MatchSearchString) _
                Or CommonComponents.SearchMatchOptions.MatchOtherSearchString), CommonComponents.SearchMatchOptions)
        Me.cbxKhoGiay.ShowHidePopupHotkey = CType((CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.F4 Or CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.AltDownArrow), CommonComponents.ExTextComboBox.ShowHidePopupHotkeys)
        Me.cbxKhoGiay.ShowPopupDirection = CommonComponents.ShowPopupDirections.Down
        '
        'btnChonFont
        '
        Me.btnChonFont.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'grgAreaConfig
        '
        Me.grgAreaConfig.AddNewRowStyle = CommonComponents.AddNewRowStyles.onlySelectedRow
        Me.grgAreaConfig.GroupHeaderAutoTextStyle = CommonComponents.GroupHeaderAutoTextStyles.ByGroupInfo
        Me.grgAreaConfig.GroupHeaderContentCellsHandled = CommonComponents.GridGrouper.ContentCelllHandeds.DoNothing
        Me.grgAreaConfig.GroupHeaderTextAlign = CommonComponents.GroupHeaderTextAligns.Center
        '
        'DataGridViewExTextComboBoxColumn1
        '
        Me.DataGridViewExTextComboBoxColumn1.DisplayStyle = CommonComponents.DataGridViewExTextComboBoxColumn.DisplayStyles.BothAll
        Me.DataGridViewExTextComboBoxColumn1.EmptyTextValidateAction = CommonComponents.ExTextComboBox.EmptyTextValidateActions.AutoFitValue
        Me.DataGridViewExTextComboBoxColumn1.ExGridSelectValueKey = CommonComponents.ExTextComboBox.ExGridSelectValueKeys.AllKeys
        Me.DataGridViewExTextComboBoxColumn1.ExtendedSetValueMethod = CommonComponents.ExTextComboBox.ExtendedSetValueMethods.IdanticalKey
        Me.DataGridViewExTextComboBoxColumn1.ItemPriorityOrder = CommonComponents.ItemPriorityOders.ExactValueDefault
        Me.DataGridViewExTextComboBoxColumn1.MouseSelectStyle = CommonComponents.ExTextComboBox.MouseSelectStyles.MapBackcolorToSelectedItem
        Me.DataGridViewExTextComboBoxColumn1.PriorityOrder = CommonComponents.PriorityOrders.ByDisplayText
        Me.DataGridViewExTextComboBoxColumn1.ResultMatchOptions = CType((((((CommonComponents.SearchMatchOptions.MatchValueTotally Or CommonComponents.SearchMatchOptions.MatchValuePart) _
                    Or CommonComponents.SearchMatchOptions.MatchDisplayTextTotally) _
                    Or CommonComponents.SearchMatchOptions.MatchDisplayTextPart) _
                    Or CommonComponents.SearchMatchOptions.MatchSearchString) _
                    Or CommonComponents.SearchMatchOptions.MatchOtherSearchString), CommonComponents.SearchMatchOptions)
        Me.DataGridViewExTextComboBoxColumn1.ShowHidePopupHotkey = CType((CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.F4 Or CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.AltDownArrow), CommonComponents.ExTextComboBox.ShowHidePopupHotkeys)
        Me.DataGridViewExTextComboBoxColumn1.ShowPopupDirection = CommonComponents.ShowPopupDirections.Down
        Me.DataGridViewExTextComboBoxColumn1.SplitWordMatchMode = CommonComponents.SplitWordMatchModes.All
        '
        'DataGridViewExTextComboBoxColumn2
        '
        Me.DataGridViewExTextComboBoxColumn2.DisplayStyle = CommonComponents.DataGridViewExTextComboBoxColumn.DisplayStyles.BothAll
        Me.DataGridViewExTextComboBoxColumn2.EmptyTextValidateAction = CommonComponents.ExTextComboBox.EmptyTextValidateActions.AutoFitValue
        Me.DataGridViewExTextComboBoxColumn2.ExGridSelectValueKey = CommonComponents.ExTextComboBox.ExGridSelectValueKeys.AllKeys
        Me.DataGridViewExTextComboBoxColumn2.ExtendedSetValueMethod = CommonComponents.ExTextComboBox.ExtendedSetValueMethods.IdanticalKey
        Me.DataGridViewExTextComboBoxColumn2.ItemPriorityOrder = CommonComponents.ItemPriorityOders.ExactValueDefault
        Me.DataGridViewExTextComboBoxColumn2.MouseSelectStyle = CommonComponents.ExTextComboBox.MouseSelectStyles.MapBackcolorToSelectedItem
        Me.DataGridViewExTextComboBoxColumn2.PriorityOrder = CommonComponents.PriorityOrders.ByDisplayText
        Me.DataGridViewExTextComboBoxColumn2.ResultMatchOptions = CType((((((CommonComponents.SearchMatchOptions.MatchValueTotally Or CommonComponents.SearchMatchOptions.MatchValuePart) _
                    Or CommonComponents.SearchMatchOptions.MatchDisplayTextTotally) _
                    Or CommonComponents.SearchMatchOptions.MatchDisplayTextPart) _
                    Or CommonComponents.SearchMatchOptions.MatchSearchString) _
                    Or CommonComponents.SearchMatchOptions.MatchOtherSearchString), CommonComponents.SearchMatchOptions)
        Me.DataGridViewExTextComboBoxColumn2.ShowHidePopupHotkey = CType((CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.F4 Or CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.AltDownArrow), CommonComponents.ExTextComboBox.ShowHidePopupHotkeys)
        Me.DataGridViewExTextComboBoxColumn2.ShowPopupDirection = CommonComponents.ShowPopupDirections.Down
        Me.DataGridViewExTextComboBoxColumn2.SplitWordMatchMode = CommonComponents.SplitWordMatchModes.All
        '
        'btnAddBlock
        '
        Me.btnAddBlock.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnAddBlock.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAddBlock.ShowPopupDirection = CommonComponents.ShowPopupDirections.Down
        Me.btnAddBlock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnAddBlock.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'btnDelBlock
        '
        Me.btnDelBlock.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDelBlock.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDelBlock.ShowPopupDirection = CommonComponents.ShowPopupDirections.Down
        Me.btnDelBlock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDelBlock.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'txtLenhSQL
        '
        Me.txtLenhSQL.ExPanelDock = CommonComponents.ExPanelTextbox.ExPanelDockStyle.Fill
        '
        'btnShowSQLPopup
        '
        Me.btnShowSQLPopup.FlatAppearance.BorderSize = 0
        Me.btnShowSQLPopup.HidePopupAnimation = CommonComponents.PopupAnimations.None
        Me.btnShowSQLPopup.PopupAutoHide = CommonComponents.PopupAutoHides.OnLosingFocus
        Me.btnShowSQLPopup.PopupShadowStyle = CommonComponents.ShadowStyles.FourSides
        Me.btnShowSQLPopup.ShowPopupAnimation = CommonComponents.PopupAnimations.Fade
        Me.btnShowSQLPopup.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboAutoAddNdgBlankCell
        '
        Me.cboAutoAddNdgBlankCell.ExButtonDock = CommonComponents.ExButtonTextBox.ExButtonDockStyle.Fill
        Me.cboAutoAddNdgBlankCell.ExGridSelectValueKey = CommonComponents.ExTextComboBox.ExGridSelectValueKeys.AllKeys
        Me.cboAutoAddNdgBlankCell.ExtendedSetValueMethod = CommonComponents.ExTextComboBox.ExtendedSetValueMethods.IdanticalKey
        Me.cboAutoAddNdgBlankCell.ImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cboAutoAddNdgBlankCell.ItemPriorityOrder = CommonComponents.ItemPriorityOders.ExactValueDefault
        Me.cboAutoAddNdgBlankCell.MouseSelectStyle = CommonComponents.ExTextComboBox.MouseSelectStyles.MapBackcolorToSelectedItem
        Me.cboAutoAddNdgBlankCell.PriorityOrder = CommonComponents.PriorityOrders.ByDisplayText
        Me.cboAutoAddNdgBlankCell.ResultMatchOptions = CType((((((CommonComponents.SearchMatchOptions.MatchValueTotally Or CommonComponents.SearchMatchOptions.MatchValuePart) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextTotally) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextPart) _
                Or CommonComponents.SearchMatchOptions.MatchSearchString) _
                Or CommonComponents.SearchMatchOptions.MatchOtherSearchString), CommonComponents.SearchMatchOptions)
        Me.cboAutoAddNdgBlankCell.ShowHidePopupHotkey = CType((CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.F4 Or CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.AltDownArrow), CommonComponents.ExTextComboBox.ShowHidePopupHotkeys)
        Me.cboAutoAddNdgBlankCell.ShowPopupDirection = CommonComponents.ShowPopupDirections.Down
        '
        'cboBlockDataPreserve
        '
        Me.cboBlockDataPreserve.ExButtonDock = CommonComponents.ExButtonTextBox.ExButtonDockStyle.Fill
        Me.cboBlockDataPreserve.ExGridSelectValueKey = CommonComponents.ExTextComboBox.ExGridSelectValueKeys.AllKeys
        Me.cboBlockDataPreserve.ExtendedSetValueMethod = CommonComponents.ExTextComboBox.ExtendedSetValueMethods.IdanticalKey
        Me.cboBlockDataPreserve.ImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cboBlockDataPreserve.ItemPriorityOrder = CommonComponents.ItemPriorityOders.ExactValueDefault
        Me.cboBlockDataPreserve.MouseSelectStyle = CommonComponents.ExTextComboBox.MouseSelectStyles.MapBackcolorToSelectedItem
        Me.cboBlockDataPreserve.PriorityOrder = CommonComponents.PriorityOrders.ByDisplayText
        Me.cboBlockDataPreserve.ResultMatchOptions = CType((((((CommonComponents.SearchMatchOptions.MatchValueTotally Or CommonComponents.SearchMatchOptions.MatchValuePart) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextTotally) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextPart) _
                Or CommonComponents.SearchMatchOptions.MatchSearchString) _
                Or CommonComponents.SearchMatchOptions.MatchOtherSearchString), CommonComponents.SearchMatchOptions)
        Me.cboBlockDataPreserve.ShowHidePopupHotkey = CType((CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.F4 Or CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.AltDownArrow), CommonComponents.ExTextComboBox.ShowHidePopupHotkeys)
        Me.cboBlockDataPreserve.ShowPopupDirection = CommonComponents.ShowPopupDirections.Down
        '
        'txtViTriSoTrang
        '
        Me.txtViTriSoTrang.ExButtonDock = CommonComponents.ExButtonTextBox.ExButtonDockStyle.Fill
        Me.txtViTriSoTrang.ExGridSelectValueKey = CommonComponents.ExTextComboBox.ExGridSelectValueKeys.AllKeys
        Me.txtViTriSoTrang.ExtendedSetValueMethod = CommonComponents.ExTextComboBox.ExtendedSetValueMethods.IdanticalKey
        Me.txtViTriSoTrang.ImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.txtViTriSoTrang.ItemPriorityOrder = CommonComponents.ItemPriorityOders.ExactValueDefault
        Me.txtViTriSoTrang.MouseSelectStyle = CommonComponents.ExTextComboBox.MouseSelectStyles.MapBackcolorToSelectedItem
        Me.txtViTriSoTrang.PriorityOrder = CommonComponents.PriorityOrders.ByDisplayText
        Me.txtViTriSoTrang.ResultMatchOptions = CType((((((CommonComponents.SearchMatchOptions.MatchValueTotally Or CommonComponents.SearchMatchOptions.MatchValuePart) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextTotally) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextPart) _
                Or CommonComponents.SearchMatchOptions.MatchSearchString) _
                Or CommonComponents.SearchMatchOptions.MatchOtherSearchString), CommonComponents.SearchMatchOptions)
        Me.txtViTriSoTrang.ShowHidePopupHotkey = CType((CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.F4 Or CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.AltDownArrow), CommonComponents.ExTextComboBox.ShowHidePopupHotkeys)
        Me.txtViTriSoTrang.ShowPopupDirection = CommonComponents.ShowPopupDirections.Down
        '
        'cboDynRepTdt
        '
        Me.cboDynRepTdt.EmptyTextValidateAction = CommonComponents.ExTextComboBox.EmptyTextValidateActions.AutoFitValue
        Me.cboDynRepTdt.ExButtonDock = CommonComponents.ExButtonTextBox.ExButtonDockStyle.Fill
        Me.cboDynRepTdt.ExGridSelectValueKey = CommonComponents.ExTextComboBox.ExGridSelectValueKeys.AllKeys
        Me.cboDynRepTdt.ExtendedSetValueMethod = CommonComponents.ExTextComboBox.ExtendedSetValueMethods.IdanticalKey
        Me.cboDynRepTdt.ImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cboDynRepTdt.ItemPriorityOrder = CommonComponents.ItemPriorityOders.ExactValueDefault
        Me.cboDynRepTdt.MouseSelectStyle = CommonComponents.ExTextComboBox.MouseSelectStyles.MapBackcolorToSelectedItem
        Me.cboDynRepTdt.PriorityOrder = CommonComponents.PriorityOrders.ByDisplayText
        Me.cboDynRepTdt.ResultMatchOptions = CType((((((CommonComponents.SearchMatchOptions.MatchValueTotally Or CommonComponents.SearchMatchOptions.MatchValuePart) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextTotally) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextPart) _
                Or CommonComponents.SearchMatchOptions.MatchSearchString) _
                Or CommonComponents.SearchMatchOptions.MatchOtherSearchString), CommonComponents.SearchMatchOptions)
        Me.cboDynRepTdt.ShowHidePopupHotkey = CType((CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.F4 Or CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.AltDownArrow), CommonComponents.ExTextComboBox.ShowHidePopupHotkeys)
        Me.cboDynRepTdt.ShowPopupDirection = CommonComponents.ShowPopupDirections.Down
        '
        'cboDynRepTdd
        '
        Me.cboDynRepTdd.EmptyTextValidateAction = CommonComponents.ExTextComboBox.EmptyTextValidateActions.AutoFitValue
        Me.cboDynRepTdd.ExButtonDock = CommonComponents.ExButtonTextBox.ExButtonDockStyle.Fill
        Me.cboDynRepTdd.ExGridSelectValueKey = CommonComponents.ExTextComboBox.ExGridSelectValueKeys.AllKeys
        Me.cboDynRepTdd.ExtendedSetValueMethod = CommonComponents.ExTextComboBox.ExtendedSetValueMethods.IdanticalKey
        Me.cboDynRepTdd.ImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cboDynRepTdd.ItemPriorityOrder = CommonComponents.ItemPriorityOders.ExactValueDefault
        Me.cboDynRepTdd.MouseSelectStyle = CommonComponents.ExTextComboBox.MouseSelectStyles.MapBackcolorToSelectedItem
        Me.cboDynRepTdd.PriorityOrder = CommonComponents.PriorityOrders.ByDisplayText
        Me.cboDynRepTdd.ResultMatchOptions = CType((((((CommonComponents.SearchMatchOptions.MatchValueTotally Or CommonComponents.SearchMatchOptions.MatchValuePart) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextTotally) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextPart) _
                Or CommonComponents.SearchMatchOptions.MatchSearchString) _
                Or CommonComponents.SearchMatchOptions.MatchOtherSearchString), CommonComponents.SearchMatchOptions)
        Me.cboDynRepTdd.ShowHidePopupHotkey = CType((CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.F4 Or CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.AltDownArrow), CommonComponents.ExTextComboBox.ShowHidePopupHotkeys)
        Me.cboDynRepTdd.ShowPopupDirection = CommonComponents.ShowPopupDirections.Down
        '
        'cboDynRepNdg
        '
        Me.cboDynRepNdg.EmptyTextValidateAction = CommonComponents.ExTextComboBox.EmptyTextValidateActions.AutoFitValue
        Me.cboDynRepNdg.ExButtonDock = CommonComponents.ExButtonTextBox.ExButtonDockStyle.Fill
        Me.cboDynRepNdg.ExGridSelectValueKey = CommonComponents.ExTextComboBox.ExGridSelectValueKeys.AllKeys
        Me.cboDynRepNdg.ExtendedSetValueMethod = CommonComponents.ExTextComboBox.ExtendedSetValueMethods.IdanticalKey
        Me.cboDynRepNdg.ImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cboDynRepNdg.ItemPriorityOrder = CommonComponents.ItemPriorityOders.ExactValueDefault
        Me.cboDynRepNdg.MouseSelectStyle = CommonComponents.ExTextComboBox.MouseSelectStyles.MapBackcolorToSelectedItem
        Me.cboDynRepNdg.PriorityOrder = CommonComponents.PriorityOrders.ByDisplayText
        Me.cboDynRepNdg.ResultMatchOptions = CType((((((CommonComponents.SearchMatchOptions.MatchValueTotally Or CommonComponents.SearchMatchOptions.MatchValuePart) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextTotally) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextPart) _
                Or CommonComponents.SearchMatchOptions.MatchSearchString) _
                Or CommonComponents.SearchMatchOptions.MatchOtherSearchString), CommonComponents.SearchMatchOptions)
        Me.cboDynRepNdg.ShowHidePopupHotkey = CType((CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.F4 Or CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.AltDownArrow), CommonComponents.ExTextComboBox.ShowHidePopupHotkeys)
        Me.cboDynRepNdg.ShowPopupDirection = CommonComponents.ShowPopupDirections.Down
        '
        'cboInLaiTdt
        '
        Me.cboInLaiTdt.EmptyTextValidateAction = CommonComponents.ExTextComboBox.EmptyTextValidateActions.AutoFitValue
        Me.cboInLaiTdt.ExButtonDock = CommonComponents.ExButtonTextBox.ExButtonDockStyle.Fill
        Me.cboInLaiTdt.ExGridSelectValueKey = CommonComponents.ExTextComboBox.ExGridSelectValueKeys.AllKeys
        Me.cboInLaiTdt.ExtendedSetValueMethod = CommonComponents.ExTextComboBox.ExtendedSetValueMethods.IdanticalKey
        Me.cboInLaiTdt.ImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cboInLaiTdt.ItemPriorityOrder = CommonComponents.ItemPriorityOders.ExactValueDefault
        Me.cboInLaiTdt.MouseSelectStyle = CommonComponents.ExTextComboBox.MouseSelectStyles.MapBackcolorToSelectedItem
        Me.cboInLaiTdt.PriorityOrder = CommonComponents.PriorityOrders.ByDisplayText
        Me.cboInLaiTdt.ResultMatchOptions = CType((((((CommonComponents.SearchMatchOptions.MatchValueTotally Or CommonComponents.SearchMatchOptions.MatchValuePart) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextTotally) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextPart) _
                Or CommonComponents.SearchMatchOptions.MatchSearchString) _
                Or CommonComponents.SearchMatchOptions.MatchOtherSearchString), CommonComponents.SearchMatchOptions)
        Me.cboInLaiTdt.ShowHidePopupHotkey = CType((CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.F4 Or CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.AltDownArrow), CommonComponents.ExTextComboBox.ShowHidePopupHotkeys)
        Me.cboInLaiTdt.ShowPopupDirection = CommonComponents.ShowPopupDirections.Down
        '
        'cboinLaiTdd
        '
        Me.cboinLaiTdd.EmptyTextValidateAction = CommonComponents.ExTextComboBox.EmptyTextValidateActions.AutoFitValue
        Me.cboinLaiTdd.ExButtonDock = CommonComponents.ExButtonTextBox.ExButtonDockStyle.Fill
        Me.cboinLaiTdd.ExGridSelectValueKey = CommonComponents.ExTextComboBox.ExGridSelectValueKeys.AllKeys
        Me.cboinLaiTdd.ExtendedSetValueMethod = CommonComponents.ExTextComboBox.ExtendedSetValueMethods.IdanticalKey
        Me.cboinLaiTdd.ImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cboinLaiTdd.ItemPriorityOrder = CommonComponents.ItemPriorityOders.ExactValueDefault
        Me.cboinLaiTdd.MouseSelectStyle = CommonComponents.ExTextComboBox.MouseSelectStyles.MapBackcolorToSelectedItem
        Me.cboinLaiTdd.PriorityOrder = CommonComponents.PriorityOrders.ByDisplayText
        Me.cboinLaiTdd.ResultMatchOptions = CType((((((CommonComponents.SearchMatchOptions.MatchValueTotally Or CommonComponents.SearchMatchOptions.MatchValuePart) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextTotally) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextPart) _
                Or CommonComponents.SearchMatchOptions.MatchSearchString) _
                Or CommonComponents.SearchMatchOptions.MatchOtherSearchString), CommonComponents.SearchMatchOptions)
        Me.cboinLaiTdd.ShowHidePopupHotkey = CType((CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.F4 Or CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.AltDownArrow), CommonComponents.ExTextComboBox.ShowHidePopupHotkeys)
        Me.cboinLaiTdd.ShowPopupDirection = CommonComponents.ShowPopupDirections.Down
        '
        'cboInLaiTdb
        '
        Me.cboInLaiTdb.EmptyTextValidateAction = CommonComponents.ExTextComboBox.EmptyTextValidateActions.AutoFitValue
        Me.cboInLaiTdb.ExButtonDock = CommonComponents.ExButtonTextBox.ExButtonDockStyle.Fill
        Me.cboInLaiTdb.ExGridSelectValueKey = CommonComponents.ExTextComboBox.ExGridSelectValueKeys.AllKeys
        Me.cboInLaiTdb.ExtendedSetValueMethod = CommonComponents.ExTextComboBox.ExtendedSetValueMethods.IdanticalKey
        Me.cboInLaiTdb.ImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cboInLaiTdb.ItemPriorityOrder = CommonComponents.ItemPriorityOders.ExactValueDefault
        Me.cboInLaiTdb.MouseSelectStyle = CommonComponents.ExTextComboBox.MouseSelectStyles.MapBackcolorToSelectedItem
        Me.cboInLaiTdb.PriorityOrder = CommonComponents.PriorityOrders.ByDisplayText
        Me.cboInLaiTdb.ResultMatchOptions = CType((((((CommonComponents.SearchMatchOptions.MatchValueTotally Or CommonComponents.SearchMatchOptions.MatchValuePart) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextTotally) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextPart) _
                Or CommonComponents.SearchMatchOptions.MatchSearchString) _
                Or CommonComponents.SearchMatchOptions.MatchOtherSearchString), CommonComponents.SearchMatchOptions)
        Me.cboInLaiTdb.ShowHidePopupHotkey = CType((CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.F4 Or CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.AltDownArrow), CommonComponents.ExTextComboBox.ShowHidePopupHotkeys)
        Me.cboInLaiTdb.ShowPopupDirection = CommonComponents.ShowPopupDirections.Down
        '
        'btnAutoPageHeightInfo
        '
        Me.btnAutoPageHeightInfo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnAutoPageHeightInfo.FlatAppearance.BorderSize = 0
        '
        'cboRowHeightPrefer
        '
        Me.cboRowHeightPrefer.ExButtonDock = CommonComponents.ExButtonTextBox.ExButtonDockStyle.Fill
        Me.cboRowHeightPrefer.ExGridSelectValueKey = CommonComponents.ExTextComboBox.ExGridSelectValueKeys.AllKeys
        Me.cboRowHeightPrefer.ExtendedSetValueMethod = CommonComponents.ExTextComboBox.ExtendedSetValueMethods.IdanticalKey
        Me.cboRowHeightPrefer.ImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cboRowHeightPrefer.ItemPriorityOrder = CommonComponents.ItemPriorityOders.ExactValueDefault
        Me.cboRowHeightPrefer.MouseSelectStyle = CommonComponents.ExTextComboBox.MouseSelectStyles.MapBackcolorToSelectedItem
        Me.cboRowHeightPrefer.PriorityOrder = CommonComponents.PriorityOrders.ByDisplayText
        Me.cboRowHeightPrefer.ResultMatchOptions = CType((((((CommonComponents.SearchMatchOptions.MatchValueTotally Or CommonComponents.SearchMatchOptions.MatchValuePart) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextTotally) _
                Or CommonComponents.SearchMatchOptions.MatchDisplayTextPart) _
                Or CommonComponents.SearchMatchOptions.MatchSearchString) _
                Or CommonComponents.SearchMatchOptions.MatchOtherSearchString), CommonComponents.SearchMatchOptions)
        Me.cboRowHeightPrefer.ShowHidePopupHotkey = CType((CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.F4 Or CommonComponents.ExTextComboBox.ShowHidePopupHotkeys.AltDownArrow), CommonComponents.ExTextComboBox.ShowHidePopupHotkeys)
        Me.cboRowHeightPrefer.ShowPopupDirection = CommonComponents.ShowPopupDirections.Down
        '
        'btnNdgRowPreserveInfo
        '
        Me.btnNdgRowPreserveInfo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNdgRowPreserveInfo.FlatAppearance.BorderSize = 0
        '
        'btnBlockPreserveInfo
        '
        Me.btnBlockPreserveInfo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnBlockPreserveInfo.FlatAppearance.BorderSize = 0
        '
        'btnFitPageHeigtInfo
        '
        Me.btnFitPageHeigtInfo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnFitPageHeigtInfo.FlatAppearance.BorderSize = 0
        '
        'btnInnerPageInfo
        '
        Me.btnInnerPageInfo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnInnerPageInfo.FlatAppearance.BorderSize = 0
        '
        'btnAutoPageWidthInfo
        '
        Me.btnAutoPageWidthInfo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnAutoPageWidthInfo.FlatAppearance.BorderSize = 0
        '
        'pageThietLapTORSATEC
        '
        Me.pageThietLapTORSATEC.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.pageThietLapTORSATEC.Controls.Add(Me.chkInTenDonVi)
        Me.pageThietLapTORSATEC.Location = New System.Drawing.Point(1, 25)
        Me.pageThietLapTORSATEC.Name = "pageThietLapTORSATEC"
        Me.pageThietLapTORSATEC.Padding = New System.Windows.Forms.Padding(3)
        Me.pageThietLapTORSATEC.Size = New System.Drawing.Size(707, 449)
        Me.pageThietLapTORSATEC.TabIndex = 4
        Me.pageThietLapTORSATEC.Text = "Thiết lập TORSATEC"
        '
        'chkInTenDonVi
        '
        Me.chkInTenDonVi.AutoSize = True
        Me.chkInTenDonVi.Checked = True
        Me.chkInTenDonVi.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.chkInTenDonVi.Location = New System.Drawing.Point(12, 7)
        Me.chkInTenDonVi.Name = "chkInTenDonVi"
        Me.chkInTenDonVi.Size = New System.Drawing.Size(380, 20)
        Me.chkInTenDonVi.TabIndex = 0
        Me.chkInTenDonVi.Text = "Mặc định in thông tin tên đơn vị lên mẫu in (Cửa sổ xem in cũ)"
        Me.chkInTenDonVi.ThreeState = True
        Me.ToolTip.SetToolTip(Me.chkInTenDonVi, "Mặc định in thông tin tên đơn vị lên mẫu in" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Thiết lập chỉ c" & _
                "ó tác dụng với cửa sổ xem in cũ, cửa sổ Xem in V2 bắt buộc phải thiết lập các ô " & _
                "nội dung trên mẫu để thể hiện)")
        Me.chkInTenDonVi.UseVisualStyleBackColor = True
        '
        'frmTORSATECPrtSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "frmTORSATECPrtSettings"
        Me.Controls.SetChildIndex(Me.pnlFooter, 0)
        Me.Controls.SetChildIndex(Me.tabThietLap, 0)
        Me.tabThietLap.ResumeLayout(False)
        Me.tpgThietLapChung.ResumeLayout(False)
        Me.tpgThietLapChung.PerformLayout()
        Me.tpgThietLapVungIn.ResumeLayout(False)
        Me.tpgThietLapNangCao.ResumeLayout(False)
        Me.tpgThietLapNangCao.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.txtLenhSQL.ExPanel.ResumeLayout(False)
        Me.txtLenhSQL.ResumeLayout(False)
        Me.btnShowSQLPopup.ExPanel.ResumeLayout(False)
        Me.tpgThietLapNgatTrang.ResumeLayout(False)
        Me.tpgThietLapNgatTrang.PerformLayout()
        Me.pageThietLapTORSATEC.ResumeLayout(False)
        Me.pageThietLapTORSATEC.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pageThietLapTORSATEC As System.Windows.Forms.TabPage
    Friend WithEvents chkInTenDonVi As System.Windows.Forms.CheckBox
End Class
