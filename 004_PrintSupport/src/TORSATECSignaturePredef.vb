' Holds a predefined signature definition: key, name, description, the table and columns that
' locate signer and signed-state data, a filter, a loading procedure and signing rules. SetData
' copies it onto signature config objects for both the print and the input interface. Both
' overloads funnel into SetDataInternal, which uses the target as IBVSTSignatureConfig. Copying
' one instance to another is done by reflection. The copy constructor has InitClass build shared
' caches of fields, properties and attribute-derived names once, then copies every instance field
' from the source.
Imports System.Reflection

Imports CommonPrint
Imports CommonPrint.ReportHelper

Imports CommonComponents
Imports CommonComponents.ModSystem
Imports CommonComponents.ContentHelper
Imports CommonComponents.DBServices

Imports CommonInput

Public Class TORSATECSignaturePredef
    Implements ISignaturePredef
    Implements IInputSignaturePredef
    Implements ICloneable

    Protected _SignatureKey As String = ""
    Protected _SignatureName As String = ""
    Protected _Description As String = ""
    Protected _KeyData As String = ""
    Protected _SubKeyData As String = ""
    Protected _TableName As String = ""
    Protected _ColumnMaNV As String = ""
    Protected _ColumnDaKy As String = ""
    Protected _SQLWhere As String = ""
    Protected _ProcNapDuLieuKy As String = ""
    Protected _ChuKyTrenBN As Boolean = True
    ''' <summary>
    ''' Zero means "not set". SetDataInternal copies DuLieuKy only when it is non-zero.
    ''' </summary>
    Protected _DuLieuKy As DuLieuKys = 0
    ''' <summary>
    ''' Starts at KhongChoPhepKy and, unlike DuLieuKy, is always copied to the target config.
    ''' </summary>
    Protected _AiDuocKy As AiDuocKys = AiDuocKys.KhongChoPhepKy
    ''' <summary>
    ''' Defaults to True and is written onto every target config.
    ''' </summary>
    Protected _IsPredefined As Boolean = True
    Protected _ObsoleteMsg As String = ""

    ''' <summary>
    ''' Created on first access through BlankObject and then shared by all instances.
    ''' </summary>
    Private Shared _BlankObject As TORSATECSignaturePredef = Nothing
    Private Shared _LstAllProps As List(Of PropertyInfo) = Nothing

    Private Shared _HashExcFields As New HashSet(Of String)()
    Private Shared _HashExcProps As New HashSet(Of String)()

    ''' <summary>
    ''' Reflection caches shared by all instances. They stay Nothing until InitClass runs, which
    ''' only the copy constructor triggers, and are filled once after that.
    ''' </summary>
    Private Shared _LstObjFields As List(Of FieldInfo) = Nothing
    Private Shared _LstObjSetProps As List(Of PropertyInfo) = Nothing
    Private Shared _DicPropVsCol As Dictionary(Of PropertyInfo, String) = Nothing
    Private Shared _DicNameVsProp As Dictionary(Of String, PropertyInfo) = Nothing
    Private Shared _DicFieldNameVsProp As Dictionary(Of String, PropertyInfo) = Nothing
    Private Shared _DicPropVsFieldName As Dictionary(Of PropertyInfo, String) = Nothing

    Public Property SignatureKey As String Implements ISignaturePredef.SignatureKey, IInputSignaturePredef.SignatureKey
        Get
            Return _SignatureKey
        End Get
        Set(ByVal value As String)
            _SignatureKey = value
        End Set
    End Property
    Public Property SignatureName As String Implements ISignaturePredef.SignatureName, IInputSignaturePredef.SignatureName
        Get
            Return _SignatureName
        End Get
        Set(ByVal value As String)
            _SignatureName = value
        End Set
    End Property
    Public Property Description As String Implements ISignaturePredef.Description, IInputSignaturePredef.Description
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Public Overridable Property KeyData() As String
        Get
            Return _KeyData
        End Get
        Set(ByVal value As String)
            ' Nothing is stored as an empty string. SubKeyData, TableName, ColumnMaNV, ColumnDaKy
            ' and SQLWhere do the same, but ProcNapDuLieuKy and the interface-bound strings store
            ' Nothing as given.
            If value Is Nothing Then value = ""
            _KeyData = value
        End Set
    End Property
    Public Overridable Property SubKeyData() As String
        Get
            Return _SubKeyData
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = ""
            _SubKeyData = value
        End Set
    End Property
    Public Overridable Property TableName As String
        Get
            Return _TableName
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = ""
            _TableName = value
        End Set
    End Property
    Public Overridable Property ColumnMaNV As String
        Get
            Return _ColumnMaNV
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = ""
            _ColumnMaNV = value
        End Set
    End Property
    Public Overridable Property ColumnDaKy As String
        Get
            Return _ColumnDaKy
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = ""
            _ColumnDaKy = value
        End Set
    End Property
    Public Overridable Property SQLWhere As String
        Get
            Return _SQLWhere
        End Get
        Set(ByVal value As String)
            If value Is Nothing Then value = ""
            _SQLWhere = value
        End Set
    End Property
    Public Overridable Property ProcNapDuLieuKy As String
        Get
            Return _ProcNapDuLieuKy
        End Get
        Set(ByVal value As String)
            _ProcNapDuLieuKy = value
        End Set
    End Property
    Public Overridable Property ChuKyTrenBN As Boolean
        Get
            Return _ChuKyTrenBN
        End Get
        Set(ByVal value As Boolean)
            _ChuKyTrenBN = value
        End Set
    End Property
    Public Overridable Property DuLieuKy As DuLieuKys
        Get
            Return _DuLieuKy
        End Get
        Set(ByVal value As DuLieuKys)
            _DuLieuKy = value
        End Set
    End Property
    Public Overridable Property AiDuocKy As AiDuocKys
        Get
            Return _AiDuocKy
        End Get
        Set(ByVal value As AiDuocKys)
            _AiDuocKy = value
        End Set
    End Property
    Public Overridable Property IsPredefined As Boolean
        Get
            Return _IsPredefined
        End Get
        Set(ByVal value As Boolean)
            _IsPredefined = value
        End Set
    End Property
    Public Property ObsoleteMsg As String Implements ISignaturePredef.ObsoleteMsg, IInputSignaturePredef.ObsoleteMsg
        Get
            Return _ObsoleteMsg
        End Get
        Set(ByVal value As String)
            _ObsoleteMsg = value
        End Set
    End Property

    Protected Overridable ReadOnly Property BlankObject As TORSATECSignaturePredef
        Get
            If _BlankObject Is Nothing Then _BlankObject = New TORSATECSignaturePredef
            Return _BlankObject
        End Get
    End Property

    ''' <summary>
    ''' These accessors return the shared caches, or Nothing before InitClass has run.
    ''' </summary>
    Protected Overridable ReadOnly Property LstAllProps As List(Of PropertyInfo)
        Get
            Return _LstAllProps
        End Get
    End Property

    Protected Overridable ReadOnly Property HashExcFields As HashSet(Of String)
        Get
            Return _HashExcFields
        End Get
    End Property

    Protected Overridable ReadOnly Property HashExcProps As HashSet(Of String)
        Get
            Return _HashExcProps
        End Get
    End Property

    Protected Overridable ReadOnly Property LstObjFields As List(Of FieldInfo)
        Get
            Return _LstObjFields
        End Get
    End Property

    Protected Overridable ReadOnly Property LstObjSetProps As List(Of PropertyInfo)
        Get
            Return _LstObjSetProps
        End Get
    End Property

    Protected Overridable ReadOnly Property DicPropVsCol As Dictionary(Of PropertyInfo, String)
        Get
            Return _DicPropVsCol
        End Get
    End Property

    Protected Overridable ReadOnly Property DicNameVsProp As Dictionary(Of String, PropertyInfo)
        Get
            Return _DicNameVsProp
        End Get
    End Property

    Protected Overridable ReadOnly Property DicFieldNameVsProp As Dictionary(Of String, PropertyInfo)
        Get
            Return _DicFieldNameVsProp
        End Get
    End Property

    Protected Overridable ReadOnly Property DicPropVsFieldName As Dictionary(Of PropertyInfo, String)
        Get
            Return _DicPropVsFieldName
        End Get
    End Property

    ''' <summary>
    ''' Both interface overloads share one implementation, so print and input configs receive
    ''' identical values.
    ''' </summary>
    Public Overridable Sub SetData(obj As ISignatureConfig) Implements ISignaturePredef.SetData
        SetDataInternal(obj)
    End Sub
    Public Overridable Sub SetData(obj As IInputSignatureConfig) Implements IInputSignaturePredef.SetData
        SetDataInternal(obj)
    End Sub

    Protected Overridable Sub InitClass()
        ' Passes the shared fields ByRef so that DoInitClass assigns them in place.
        DoInitClass(_LstAllProps, _LstObjFields, _LstObjSetProps, _DicPropVsCol, _DicNameVsProp, _DicFieldNameVsProp, _DicPropVsFieldName)
    End Sub

    Protected Overridable Sub DoInitClass(ByRef lstAllProps As List(Of PropertyInfo), _
                                ByRef lstObjFields As List(Of FieldInfo), ByRef lstObjSetProps As List(Of PropertyInfo), _
                                ByRef dicPropVsCol As Dictionary(Of PropertyInfo, String), ByRef dicNameVsProp As Dictionary(Of String, PropertyInfo), _
                                ByRef dicFieldNameVsProp As Dictionary(Of String, PropertyInfo), ByRef dicPropVsFieldName As Dictionary(Of PropertyInfo, String))
        ' Guarding on the field list makes the reflection scan run only once. The other caches are
        ' taken as filled whenever the field list is.
        If lstObjFields IsNot Nothing Then Exit Sub

        ' Reads public and non-public instance members of the runtime type, which includes all the
        ' protected backing fields declared here.
        lstObjFields = Me.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).ToList
        lstAllProps = Me.GetType().GetProperties(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).ToList
        lstObjSetProps = lstAllProps.Where(Function(o) o.CanWrite).ToList

        dicNameVsProp = New Dictionary(Of String, PropertyInfo)
        dicFieldNameVsProp = New Dictionary(Of String, PropertyInfo)
        dicPropVsFieldName = New Dictionary(Of PropertyInfo, String)
        Dim dcAttrFName As FieldNameAttribute = Nothing, fName As String = ""
        For Each i In lstObjSetProps
            dcAttrFName = CType(i.GetCustomAttributes(GetType(FieldNameAttribute), True).FirstOrDefault, FieldNameAttribute)
            ' A FieldNameAttribute overrides the property name. For example, KeyData without the
            ' attribute becomes "keydata" in dicFieldNameVsProp. Keys are lower-cased, so two
            ' names that differ only in case make Add throw.
            fName = If(dcAttrFName Is Nothing, i.Name, dcAttrFName.FieldName)
            dicNameVsProp.Add(i.Name.ToLower, i) : dicFieldNameVsProp.Add(fName.ToLower, i) : dicPropVsFieldName.Add(i, fName)
        Next

        dicPropVsCol = New Dictionary(Of PropertyInfo, String)
        Dim dcAttrDc As DataColumnAttribute = Nothing, strCol As String
        For Each i In lstObjSetProps
            dcAttrDc = CType(i.GetCustomAttributes(GetType(DataColumnAttribute), True).FirstOrDefault, DataColumnAttribute)
            ' Properties with no DataColumnAttribute, or with an empty column name, are left out
            ' of dicPropVsCol.
            strCol = If(dcAttrDc Is Nothing, "", dcAttrDc.ColumnName)
            If Not IsNullOrEmpty(strCol) Then dicPropVsCol.Add(i, strCol)
        Next
    End Sub

    Protected Overridable Sub SetDataInternal(obj As IBVSTSignatureConfig)
        ' Most values overwrite the target unconditionally. SignatureName and Description are
        ' copied only when non-empty, so the target keeps its own text otherwise.
        obj.IsPredefined = IsPredefined

        obj.SignatureKey = SignatureKey
        If Not IsNullOrEmpty(SignatureName) Then obj.SignatureName = SignatureName
        If Not IsNullOrEmpty(Description) Then obj.Description = Description

        obj.KeyData = KeyData
        obj.SubKeyData = SubKeyData
        obj.TableName = TableName
        obj.ColumnMaNV = ColumnMaNV
        obj.ColumnDaKy = ColumnDaKy
        obj.SQLWhere = SQLWhere
        obj.ProcNapDuLieuKy = ProcNapDuLieuKy
        obj.AiDuocKy = AiDuocKy

        obj.ChuKyTrenBN = ChuKyTrenBN
        ' When DuLieuKy is 0, the target keeps its existing value.
        If DuLieuKy <> 0 Then obj.DuLieuKy = DuLieuKy
    End Sub

    Public Overridable Function Clone() As Object Implements ICloneable.Clone
        ' Makes a shallow, field-by-field copy through the copy constructor.
        Return New TORSATECSignaturePredef(Me)
    End Function
    ''' <summary>
    ''' Leaves the reflection caches untouched. Only the copy constructor initializes them.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Copies every instance field of the runtime type from obj by reflection, so obj must carry
    ''' all those fields or GetValue throws.
    ''' </summary>
    Public Sub New(obj As TORSATECSignaturePredef)
        InitClass()

        'fields
        Dim aryFields = LstObjFields.ToArray
        For Each objInfo In aryFields
            objInfo.SetValue(Me, objInfo.GetValue(obj))
        Next
    End Sub
End Class
