' Specializes the print designer for TORSATEC reports by swapping in their settings form, preview
' form, cell info and signature config through the factory overrides. Input-form checks and the
' input designer are routed through DynVelvaZaHelper. Query editing is allowed only when
' bTaiKhoanPhanMem_ is set. The InTenDonVi report property gets its own undo/redo handling.
' ApplyRptInfoProp records each change together with whether the intendonvi column was DBNull on
' each side, and RestoreChangeRptPropertyAction uses those flags to write either DBNull or the
' recorded value back into the config row.
Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms
Imports CommonPrint.ReportHelper

Imports CommonPrint
Imports LrSystemCore
Imports CommonComponents.ModSystem

Imports LrComponents.ModInput
Imports LrComponents.ScriptHelper

Imports CommonComponents

Imports CommonComponents.ContentHelper

Public Class TORSATECPrintDesigner

    Protected Class PropNames
        Inherits PrintDesigner.PropNames

        ''' <summary>
        ''' Compared with PropertyInfo.Name, so it must match the property name on
        ''' TORSATECRptInfo.
        ''' </summary>
        Public Shared Property InTenDonVi As String = "InTenDonVi"
    End Class

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region "Overrides"
    Protected Overrides Function CheckCoTlFormInput(idMauIn As Integer, ByRef msg As String) As Boolean
        ' Always passes PrintConfigs.IdLoaiMauInPrt as the template type. The result is passed
        ' through unchanged, and only the error text gets a prefix.
        Dim res = DynVelvaZaHelper.CheckCoTlFormInput(idMauIn, PrintConfigs.IdLoaiMauInPrt, msg)
        If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi nạp trạng thái có Form Input: " & msg
        Return res
    End Function

    Protected Overrides Function ShowInputConfigDialogInternal(keyInput As String, idForm As Integer, idMauIn As Integer, idLoaiMauIn As Integer, _
                                                           dicParams As Dictionary(Of String, Object), _
                                                           dicImages As Dictionary(Of String, Image), _
                                                           dicObjNames As Dictionary(Of String, String), _
                                                           keyData As String, subKeyData As String, _
                                                           owner As IWin32Window) As DialogResult
        ' Uses the current report's Id and PrintConfigs.IdLoaiMauInPrt rather than the idMauIn and
        ' idLoaiMauIn arguments, and makes the designer itself the dialog owner instead of the
        ' owner argument.
        Dim res As DialogResult = DynVelvaZaHelper.ShowInputDesigner(keyInput, idForm, _RptInfo.Id, PrintConfigs.IdLoaiMauInPrt, _
                                    dicParams, dicImages, dicObjNames, keyData, subKeyData, Me)

        Return res
    End Function

    Protected Overrides Sub OnPrintParamNeeded(e As PrintParamNeededEventArgs)
        MyBase.OnPrintParamNeeded(e)

        ' Runs after the base has filled its parameters. It copies maloaimauin into idloaimauin
        ' only when idloaimauin is absent, so a value the caller supplied is kept.
        If e.Params.ContainsKey("maloaimauin") AndAlso Not e.Params.ContainsKey("idloaimauin") Then
            e.Params.TrySetValue("idloaimauin", e.Params("maloaimauin"), True)
        End If
    End Sub

    Protected Overrides Sub InitInterface()
        MyBase.InitInterface()

        ' Without the account flag the query text box becomes read-only. With the flag, the base
        ' setting is left as is.
        If Not bTaiKhoanPhanMem_ Then rtxtQuery.ReadOnly = True
    End Sub

    Protected Overrides Function CreateFrmPrtSettings() As frmPrtSettings
        Return New frmTORSATECPrtSettings
    End Function
    Protected Overrides Function CreateFrmPrintPreview() As frmPrintPreview
        Return New frmXemInV2
    End Function

    Protected Overrides Function InitQueryConfigDialog() As frmProcDesigner
        Dim dlg As frmProcDesigner = MyBase.InitQueryConfigDialog()

        ' Editable only when the account flag is set and the designer itself is not read-only.
        dlg.ReadOnly = Not bTaiKhoanPhanMem_ OrElse Me.ReadOnly

        Return dlg
    End Function

    Protected Overrides Function CreateNewPrtCellInfo(row As DataRow) As PrtCellInfo
        ' A row builds the cell from stored data, while Nothing gives a default cell.
        If row IsNot Nothing Then
            Return New TORSATECPrtCellInfo(row, "")
        Else
            Return New TORSATECPrtCellInfo
        End If
    End Function

    Protected Overrides Function CreateNewSignatureConfig() As ISignatureConfig
        Return New TORSATECSignatureConfig
    End Function

    ''' <summary>
    ''' Both _RptInfo and rptInfoNew must be TORSATECRptInfo, or CType throws.
    ''' </summary>
    Protected Overrides Sub ApplyRptInfoProp(elm As UndoRedoElement, prop As PropertyInfo, rptInfoNew As RptInfo)
        ' Matches on PropertyInfo.Name, so only InTenDonVi is handled here and every other
        ' property goes to the base class.
        If prop.Name = PropNames.InTenDonVi Then
            Dim rpt As TORSATECRptInfo = CType(_RptInfo, TORSATECRptInfo), rptNew As TORSATECRptInfo = CType(rptInfoNew, TORSATECRptInfo)
            Dim oldVal = prop.GetValue(rpt, Nothing), newVal = prop.GetValue(rptNew, Nothing)
            ' Records a change when Nothing becomes a value or when a non-Nothing old value does
            ' not Equal the new one. Nothing to Nothing, or two equal values, adds no undo step.
            If (oldVal Is Nothing AndAlso newVal IsNot Nothing) OrElse (oldVal IsNot Nothing AndAlso Not oldVal.Equals(newVal)) Then
                prop.SetValue(rpt, newVal, Nothing)

                Dim act = New UndoRedoChangeRptPropertySender()
                Dim actSub = New UndoRedoActionPropertyChanged(act, prop, oldVal, newVal)

                ' The flags come from the config rows rather than the property values, so undo and
                ' redo can put DBNull back into the column.
                actSub.OldValueRefDBNull = IsDBNull(rpt.CfgRow.Item("intendonvi"))
                actSub.NewValueRefDBNull = IsDBNull(rptNew.CfgRow.Item("intendonvi"))

                elm.Add(actSub)
            End If

        Else
            MyBase.ApplyRptInfoProp(elm, prop, rptInfoNew)
        End If
    End Sub
    Protected Overrides Sub RestoreChangeRptPropertyAction(act As UndoRedoActionBase, undo As Boolean, _
                                                       Optional ByRef arAffectedCell() As DesignCell = Nothing, _
                                                       Optional ByRef cellRectChanged As Boolean = False)
        ' The base restore runs for every action first. For InTenDonVi this branch then writes the
        ' intendonvi column of the config row directly.
        MyBase.RestoreChangeRptPropertyAction(act, undo, arAffectedCell, cellRectChanged)

        ' Every action passed here must be an UndoRedoActionPropertyChanged, and for InTenDonVi
        ' also an UndoRedoActionModify, or CType throws.
        Dim actProp = CType(act, UndoRedoActionPropertyChanged)
        Dim rpt As TORSATECRptInfo

        If actProp.PropertyInfo.Name = PropNames.InTenDonVi Then
            rpt = CType(_RptInfo, TORSATECRptInfo)
            If undo Then
                ' Undo restores the old side and redo the new side, choosing DBNull whenever the
                ' recorded flag says the column was null when the change was made.
                If actProp.OldValueRefDBNull Then
                    _RptInfo.CfgRow("intendonvi") = DBNull.Value
                Else
                    _RptInfo.CfgRow("intendonvi") = CType(actProp, UndoRedoActionModify).OldValue
                End If
            Else
                If actProp.NewValueRefDBNull Then
                    _RptInfo.CfgRow("intendonvi") = DBNull.Value
                Else
                    _RptInfo.CfgRow("intendonvi") = CType(actProp, UndoRedoActionModify).NewValue
                End If
            End If
        End If
    End Sub
#End Region

End Class
