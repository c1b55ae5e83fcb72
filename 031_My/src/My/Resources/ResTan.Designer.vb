Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Public Class ResTan

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ResTan", GetType(ResTan).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Public Shared ReadOnly Property spcheckCamTheoHang() As String
            Get
                Return ResourceManager.GetString("spcheckCamTheoHang", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property spduoccamdangdieutri() As String
            Get
                Return ResourceManager.GetString("spduoccamdangdieutri", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property spduoccamdoituongkho() As String
            Get
                Return ResourceManager.GetString("spduoccamdoituongkho", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property spduoccamdonnguyenxuat() As String
            Get
                Return ResourceManager.GetString("spduoccamdonnguyenxuat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property spduoccamkhoaxuat() As String
            Get
                Return ResourceManager.GetString("spduoccamkhoaxuat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property spduoccamkhoxuat() As String
            Get
                Return ResourceManager.GetString("spduoccamkhoxuat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property spduoccamphongxuat() As String
            Get
                Return ResourceManager.GetString("spduoccamphongxuat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property spgetduoccamxuat() As String
            Get
                Return ResourceManager.GetString("spgetduoccamxuat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property spgetgiaxuatmahhtheodanhmuc() As String
            Get
                Return ResourceManager.GetString("spgetgiaxuatmahhtheodanhmuc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property spgettontheogoimau() As String
            Get
                Return ResourceManager.GetString("spgettontheogoimau", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property spLayChiTietLoHan() As String
            Get
                Return ResourceManager.GetString("spLayChiTietLoHan", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property spLaySoLieuThuc() As String
            Get
                Return ResourceManager.GetString("spLaySoLieuThuc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property spLayTonTheoMaTTThau() As String
            Get
                Return ResourceManager.GetString("spLayTonTheoMaTTThau", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property sptracuuton() As String
            Get
                Return ResourceManager.GetString("sptracuuton", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property sptracuutontheoloaikk() As String
            Get
                Return ResourceManager.GetString("sptracuutontheoloaikk", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
