Namespace My.Resources
    
    '''<summary>
    '''  Lớp tài nguyên cố định kiểu, dùng để tra cứu chuỗi đã bản địa hóa, v.v.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Public Class ResSeltaro
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Trả về thực thể ResourceManager được lưu trong bộ đệm bởi lớp này.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ResSeltaro", GetType(ResSeltaro).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Ghi đè thuộc tính CurrentUICulture của luồng hiện tại cho tất cả
        '''  tra cứu tài nguyên bằng cách sử dụng lớp tài nguyên cố định kiểu này.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property checkclschualam() As String
            Get
                Return ResourceManager.GetString("checkclschualam", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property checkdalapphieuchi() As String
            Get
                Return ResourceManager.GetString("checkdalapphieuchi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property checkDuyetTraLai() As String
            Get
                Return ResourceManager.GetString("checkDuyetTraLai", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property checkNgayDuyetPhieuLinh() As String
            Get
                Return ResourceManager.GetString("checkNgayDuyetPhieuLinh", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property checkthuchi() As String
            Get
                Return ResourceManager.GetString("checkthuchi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property deletephieutralai() As String
            Get
                Return ResourceManager.GetString("deletephieutralai", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property getalltralaibenhnhan() As String
            Get
                Return ResourceManager.GetString("getalltralaibenhnhan", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property getDichVuTraLai() As String
            Get
                Return ResourceManager.GetString("getDichVuTraLai", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property getDStralai() As String
            Get
                Return ResourceManager.GetString("getDStralai", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property getduyethuytralai() As String
            Get
                Return ResourceManager.GetString("getduyethuytralai", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property getKhoaKhoTraLaiThuoc() As String
            Get
                Return ResourceManager.GetString("getKhoaKhoTraLaiThuoc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property getPhieuTongHopChiTietPhieuCT() As String
            Get
                Return ResourceManager.GetString("getPhieuTongHopChiTietPhieuCT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property getThuocTraLaictchuaduyet() As String
            Get
                Return ResourceManager.GetString("getThuocTraLaictchuaduyet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property gettralaichuaduyet() As String
            Get
                Return ResourceManager.GetString("gettralaichuaduyet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property gettralaivothuoc() As String
            Get
                Return ResourceManager.GetString("gettralaivothuoc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property huytralaith() As String
            Get
                Return ResourceManager.GetString("huytralaith", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property inserttralaithkho() As String
            Get
                Return ResourceManager.GetString("inserttralaithkho", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property settralaict() As String
            Get
                Return ResourceManager.GetString("settralaict", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property settralaivothuocct() As String
            Get
                Return ResourceManager.GetString("settralaivothuocct", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property SpCheckTraQuaSoLuong() As String
            Get
                Return ResourceManager.GetString("SpCheckTraQuaSoLuong", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spchkkysotralai() As String
            Get
                Return ResourceManager.GetString("spchkkysotralai", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spchkkysotralaith() As String
            Get
                Return ResourceManager.GetString("spchkkysotralaith", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spchkngaytralaict() As String
            Get
                Return ResourceManager.GetString("spchkngaytralaict", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spdeltralaict() As String
            Get
                Return ResourceManager.GetString("spdeltralaict", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spduocduyettralaith() As String
            Get
                Return ResourceManager.GetString("spduocduyettralaith", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spduocsuangayduyettralai() As String
            Get
                Return ResourceManager.GetString("spduocsuangayduyettralai", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spfixtralaimatmakk() As String
            Get
                Return ResourceManager.GetString("spfixtralaimatmakk", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spgetchitiettralaithsauno() As String
            Get
                Return ResourceManager.GetString("spgetchitiettralaithsauno", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spgetdskhoakeylenhtralai() As String
            Get
                Return ResourceManager.GetString("spgetdskhoakeylenhtralai", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spgettralaichuaduyet() As String
            Get
                Return ResourceManager.GetString("spgettralaichuaduyet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spgettralaict() As String
            Get
                Return ResourceManager.GetString("spgettralaict", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spgettralaith() As String
            Get
                Return ResourceManager.GetString("spgettralaith", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spgettralaithuocct() As String
            Get
                Return ResourceManager.GetString("spgettralaithuocct", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spgettralaitralaith() As String
            Get
                Return ResourceManager.GetString("spgettralaitralaith", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property sptonghoptralai() As String
            Get
                Return ResourceManager.GetString("sptonghoptralai", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spTralaiTHUpdateLanIn() As String
            Get
                Return ResourceManager.GetString("spTralaiTHUpdateLanIn", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spupdkysotralai() As String
            Get
                Return ResourceManager.GetString("spupdkysotralai", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property spupdkysotralaith() As String
            Get
                Return ResourceManager.GetString("spupdkysotralaith", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property themtralai() As String
            Get
                Return ResourceManager.GetString("themtralai", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public Shared ReadOnly Property Trg_UpdateSoluongTralai() As String
            Get
                Return ResourceManager.GetString("Trg_UpdateSoluongTralai", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
