' Report settings that add one flag, InTenDonVi, on top of RptInfo and keep it in step with an
' intendonvi data column. Each read from a row (GetData, GetDataFromColumns) runs the base read
' and then GetCustomData. Each write (SetData, SetDataToColumns) runs the base write and then
' SetCustomData. The flag's default comes from ModThietLap.boMacDinhTenDonViCsXemIn and is True
' only when that setting is 0. CfgRow, when present, takes part in both directions.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing

Imports CommonComponents
Imports CommonPrint
Imports LrSystemCore

Public Class TORSATECRptInfo
    Inherits RptInfo

#Region "Public Overloading Properties"
    ''' <summary>
    ''' Unit-name printing flag; each constructor resets it to the system default through InitClass, and the copy constructor then takes the source value.
    ''' </summary>
    Protected _InTenDonVi As Boolean = True
    <DisplayName("AutoNormalizeText")>
    <Description("In tên đơn vị lên mẫu in")>
    Public Property InTenDonVi As Boolean
        Get
            Return _InTenDonVi
        End Get
        Set(value As Boolean)
            _InTenDonVi = value
        End Set
    End Property
#End Region

#Region "Overloading Methods"
    Public Overrides Sub GetData(row As System.Data.DataRow, excCols As String)
        MyBase.GetData(row, excCols)
        GetCustomData(row)
    End Sub

    Public Overrides Sub GetDataFromColumns(row As System.Data.DataRow, cols As String)
        MyBase.GetDataFromColumns(row, cols)
        GetCustomData(row)
    End Sub

    Public Overrides Sub SetData(row As System.Data.DataRow, excCols As String)
        MyBase.SetData(row, excCols)
        SetCustomData(row)
    End Sub

    Public Overrides Sub SetDataToColumns(row As System.Data.DataRow, cols As String)
        MyBase.SetDataToColumns(row, cols)
        SetCustomData(row)
    End Sub

    Public Overrides Function Clone() As Object
        Return New TORSATECRptInfo(Me)
    End Function
#End Region

#Region "Private/Protected Methods"
    Protected Overridable Sub InitClass()
        ' Example: boMacDinhTenDonViCsXemIn 0 gives True; any other value gives False.
        _InTenDonVi = (ModThietLap.boMacDinhTenDonViCsXemIn = 0)
    End Sub

    Protected Overridable Sub GetCustomData(row As System.Data.DataRow)
        ' Rows without the column leave the flag and CfgRow unchanged; a DBNull cell resets the
        ' flag to the system default instead of keeping the previous value.
        If row.Table.Columns.Contains("intendonvi") Then
            If Not ModSystem.IsDBNull(row("intendonvi")) Then
                Me.InTenDonVi = CBool(row("intendonvi"))
            Else
                Me.InTenDonVi = (ModThietLap.boMacDinhTenDonViCsXemIn = 0)
            End If


            ' The raw cell value, DBNull included, is mirrored into CfgRow, so a later
            ' SetCustomData writes the same value back.
            If Not Me.CfgRow Is Nothing Then
                Me.CfgRow("intendonvi") = row("intendonvi")

            End If
        End If

    End Sub

    Protected Overridable Sub SetCustomData(row As DataRow)
        If row.Table.Columns.Contains("intendonvi") Then
            ' CfgRow's value wins; otherwise a non-null cell is overwritten with the property, and
            ' a null cell is filled only when the property differs from the default. Example: with
            ' the setting 0 the default is True, so InTenDonVi True leaves the cell DBNull, while
            ' False writes False.
            If Not Me.CfgRow Is Nothing Then
                row("intendonvi") = Me.CfgRow("intendonvi")
            ElseIf Not ModSystem.IsDBNull(row("intendonvi")) Then
                row("intendonvi") = Me.InTenDonVi
            ElseIf ModSystem.IsDBNull(row("intendonvi")) AndAlso Not (Me.InTenDonVi = (ModThietLap.boMacDinhTenDonViCsXemIn = 0)) Then
                row("intendonvi") = Me.InTenDonVi
            End If
        End If
    End Sub
#End Region

#Region "Constructors"
    Public Sub New(name As String, text As String, defaultCellHeight As Double, defaultFont As Font)
        MyBase.New(name, text, defaultCellHeight, defaultFont)
        InitClass()
    End Sub

    Public Sub New(name As String, text As String, paperKind As PaperKind, landscape As Boolean, marginLeft As Double, marginTop As Double, marginRight As Double, marginBottom As Double, defaultCellHeight As Double, defaultFont As Font)
        MyBase.New(name, text, paperKind, landscape, marginLeft, marginTop, marginRight, marginBottom, defaultCellHeight, defaultFont)
        InitClass()
    End Sub

    Public Sub New(row As System.Data.DataRow, excCols As String)
        MyBase.New(row, excCols)
        InitClass()
    End Sub

    Public Sub New(row As System.Data.DataRow)
        MyBase.New(row)
        InitClass()
    End Sub

    ''' <summary>
    ''' InitClass sets the default first, then the source's flag replaces it.
    ''' </summary>
    Public Sub New(obj As TORSATECRptInfo)
        MyBase.New(CType(obj, RptInfo))
        InitClass()
        _InTenDonVi = obj.InTenDonVi
    End Sub

    Public Sub New()
        InitClass()
    End Sub
#End Region

End Class
