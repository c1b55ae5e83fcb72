' Holds a predefined signature setup (keys, name, description, key data and signing options) and
' pushes it onto a fingerprint config object. Both SetData overloads cast their argument to
' IBVSTFingerprintConfig and hand it to SetDataInternal, which copies the values across. Cloning
' goes through the copy constructor. That constructor calls InitClass to build reflection lists
' once into Shared fields, then copies every listed field from the source. DoInitClass fills those
' Shared caches on first use, and the protected read-only properties read them back; the
' parameterless constructor does not fill them.
Imports LrSystemCore

Imports CommonComponents
Imports CommonInput
Imports CommonPrint
Imports LrComponents


Public Class TORSATECFingerprintPredef
    Implements IFingerprintPredef
    Implements IInputFingerprintPredef
    Implements ICloneable

#Region "Public Properties"
    ''' <summary>
    ''' Backing fields are Protected so derived types can read and set them directly; the string
    ''' ones start as empty strings rather than Nothing.
    ''' </summary>
    Protected _SignKey As String = ""
    Public Property SignKey As String Implements IInputFingerprintPredef.SignKey, IFingerprintPredef.SignKey
        Get
            Return _SignKey
        End Get
        Set(value As String)
            _SignKey = value
        End Set
    End Property

    ''' <summary>
    ''' RepSignKey belongs to neither implemented interface; SetDataInternal passes it on only when
    ''' the target is a TORSATECFingerprintConfig.
    ''' </summary>
    Protected _RepSignKey As String = ""
    Public Property RepSignKey As String
        Get
            Return _RepSignKey
        End Get
        Set(value As String)
            _RepSignKey = value
        End Set
    End Property

    Protected _SignName As String = ""
    Public Property SignName As String Implements IInputFingerprintPredef.SignName, IFingerprintPredef.SignName
        Get
            Return _SignName
        End Get
        Set(value As String)
            _SignName = value
        End Set
    End Property

    Protected _Description As String = ""
    Public Property Description As String Implements IInputFingerprintPredef.Description, IFingerprintPredef.Description
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property

    Protected _KeyData As String = ""
    ''' <summary>
    ''' Nothing is stored as an empty string, so readers of KeyData never get Nothing back;
    ''' SubKeyData follows the same rule.
    ''' </summary>
    Public Overridable Property KeyData As String
        Get
            Return _KeyData
        End Get
        Set(value As String)
            If value Is Nothing Then
                value = ""
            End If
            _KeyData = value
        End Set
    End Property

    Protected _SubKeyData As String = ""
    Public Overridable Property SubKeyData As String
        Get
            Return _SubKeyData
        End Get
        Set(value As String)
            If value Is Nothing Then
                value = ""
            End If
            _SubKeyData = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults are ChuKyTrenBN True, AiDuocKy KhongChoPhepKy and IsPredefined True, so a fresh
    ''' instance passes exactly these to a config unless they are changed first.
    ''' </summary>
    Protected _ChuKyTrenBN As Boolean = True
    Public Overridable Property ChuKyTrenBN As Boolean
        Get
            Return _ChuKyTrenBN
        End Get
        Set(value As Boolean)
            _ChuKyTrenBN = value
        End Set
    End Property

    Protected _AiDuocKy As AiDuocKys = AiDuocKys.KhongChoPhepKy
    Public Overridable Property AiDuocKy As AiDuocKys
        Get
            Return _AiDuocKy
        End Get
        Set(value As AiDuocKys)
            _AiDuocKy = value
        End Set
    End Property

    Protected _IsPredefined As Boolean = True
    Public Overridable Property IsPredefined As Boolean
        Get
            Return _IsPredefined
        End Get
        Set(value As Boolean)
            _IsPredefined = value
        End Set
    End Property

    Protected _ObsoleteMsg As String = ""
    Public Property ObsoleteMsg As String Implements IInputFingerprintPredef.ObsoleteMsg, IFingerprintPredef.ObsoleteMsg
        Get
            Return _ObsoleteMsg
        End Get
        Set(value As String)
            _ObsoleteMsg = value
        End Set
    End Property
#End Region

