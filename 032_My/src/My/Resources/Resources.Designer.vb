Namespace My.Resources
    
    '''<summary>
    '''  Lớp tài nguyên cố định kiểu, dùng để tra cứu chuỗi đã bản địa hóa, v.v.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Public Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Trả về thực thể ResourceManager được lưu trong bộ đệm bởi lớp này.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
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
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Done() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Done", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Duyet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Duyet", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Excel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Excel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Huyduyet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Huyduyet", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property KhoaSo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KhoaSo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property lock() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lock", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Luu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Luu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property More() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("More", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Patients() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Patients", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property r1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("r1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property r13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("r13", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property r2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("r2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property r24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("r24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property r3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("r3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property r4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("r4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property r5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("r5", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property r57() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("r57", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property r8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("r8", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Refresh() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refresh", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Search() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Search", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Sua() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Sua", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Them() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Them", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Thoat() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Thoat", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Unlock() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Unlock", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một chuỗi bản địa hóa.
        '''</summary>
        Public ReadOnly Property Versioning() As String
            Get
                Return ResourceManager.GetString("Versioning", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Xoa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Xoa", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Tra cứu một tài nguyên kiểu System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property XuTri() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("XuTri", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
