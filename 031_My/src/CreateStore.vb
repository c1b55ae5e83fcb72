Imports LrSystemCore
Imports LrSystemCore.ModChung

''' <summary>
''' Each Store_ method returns a two-entry JSON array for one stored procedure. The first entry
''' comes from CreateProcedure, and the second holds the procedure's script taken from
''' My.Resources.ResTan.
''' </summary>
Public Class CreateStore
    Public Function Store_spLayChiTietLoHan() As String
        ' Declaring the array with upper bound -1 gives an empty array of length 0, so the first
        ' ReDim below creates exactly one slot.
        Dim q(-1) As SQL
        ' Trace: the length is 0, so this becomes ReDim q(0), giving length 1 and UBound 0. The
        ' CreateProcedure entry therefore lands at index 0.
        ReDim Preserve q(q.Length)
        ' q.Length is read after each ReDim, so the CreateProcedure entry gets 1 and the resource
        ' entry gets 2. The same numbering holds in every method of this class.
        q(UBound(q)) = CreateProcedure("spLayChiTietLoHan", q.Length)
        ' Preserve keeps the entry at index 0, which a plain ReDim would clear to Nothing. Here
        ' ReDim q(1) gives length 2 and UBound 1, so the script entry goes to index 1.
        ReDim Preserve q(q.Length)
        ' The third constructor argument is left empty because Content is assigned from the
        ' resource on the next line.
        q(UBound(q)) = New SQL("spLayChiTietLoHan", q.Length, "")
        ' In every method the resource property has the same name as the procedure. My.Resources
        ' members are generated properties, so a missing resource is a compile error rather than
        ' an empty script at run time.
        q(UBound(q)).Content = My.Resources.ResTan.spLayChiTietLoHan
        ' The array is serialized in index order, so the CreateProcedure entry always comes before
        ' the script entry in the returned text.
        Return JsonSerializeObject(q)
    End Function

    ''' <summary>
    ''' Each call builds its own local array, so the methods share no state and can be called in any
    ''' order or more than once.
    ''' </summary>
    Public Function Store_spLaySoLieuThuc() As String
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        ' CreateProcedure comes from the imported modules rather than this class. Here it receives
        ' the procedure name and the number 1.
        q(UBound(q)) = CreateProcedure("spLaySoLieuThuc", q.Length)
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("spLaySoLieuThuc", q.Length, "")
        q(UBound(q)).Content = My.Resources.ResTan.spLaySoLieuThuc
        Return JsonSerializeObject(q)
    End Function

    ''' <summary>
    ''' The name literal is passed exactly as written, including its lowercase start, and has to
    ''' match the spelling of the resource property.
    ''' </summary>
    Public Function Store_spcheckCamTheoHang() As String
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        q(UBound(q)) = CreateProcedure("spcheckCamTheoHang", q.Length)
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("spcheckCamTheoHang", q.Length, "")
        q(UBound(q)).Content = My.Resources.ResTan.spcheckCamTheoHang
        Return JsonSerializeObject(q)
    End Function

    ''' <summary>
    ''' If the two string literals ever differed, the two JSON entries would name different
    ''' procedures, and nothing here checks that they agree.
    ''' </summary>
    Public Function Store_spgettontheogoimau() As String
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        q(UBound(q)) = CreateProcedure("spgettontheogoimau", q.Length)
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("spgettontheogoimau", q.Length, "")
        q(UBound(q)).Content = My.Resources.ResTan.spgettontheogoimau
        Return JsonSerializeObject(q)
    End Function

    ''' <summary>
    ''' This name and spduoccamkhoaxuat in Store_spduoccamkhoaxuat differ by one letter and are
    ''' separate resources, so edits to one do not carry over to the other.
    ''' </summary>
    Public Function Store_spduoccamkhoxuat() As String
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        q(UBound(q)) = CreateProcedure("spduoccamkhoxuat", q.Length)
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("spduoccamkhoxuat", q.Length, "")
        q(UBound(q)).Content = My.Resources.ResTan.spduoccamkhoxuat
        Return JsonSerializeObject(q)
    End Function

    Public Function Store_spLayTonTheoMaTTThau() As String
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        q(UBound(q)) = CreateProcedure("spLayTonTheoMaTTThau", q.Length)
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("spLayTonTheoMaTTThau", q.Length, "")
        q(UBound(q)).Content = My.Resources.ResTan.spLayTonTheoMaTTThau
        Return JsonSerializeObject(q)
    End Function
    ''' <summary>
    ''' This method ships spduoccamdangdieutri, so the procedure and resource names differ from the
    ''' method name.
    ''' </summary>
    Public Function Store_spduocdangdieutri() As String
        ' Both literals and the resource property must stay identical to each other. Renaming this
        ' method does not change which procedure is shipped.
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        q(UBound(q)) = CreateProcedure("spduoccamdangdieutri", q.Length)
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("spduoccamdangdieutri", q.Length, "")
        q(UBound(q)).Content = My.Resources.ResTan.spduoccamdangdieutri
        Return JsonSerializeObject(q)
    End Function

    ''' <summary>
    ''' The numbers passed are read from q.Length after each growth. If an assignment were moved
    ''' above its ReDim, the first one would index q(-1) on the empty array and throw
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Function Store_spduoccamdoituongkho() As String
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        q(UBound(q)) = CreateProcedure("spduoccamdoituongkho", q.Length)
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("spduoccamdoituongkho", q.Length, "")
        q(UBound(q)).Content = My.Resources.ResTan.spduoccamdoituongkho
        Return JsonSerializeObject(q)
    End Function

    Public Function Store_spgetduoccamxuat() As String
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        q(UBound(q)) = CreateProcedure("spgetduoccamxuat", q.Length)
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("spgetduoccamxuat", q.Length, "")
        q(UBound(q)).Content = My.Resources.ResTan.spgetduoccamxuat
        Return JsonSerializeObject(q)
    End Function

    Public Function Store_spduoccamdonnguyenxuat() As String
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        q(UBound(q)) = CreateProcedure("spduoccamdonnguyenxuat", q.Length)
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("spduoccamdonnguyenxuat", q.Length, "")
        q(UBound(q)).Content = My.Resources.ResTan.spduoccamdonnguyenxuat
        Return JsonSerializeObject(q)
    End Function

    ''' <summary>
    ''' Same two-entry shape as Store_spLayChiTietLoHan; only the name literal and the resource
    ''' property differ.
    ''' </summary>
    Public Function Store_sptracuuton() As String
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        q(UBound(q)) = CreateProcedure("sptracuuton", q.Length)
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("sptracuuton", q.Length, "")
        q(UBound(q)).Content = My.Resources.ResTan.sptracuuton
        Return JsonSerializeObject(q)
    End Function

    Public Function Store_spduoccamkhoaxuat() As String
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        q(UBound(q)) = CreateProcedure("spduoccamkhoaxuat", q.Length)
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("spduoccamkhoaxuat", q.Length, "")
        q(UBound(q)).Content = My.Resources.ResTan.spduoccamkhoaxuat
        Return JsonSerializeObject(q)
    End Function

    Public Function Store_spduoccamphongxuat() As String
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        q(UBound(q)) = CreateProcedure("spduoccamphongxuat", q.Length)
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("spduoccamphongxuat", q.Length, "")
        q(UBound(q)).Content = My.Resources.ResTan.spduoccamphongxuat
        Return JsonSerializeObject(q)
    End Function

    ''' <summary>
    ''' The resource property is typed by the generated My.Resources code, so Content receives
    ''' whatever that property returns, unchanged.
    ''' </summary>
    Public Function Store_sptracuutontheoloaikk() As String
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        q(UBound(q)) = CreateProcedure("sptracuutontheoloaikk", q.Length)
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("sptracuutontheoloaikk", q.Length, "")
        q(UBound(q)).Content = My.Resources.ResTan.sptracuutontheoloaikk
        Return JsonSerializeObject(q)
    End Function

    ''' <summary>
    ''' To add another procedure, copy this method and change the name in all three places: both
    ''' string literals and the resource property.
    ''' </summary>
    Public Function Store_spgetgiaxuatmahhtheodanhmuc() As String
        Dim q(-1) As SQL
        ReDim Preserve q(q.Length)
        q(UBound(q)) = CreateProcedure("spgetgiaxuatmahhtheodanhmuc", q.Length)
        ReDim Preserve q(q.Length)
        q(UBound(q)) = New SQL("spgetgiaxuatmahhtheodanhmuc", q.Length, "")
        q(UBound(q)).Content = My.Resources.ResTan.spgetgiaxuatmahhtheodanhmuc
        Return JsonSerializeObject(q)
    End Function
End Class