#Region "Protected Properties"
    ''' <summary>
    ''' Lazily creates one instance with the parameterless constructor, so it carries the declared
    ''' field defaults; it lives in a Shared field and is reused by every instance.
    ''' </summary>
    Protected Overridable ReadOnly Property BlankObject As TORSATECFingerprintPredef
        Get
            If _BlankObject Is Nothing Then
                _BlankObject = New TORSATECFingerprintPredef
            End If
            Return _BlankObject
        End Get
    End Property

    ''' <summary>
    ''' These properties expose the Shared caches; the list and dictionary caches stay Nothing until
    ''' InitClass has run once, and within this class only the copy constructor calls it.
    ''' </summary>
    Protected Overridable ReadOnly Property LstAllProps As List(Of Reflection.PropertyInfo)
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

    Protected Overridable ReadOnly Property LstObjFields As List(Of Reflection.FieldInfo)
        Get
            Return _LstObjFields
        End Get
    End Property

    Protected Overridable ReadOnly Property LstObjSetProps As List(Of Reflection.PropertyInfo)
        Get
            Return _LstObjSetProps
        End Get
    End Property

    Protected Overridable ReadOnly Property DicPropVsCol As Dictionary(Of Reflection.PropertyInfo, String)
        Get
            Return _DicPropVsCol
        End Get
    End Property

    Protected Overridable ReadOnly Property DicNameVsProp As Dictionary(Of String, Reflection.PropertyInfo)
        Get
            Return _DicNameVsProp
        End Get
    End Property

    Protected Overridable ReadOnly Property DicFieldNameVsProp As Dictionary(Of String, Reflection.PropertyInfo)
        Get
            Return _DicFieldNameVsProp
        End Get
    End Property

    Protected Overridable ReadOnly Property DicPropVsFieldName As Dictionary(Of Reflection.PropertyInfo, String)
        Get
            Return _DicPropVsFieldName
        End Get
    End Property
#End Region

#Region "Public Overridable Methods"
    ''' <summary>
    ''' Both overloads cast with CType, so an argument that does not implement
    ''' IBVSTFingerprintConfig raises InvalidCastException before anything is copied.
    ''' </summary>
    Public Overridable Sub SetData(obj As IFingerprintConfig) Implements IFingerprintPredef.SetData
        SetDataInternal(CType(obj, IBVSTFingerprintConfig))
    End Sub

    Public Overridable Sub SetData(obj As IInputFingerprintConfig) Implements IInputFingerprintPredef.SetData
        SetDataInternal(CType(obj, IBVSTFingerprintConfig))
    End Sub
#End Region

