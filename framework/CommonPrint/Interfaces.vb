Imports System.Reflection

Namespace CommonPrint
    ''' <summary>Configuration of one signature slot of a template (prtthietlapkyso).</summary>
    Public Interface ISignatureConfig
        Inherits ICloneable
        Property SignatureKey As String
        Property SignatureName As String
        Property Description As String
        Property SignatureTitle As String
        Property SignatureSubtitle As String
        Property SignatureOrder As Integer
        ''' <summary>
        ''' In SignatureConfig this reads "name=value;..." text.
        ''' </summary>
        Sub ValueFromString(value As String)
        ''' <summary>
        ''' signData and cellInfo are untyped. The SignatureConfig implementation ignores both and
        ''' uses only the configured texts.
        ''' </summary>
        Function GetSignTitle(signData As Object, cellInfo As Object, html As Boolean) As String
        Function GetSignSubtitle(signData As Object, cellInfo As Object, html As Boolean) As String
    End Interface

    ''' <summary>Configuration of one fingerprint slot of a template (prtthietlapvantay).</summary>
    Public Interface IFingerprintConfig
        Inherits ICloneable
        ''' <summary>
        ''' Mirrors ISignatureConfig for fingerprints, without the title, subtitle and order
        ''' properties.
        ''' </summary>
        Property SignKey As String
        Property SignName As String
        Property Description As String
        Sub ValueFromString(value As String)
        Function GetSignTitle(signData As Object, cellInfo As Object, html As Boolean) As String
        Function GetSignSubtitle(signData As Object, cellInfo As Object, html As Boolean) As String
    End Interface

    ''' <summary>A signature slot known in advance by the program; fills a config.</summary>
    Public Interface ISignaturePredef
        Property SignatureKey As String
        Property SignatureName As String
        Property Description As String
        Property ObsoleteMsg As String
        Sub SetData(obj As ISignatureConfig)
    End Interface

    ''' <summary>
    ''' Fills an IFingerprintConfig the way ISignaturePredef fills a signature config.
    ''' </summary>
    Public Interface IFingerprintPredef
        Property SignKey As String
        Property SignName As String
        Property Description As String
        Property ObsoleteMsg As String
        Sub SetData(obj As IFingerprintConfig)
    End Interface

    ''' <summary>Data of a done signature, shown in a signature cell.</summary>
    Public Interface ISignatureData
        Property SignatureKey As String
        Property MaNV As String
        Property TenNV As String
        Property ThoiGianKy As DateTime
        Property SignImage As Image
    End Interface

    Public Interface IFingerprintData
        Property SignKey As String
        Property MaBN As String
        Property TenBN As String
        Property ThoiGianKy As DateTime
        Property FingerprintImage As Image
    End Interface

    ''' <summary>Extended setup of a smart cell (signature, fingerprint, barcode...), stored as text in SmartCellExConfig.</summary>
    Public Interface ISmartCellExSetupInfo
        Function ValueToString() As String
        Sub ValueFromString(value As String)
    End Interface

    ''' <summary>Base of the program's signature configs: properties mapped to columns by DataColumn attributes.</summary>
    Public MustInherit Class SignatureConfig
        Implements ISignatureConfig

        ''' <summary>
        ''' Exposed only through the read-only CfgRow. Because it is a field, SetData copies this
        ''' reference too, so two configs can then share one DataRow.
        ''' </summary>
        Protected _CfgRow As DataRow
        ''' <summary>
        ''' The text fields start as "" rather than Nothing, so the title and subtitle functions
        ''' return empty text by default.
        ''' </summary>
        Protected _SignatureKey As String = ""
        Protected _SignatureName As String = ""
        Protected _Description As String = ""
        Protected _SignatureTitle As String = ""
        Protected _SignatureSubtitle As String = ""
        Protected _SignatureOrder As Integer

        Public Overridable Property SignatureKey As String Implements ISignatureConfig.SignatureKey
            Get
                Return _SignatureKey
            End Get
            Set(value As String)
                _SignatureKey = value
            End Set
        End Property
        Public Overridable Property SignatureName As String Implements ISignatureConfig.SignatureName
            Get
                Return _SignatureName
            End Get
            Set(value As String)
                _SignatureName = value
            End Set
        End Property
        Public Overridable Property Description As String Implements ISignatureConfig.Description
            Get
                Return _Description
            End Get
            Set(value As String)
                _Description = value
            End Set
        End Property
        Public Overridable Property SignatureTitle As String Implements ISignatureConfig.SignatureTitle
            Get
                Return _SignatureTitle
            End Get
            Set(value As String)
                _SignatureTitle = value
            End Set
        End Property
        Public Overridable Property SignatureSubtitle As String Implements ISignatureConfig.SignatureSubtitle
            Get
                Return _SignatureSubtitle
            End Get
            Set(value As String)
                _SignatureSubtitle = value
            End Set
        End Property
        Public Overridable Property SignatureOrder As Integer Implements ISignatureConfig.SignatureOrder
            Get
                Return _SignatureOrder
            End Get
            Set(value As Integer)
                _SignatureOrder = value
            End Set
        End Property

        ''' <summary>Title shown above the signature (SignatureTitle, else SignatureName).</summary>
        Public Overridable Function GetSignTitle(signData As Object, cellInfo As Object, html As Boolean) As String Implements ISignatureConfig.GetSignTitle
            ' An empty or Nothing SignatureTitle falls back to SignatureName. With html True, "A &
            ' B" becomes "A &amp; B".
            Dim t = If(String.IsNullOrEmpty(SignatureTitle), SignatureName, SignatureTitle)
            Return If(html, Net.WebUtility.HtmlEncode(t), t)
        End Function
        Public Overridable Function GetSignSubtitle(signData As Object, cellInfo As Object, html As Boolean) As String Implements ISignatureConfig.GetSignSubtitle
            ' The subtitle has no fallback: an empty subtitle stays empty.
            Return If(html, Net.WebUtility.HtmlEncode(SignatureSubtitle), SignatureSubtitle)
        End Function
        ''' <summary>Reads the "property=value;..." text a signature cell keeps (SmartCellConfig).</summary>
        Public Overridable Sub ValueFromString(value As String) Implements ISignatureConfig.ValueFromString
            ' InitClass runs first so that DicNameVsProp exists before any lookup.
            InitClass()
            ' Nothing is treated as empty text. Because parts are split on ';', a value cannot
            ' contain ';'.
            For Each part In If(value, "").Split(";"c)
                Dim i = part.IndexOf("="c)
                ' Parts with no '=' or with nothing before it, such as "=x", are skipped.
                If i <= 0 Then Continue For
                Dim p As PropertyInfo = Nothing
                ' Names are trimmed and lower-cased, so matching ignores case. Names with no
                ' writable property are ignored.
                If Not DicNameVsProp.TryGetValue(part.Substring(0, i).Trim().ToLower(), p) Then Continue For
                ' Everything after the first '=' is the value, untrimmed, so a value may itself
                ' contain '='.
                Dim s = part.Substring(i + 1)
                ' Enums are parsed from their name or number text, and other types are converted
                ' with the invariant culture, so "SignatureOrder=2" sets 2. A value that fails to
                ' convert throws, and the earlier parts stay applied.
                p.SetValue(Me, If(p.PropertyType.IsEnum, [Enum].Parse(p.PropertyType, s), Convert.ChangeType(s, p.PropertyType, Globalization.CultureInfo.InvariantCulture)), Nothing)
            Next
        End Sub
        Public Overridable Function ValueToString() As String
            InitClass()
            ' Only properties that have a column mapping are written. Nothing becomes an empty
            ' value. The names keep their original case, which ValueFromString accepts because it
            ' lower-cases before lookup.
            Return String.Join(";", DicPropVsCol.Keys.Select(Function(p) p.Name & "=" & Convert.ToString(p.GetValue(Me, Nothing), Globalization.CultureInfo.InvariantCulture)))
        End Function

        Public ReadOnly Property CfgRow As DataRow
            Get
                Return _CfgRow
            End Get
        End Property

        ''' <summary>
        ''' The members below are the reflection caches, which derived classes hold. InitClass is
        ''' expected to pass them to DoInitClass.
        ''' </summary>
        Protected MustOverride ReadOnly Property BlankObject As SignatureConfig
        Protected MustOverride ReadOnly Property LstAllProps As List(Of PropertyInfo)
        Protected MustOverride ReadOnly Property LstObjFields As List(Of FieldInfo)
        Protected MustOverride ReadOnly Property LstObjSetProps As List(Of PropertyInfo)
        Protected MustOverride ReadOnly Property DicPropVsCol As Dictionary(Of PropertyInfo, String)
        Protected MustOverride ReadOnly Property DicNameVsProp As Dictionary(Of String, PropertyInfo)
        Protected MustOverride ReadOnly Property DicFieldNameVsProp As Dictionary(Of String, PropertyInfo)
        Protected MustOverride ReadOnly Property DicPropVsFieldName As Dictionary(Of PropertyInfo, String)
        Protected MustOverride Sub InitClass()
        Public MustOverride Function Clone() As Object Implements ICloneable.Clone
        Protected MustOverride Sub CopyData(obj As ISignatureConfig)

        ''' <summary>Fills the shared reflection caches of a config class once.</summary>
        Protected Sub DoInitClass(ByRef lstAllProps As List(Of PropertyInfo), ByRef lstObjFields As List(Of FieldInfo), ByRef lstObjSetProps As List(Of PropertyInfo),
                                  ByRef dicPropVsCol As Dictionary(Of PropertyInfo, String), ByRef dicNameVsProp As Dictionary(Of String, PropertyInfo),
                                  ByRef dicFieldNameVsProp As Dictionary(Of String, PropertyInfo), ByRef dicPropVsFieldName As Dictionary(Of PropertyInfo, String))
            ' lstObjFields is assigned last, so this guard passes only once every cache has been
            ' fully built.
            If lstObjFields IsNot Nothing Then Exit Sub
            Dim t = Me.GetType()
            Dim fields As New List(Of FieldInfo)
            ' Fields are collected from every class level down to Object. DeclaredOnly avoids
            ' collecting the same field twice, and the collection includes SignatureConfig's own
            ' protected fields.
            While t IsNot Nothing AndAlso t IsNot GetType(Object)
                fields.AddRange(t.GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly))
                t = t.BaseType
            End While
            lstAllProps = Me.GetType().GetProperties(BindingFlags.Instance Or BindingFlags.Public).ToList()
            ' Read-only properties such as CfgRow and indexers are left out, so they are never
            ' parsed, imported or copied.
            lstObjSetProps = lstAllProps.Where(Function(p) p.CanWrite AndAlso p.GetIndexParameters().Length = 0).ToList()
            dicNameVsProp = New Dictionary(Of String, PropertyInfo)
            dicFieldNameVsProp = New Dictionary(Of String, PropertyInfo)
            dicPropVsFieldName = New Dictionary(Of PropertyInfo, String)
            dicPropVsCol = New Dictionary(Of PropertyInfo, String)
            For Each p In lstObjSetProps
                ' DicNameVsProp and DicFieldNameVsProp get the same lower-case keys, and
                ' DicPropVsFieldName keeps the original spelling of each name.
                dicNameVsProp(p.Name.ToLower()) = p : dicFieldNameVsProp(p.Name.ToLower()) = p : dicPropVsFieldName(p) = p.Name
                ' The column comes from the property's DataColumn attribute (CommonComponents.DataColumnAttribute, read by name),
                ' else, for the properties of this class, from the lower-case property name.
                Dim a = p.GetCustomAttributes(True).FirstOrDefault(Function(x) x.GetType().Name = "DataColumnAttribute")
                If a IsNot Nothing Then
                    dicPropVsCol(p) = CStr(a.GetType().GetProperty("ColumnName").GetValue(a, Nothing))
                ElseIf p.DeclaringType Is GetType(SignatureConfig) Then
                    ' For example, SignatureOrder maps to the column "signatureorder". Properties
                    ' of derived classes with no attribute get no column, so they are neither
                    ' imported, exported nor written by ValueToString.
                    dicPropVsCol(p) = p.Name.ToLower()
                End If
            Next
            lstObjFields = fields
        End Sub

        ''' <summary>Reads every mapped property from the row's columns (missing columns and DBNull are skipped).</summary>
        Public Overridable Sub ImportData(row As DataRow)
            ' Unlike ValueFromString, this does not call InitClass, so the caches must already be
            ' built.
            For Each kv In DicPropVsCol
                ' A missing column or a DBNull value leaves the property as it was.
                If Not row.Table.Columns.Contains(kv.Value) OrElse IsDBNull(row(kv.Value)) Then Continue For
                Dim v = row(kv.Value), pt = kv.Key.PropertyType
                ' Enum properties take integer column values, so 2 becomes the member whose value
                ' is 2. Other types go through Convert.ChangeType.
                If pt.IsEnum Then v = [Enum].ToObject(pt, Convert.ToInt32(v)) Else v = Convert.ChangeType(v, pt)
                kv.Key.SetValue(Me, v, Nothing)
            Next
        End Sub

        ''' <summary>Writes every mapped property to the row's columns that exist.</summary>
        Public Overridable Sub ExportData(row As DataRow)
            For Each kv In DicPropVsCol
                ' A Nothing property is written as DBNull. Columns the table lacks are skipped
                ' without error.
                If row.Table.Columns.Contains(kv.Value) Then row(kv.Value) = If(kv.Key.GetValue(Me, Nothing), DBNull.Value)
            Next
        End Sub

        ''' <summary>Copies the values of another config of the same class.</summary>
        Public Overridable Sub SetData(obj As SignatureConfig)
            ' A Nothing argument leaves this object unchanged.
            If obj Is Nothing Then Return
            ' Raw field values are copied, including backing fields and _CfgRow, and objects are
            ' copied by reference. obj must be of a class that declares these fields, or
            ' reflection throws.
            For Each f In LstObjFields
                f.SetValue(Me, f.GetValue(obj))
            Next
        End Sub
    End Class
