' Print-cell description that extends PrtCellInfo with one extra string setting,
' SmartCellExConfig. The setting maps to the data column smartcellexcfg and is edited in a
' property grid through TORSATECSmartCellExConfigEditor. Every constructor forwards to the
' matching base constructor, and Copy and Clone both go through the copy constructor so copies
' keep the derived type.
Imports System.ComponentModel

Imports CommonComponents
Imports CommonPrint

''' <summary>
''' The custom TypeDescriptionProvider supplies the property descriptors that designers and property
''' grids see for this type.
''' </summary>
<TypeDescriptionProvider(GetType(TORSATECPrtCellInfoTypeDescriptionProvider))>
Public Class TORSATECPrtCellInfo
    Inherits PrtCellInfo

#Region "Public Properties"
    <CommonComponents.DataColumn("smartcellexcfg")>
    <Category("ExtendedConfigs")>
    <ZOrder(2)>
    <DefaultValue("")>
    <DisplayName("SmartCellE&xConfig")>
    <Description("Các thiết lập mở rộng liên quan đến Cell")>
    <Editor(GetType(TORSATECSmartCellExConfigEditor), GetType(Drawing.Design.UITypeEditor))>
    Public Overridable Property SmartCellExConfig As String
        Get
            Return _SmartCellExConfig
        End Get
        Set(value As String)
            _SmartCellExConfig = value
        End Set
    End Property
#End Region

#Region "Public Overloading Methods"
    ''' <summary>
    ''' Overrides the base Copy so callers holding a PrtCellInfo still receive a
    ''' TORSATECPrtCellInfo.
    ''' </summary>
    Public Overrides Function Copy() As PrtCellInfo
        Return New TORSATECPrtCellInfo(Me)
    End Function
#End Region

#Region "Public Methods"
    Public Function Clone() As Object
        Return New TORSATECPrtCellInfo(Me)
    End Function
#End Region

#Region "Constructors"
    Public Sub New(rowIndex As Integer, colIndex As Integer, blockNo As Integer, contentArea As ContentAreas, name As String)
        MyBase.New(rowIndex, colIndex, blockNo, contentArea, name)
    End Sub

    Public Sub New(rowIndex As Integer, colIndex As Integer, blockNo As Integer, contentArea As ContentAreas)
        MyBase.New(rowIndex, colIndex, blockNo, contentArea)
    End Sub

    Public Sub New(row As DataRow, excCols As String)
        MyBase.New(row, excCols)
    End Sub

    Public Sub New(row As DataRow)
        MyBase.New(row)
    End Sub

    ''' <summary>
    ''' The cast makes the call bind to the base overload that takes a PrtCellInfo.
    ''' </summary>
    Public Sub New(obj As TORSATECPrtCellInfo)
        MyBase.New(CType(obj, PrtCellInfo))
    End Sub

    Public Sub New(obj As PrtCell)
        MyBase.New(obj)
    End Sub

    Public Sub New(rptInfo As RptInfo, area As ContentAreas)
        MyBase.New(rptInfo, area)
    End Sub

    Public Sub New(rptInfo As RptInfo)
        MyBase.New(rptInfo)
    End Sub

    Public Sub New()
    End Sub
#End Region

End Class