#Region "Protected Overridable Methods"
    ''' <summary>
    ''' The Shared fields are passed ByRef so DoInitClass can assign them in place.
    ''' </summary>
    Protected Overridable Sub InitClass()
        DoInitClass(_LstAllProps, _LstObjFields, _LstObjSetProps, _DicPropVsCol, _DicNameVsProp, _DicFieldNameVsProp, _DicPropVsFieldName)
    End Sub

    ''' <summary>
    ''' Builds the reflection caches only once: a non-Nothing lstObjFields means they already exist
    ''' and the method returns at once, so later calls cost nothing.
    ''' </summary>
    Protected Overridable Sub DoInitClass(ByRef lstAllProps As List(Of Reflection.PropertyInfo), ByRef lstObjFields As List(Of Reflection.FieldInfo), ByRef lstObjSetProps As List(Of Reflection.PropertyInfo), ByRef dicPropVsCol As Dictionary(Of Reflection.PropertyInfo, String), ByRef dicNameVsProp As Dictionary(Of String, Reflection.PropertyInfo), ByRef dicFieldNameVsProp As Dictionary(Of String, Reflection.PropertyInfo), ByRef dicPropVsFieldName As Dictionary(Of Reflection.PropertyInfo, String))
        If lstObjFields IsNot Nothing Then
            Exit Sub
        End If

        ' Instance fields of the runtime type, public and non-public; this is exactly the list the
        ' copy constructor copies.
        lstObjFields = Me.GetType.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).ToList

        lstAllProps = Me.GetType.GetProperties(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).ToList

        ' Only writable properties go into the name maps and the column map.
        lstObjSetProps = (From o As Reflection.PropertyInfo In lstAllProps
                          Where o.CanWrite).ToList
        dicNameVsProp = New Dictionary(Of String, Reflection.PropertyInfo)
        dicFieldNameVsProp = New Dictionary(Of String, Reflection.PropertyInfo)
        dicPropVsFieldName = New Dictionary(Of Reflection.PropertyInfo, String)
        Dim attField As FieldNameAttribute = Nothing
        Dim fname As String = ""
        ' Three lookups per property: lowercase property name, lowercase field name
        ' (FieldNameAttribute's FieldName when present, else the property name) and property to
        ' field name. For example, SignKey without the attribute gives the keys signkey and
        ' signkey and the field name SignKey. Dictionary.Add throws ArgumentException if two
        ' writable properties lower-case to the same key.
        For Each p As Reflection.PropertyInfo In lstObjSetProps
            attField = p.GetCustomAttributes(GetType(FieldNameAttribute), True).FirstOrDefault
            fname = If(attField Is Nothing, p.Name, attField.FieldName)
            dicNameVsProp.Add(p.Name.ToLower, p)
            dicFieldNameVsProp.Add(fname.ToLower, p)
            dicPropVsFieldName.Add(p, fname)
        Next

        dicPropVsCol = New Dictionary(Of Reflection.PropertyInfo, String)
        Dim attCol As DataColumnAttribute = Nothing
        Dim cname As String
        ' Properties with no DataColumnAttribute, or whose column name is empty, are left out of
        ' dicPropVsCol.
        For Each p As Reflection.PropertyInfo In lstObjSetProps
            attCol = p.GetCustomAttributes(GetType(DataColumnAttribute), True).FirstOrDefault
            cname = If(attCol Is Nothing, "", attCol.ColumnName)
            If Not ModSystem.IsNullOrEmpty(cname) Then
                dicPropVsCol.Add(p, cname)
            End If
        Next
    End Sub

    Protected Overridable Sub SetDataInternal(obj As IBVSTFingerprintConfig)
        ' IsPredefined, SignKey, KeyData, SubKeyData, AiDuocKy and ChuKyTrenBN are written
        ' unconditionally, even when they are empty strings.
        obj.IsPredefined = Me.IsPredefined
        obj.SignKey = Me.SignKey
        ' RepSignKey is not part of IBVSTFingerprintConfig, so it is copied only when the target
        ' is a TORSATECFingerprintConfig.
        If GetType(TORSATECFingerprintConfig).IsAssignableFrom(obj.GetType) Then
            CType(obj, TORSATECFingerprintConfig).RepSignKey = Me.RepSignKey
        End If

        ' SignName and Description are copied only when non-empty, so an empty predefined value
        ' keeps whatever the target already holds.
        If Not ModSystem.IsNullOrEmpty(Me.SignName) Then
            obj.SignName = Me.SignName
        End If
        If Not ModSystem.IsNullOrEmpty(Me.Description) Then
            obj.Description = Me.Description
        End If
        obj.KeyData = Me.KeyData
        obj.SubKeyData = Me.SubKeyData
        obj.AiDuocKy = Me.AiDuocKy
        obj.ChuKyTrenBN = Me.ChuKyTrenBN
    End Sub
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Delegates to the copy constructor, so the clone is produced by a field-by-field reflection
    ''' copy.
    ''' </summary>
    Public Overridable Function Clone() As Object Implements ICloneable.Clone
        Return New TORSATECFingerprintPredef(Me)
    End Function
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Leaves the reflection caches untouched; fields keep their declared defaults.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' InitClass must run first because LstObjFields is Nothing until the caches are built. Field
    ''' initializers have already run, and the loop overwrites each one with the source's value;
    ''' reference values are assigned, not deep-copied.
    ''' </summary>
    Public Sub New(obj As TORSATECFingerprintPredef)
        InitClass()

        For Each fi As Reflection.FieldInfo In LstObjFields.ToArray
            fi.SetValue(Me, fi.GetValue(obj))
        Next
    End Sub
#End Region

#Region "Private Shared Members"
    ''' <summary>
    ''' Shared across all instances, so DoInitClass's guard lets the caches be built once and reused
    ''' by every later copy.
    ''' </summary>
    Private Shared _BlankObject As TORSATECFingerprintPredef = Nothing
    Private Shared _LstAllProps As List(Of Reflection.PropertyInfo) = Nothing
    Private Shared _HashExcFields As New HashSet(Of String)
    Private Shared _HashExcProps As New HashSet(Of String)
    '''<summary>
    '''Danh sách các public và private fields của class này và các class con.
    '''</summary>
    Private Shared _LstObjFields As List(Of Reflection.FieldInfo) = Nothing
    '''<summary>
    '''Danh sách các public và private property của class này và class cha mà settable.
    '''</summary>
    Private Shared _LstObjSetProps As List(Of Reflection.PropertyInfo) = Nothing
    Private Shared _DicPropVsCol As Dictionary(Of Reflection.PropertyInfo, String) = Nothing
    Private Shared _DicNameVsProp As Dictionary(Of String, Reflection.PropertyInfo) = Nothing
    Private Shared _DicFieldNameVsProp As Dictionary(Of String, Reflection.PropertyInfo) = Nothing
    Private Shared _DicPropVsFieldName As Dictionary(Of Reflection.PropertyInfo, String) = Nothing
#End Region

End Class