End Namespace

Namespace CommonInput
    ''' <summary>The input forms' view of a signature slot.</summary>
    Public Interface IInputSignatureConfig
        Property SignatureKey As String
        Property SignatureName As String
        Property Description As String
    End Interface
    Public Interface IInputFingerprintConfig
        Property SignKey As String
        Property SignName As String
        Property Description As String
    End Interface
    Public Interface IInputSignaturePredef
        Property SignatureKey As String
        Property SignatureName As String
        Property Description As String
        Property ObsoleteMsg As String
        Sub SetData(obj As IInputSignatureConfig)
    End Interface
    Public Interface IInputFingerprintPredef
        Property SignKey As String
        Property SignName As String
        Property Description As String
        Property ObsoleteMsg As String
        Sub SetData(obj As IInputFingerprintConfig)
    End Interface

    ''' <summary>What the input designer (VelvaZa) is opened with.</summary>
    Public Class ShowInputDesignerInfo
        ''' <summary>
        ''' KeyInput, KeyData and SubKeyData start as "". Params, Images and SmartObjectNames start
        ''' as Nothing, so the caller must create them.
        ''' </summary>
        Public Property KeyInput As String = ""
        Public Property IdForm As Integer
        Public Property IdMauIn As Integer
        Public Property IdLoaiMauIn As Integer
        Public Property Params As Dictionary(Of String, Object)
        Public Property Images As Dictionary(Of String, Image)
        Public Property SmartObjectNames As Dictionary(Of String, String)
        Public Property KeyData As String = ""
        Public Property SubKeyData As String = ""
    End Class

    ''' <summary>What the input manager (VelvaZa) is opened with.</summary>
    Public Class ShowInputManagerInfo
        Inherits ShowInputDesignerInfo
    End Class
End Namespace
