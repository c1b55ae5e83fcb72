' Builds, for each database object, a short ordered list of SQL entries and returns it as a JSON
' string from JsonSerializeObject. Every method follows the same path: it grows a local SQL array
' to one slot and fills it with a creation stub, then grows it by one more slot for a new SQL
' entry whose Content is the matching text from My.Resources.ResSeltaro. Stubs come from the
' CreateProcedure, CreateTrigger or CreateFunction helpers, or, in five methods, from an inline
' XML literal. The methods share no state, since each works only on its own local array, so they
' can be called in any order.
Imports LrSystemCore

''' <summary>
''' Each member returns a JSON array of exactly two SQL entries for one database object. The first
''' is a stub that creates the object, and the second holds its full definition from
''' My.Resources.ResSeltaro. Entries carry their 1-based position as a sequence number.
''' </summary>
Public Class CreateStore

    ''' <summary>
    ''' Every method in the class repeats this pattern. The first ReDim Preserve allocates e(0 To
    ''' 0), so Length is 1 and the stub goes to index 0 with sequence number 1. The second ReDim
    ''' Preserve makes e(0 To 1), keeps the stub, and sets Length to 2, so the definition goes to
    ''' index 1 with sequence number 2.
    ''' </summary>
    Function Store_SpCheckTraQuaSoLuong() As String
        ' Declared without bounds, so e is Nothing until the ReDim Preserve below allocates it.
        ' Preserve on a Nothing array simply creates the array.
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        ' The sequence number is read from e.Length after each resize, not written as a constant.
        ' Adding an entry ahead of this one would therefore renumber everything after it.
        e(e.Length - 1) = CreateProcedure("SpCheckTraQuaSoLuong", e.Length)
        ' Preserve is what keeps the stub at index 0. A plain ReDim would produce a new array with
        ' Nothing in that slot, and a null first entry would be serialized.
        ReDim Preserve e(0 To e.Length)
        ' The second entry is a separate New SQL with the same object name, not a change to the
        ' stub, so the JSON carries two independent entries.
        e(e.Length - 1) = New SQL("SpCheckTraQuaSoLuong", e.Length)
        ' The name given to New SQL and this resource property are tied only by convention.
        ' Nothing in the method checks that they refer to the same object, so rename both
        ' together.
        e(e.Length - 1).Content = My.Resources.ResSeltaro.SpCheckTraQuaSoLuong
        ' Serialization keeps the array order, so in the JSON the stub comes before the
        ' definition.
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-step build as Store_SpCheckTraQuaSoLuong. Only the object name, written twice, and
    ''' the resource property differ, and a copy of this method needs all three changed.
    ''' </summary>
    Function Store_checkclschualam() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)
        e(e.Length - 1) = CreateProcedure("checkclschualam", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("checkclschualam", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.checkclschualam
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Follows the same layout. The name appears in CreateProcedure, in New SQL and in the resource
    ''' property, and all three must stay in step.
    ''' </summary>
    Function Store_getThuocTraLaictchuaduyet() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("getThuocTraLaictchuaduyet", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("getThuocTraLaictchuaduyet", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.getThuocTraLaictchuaduyet
        Return JsonSerializeObject(e)
    End Function
    ''' <summary>
    ''' Same pattern. The stub is entry 1 and the resource definition is entry 2, because the second
    ''' resize always runs after the stub is stored.
    ''' </summary>
    Function Store_spduocduyettralaith() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spduocduyettralaith", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spduocduyettralaith", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spduocduyettralaith
        Return JsonSerializeObject(e)
    End Function
    ''' <summary>
    ''' Same pattern. A typo in the name passed to CreateProcedure would give the stub and the
    ''' definition different names while still compiling.
    ''' </summary>
    Function Store_spfixtralaimatmakk() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spfixtralaimatmakk", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spfixtralaimatmakk", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spfixtralaimatmakk
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build with the helper-created stub.
    ''' </summary>
    Function Store_getPhieuTongHopChiTietPhieuCT() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("getPhieuTongHopChiTietPhieuCT", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("getPhieuTongHopChiTietPhieuCT", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.getPhieuTongHopChiTietPhieuCT
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build. The resource property checkthuchi supplies the full definition.
    ''' </summary>
    Function Store_checkthuchi() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("checkthuchi", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("checkthuchi", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.checkthuchi
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build. Sequence numbers come out as 1 and 2, as traced in
    ''' Store_SpCheckTraQuaSoLuong.
    ''' </summary>
    Function Store_spTralaiTHUpdateLanIn() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spTralaiTHUpdateLanIn", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spTralaiTHUpdateLanIn", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spTralaiTHUpdateLanIn
        Return JsonSerializeObject(e)
    End Function


    ''' <summary>
    ''' Same two-entry build with the helper-created stub.
    ''' </summary>
    Function Store_checkdalapphieuchi() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("checkdalapphieuchi", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("checkdalapphieuchi", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.checkdalapphieuchi
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' This is the first of five methods whose stub is written out in this file instead of coming
    ''' from CreateProcedure. The second entry is built exactly as in the other methods.
    ''' </summary>
    Function Store_checkNgayDuyetPhieuLinh() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        ' Here the stub is a bare New SQL whose Content is filled on the next statement, so the
        ' object name is written four times in this method and every copy must match.
        e(e.Length - 1) = New SQL("checkNgayDuyetPhieuLinh", e.Length)
        ' The stub is an XML literal, so .Value returns its text with entities decoded. Any "<" or
        ' "&" added to this SQL must be written as "&lt;" or "&amp;" or the file will not compile.
        ' EXEC wraps CREATE PROCEDURE because SQL Server requires CREATE PROCEDURE to be alone in
        ' its batch. The OBJECT_ID check with type 'P' makes the stub do nothing when the
        ' procedure already exists, so the script can run again on every deployment.
        e(e.Length - 1).Content = <SQL>
IF OBJECT_ID(N'[dbo].[checkNgayDuyetPhieuLinh]', N'P') IS NULL
BEGIN
    EXEC('CREATE PROCEDURE [dbo].[checkNgayDuyetPhieuLinh] AS SET NOCOUNT ON;')
END</SQL>.Value
        ' With the stub at index 0, Length is 1, so this resize produces e(0 To 1) and the
        ' definition becomes entry number 2.
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("checkNgayDuyetPhieuLinh", e.Length)
        ' The full definition comes from resources even though the stub is inline, so the resource
        ' property is still the place to edit the procedure body.
        e(e.Length - 1).Content = My.Resources.ResSeltaro.checkNgayDuyetPhieuLinh
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Inline stub as in Store_checkNgayDuyetPhieuLinh with the procedure name swapped. The
    ''' escaping rule for XML literals described there applies here too.
    ''' </summary>
    Function Store_getDichVuTraLai() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = New SQL("getDichVuTraLai", e.Length)
        ' The OBJECT_ID name and the name inside EXEC must both match the name given to New SQL
        ' above, or the existence check and the creation will target different objects.
        e(e.Length - 1).Content = <SQL>
IF OBJECT_ID(N'[dbo].[getDichVuTraLai]', N'P') IS NULL
BEGIN
    EXEC('CREATE PROCEDURE [dbo].[getDichVuTraLai] AS SET NOCOUNT ON;')
END</SQL>.Value
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("getDichVuTraLai", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.getDichVuTraLai
        Return JsonSerializeObject(e)
    End Function


    ''' <summary>
    ''' Inline-stub variant. gettralaichuaduyet is a separate object from spgettralaichuaduyet
    ''' further down, and the two have separate resource properties.
    ''' </summary>
    Function Store_gettralaichuaduyet() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = New SQL("gettralaichuaduyet", e.Length)
        e(e.Length - 1).Content = <SQL>
IF OBJECT_ID(N'[dbo].[gettralaichuaduyet]', N'P') IS NULL
BEGIN
    EXEC('CREATE PROCEDURE [dbo].[gettralaichuaduyet] AS SET NOCOUNT ON;')
END</SQL>.Value
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("gettralaichuaduyet", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.gettralaichuaduyet
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Inline-stub variant, built in the same order as the other four.
    ''' </summary>
    Function Store_inserttralaithkho() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = New SQL("inserttralaithkho", e.Length)
        ' The stub body only runs SET NOCOUNT ON, so the stub itself reads and writes no tables.
        e(e.Length - 1).Content = <SQL>
IF OBJECT_ID(N'[dbo].[inserttralaithkho]', N'P') IS NULL
BEGIN
    EXEC('CREATE PROCEDURE [dbo].[inserttralaithkho] AS SET NOCOUNT ON;')
END</SQL>.Value
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("inserttralaithkho", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.inserttralaithkho
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Last of the five inline-stub methods. gettralaivothuoc is distinct from settralaivothuocct
    ''' near the end of the class.
    ''' </summary>
    Function Store_gettralaivothuoc() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = New SQL("gettralaivothuoc", e.Length)
        e(e.Length - 1).Content = <SQL>
IF OBJECT_ID(N'[dbo].[gettralaivothuoc]', N'P') IS NULL
BEGIN
    EXEC('CREATE PROCEDURE [dbo].[gettralaivothuoc] AS SET NOCOUNT ON;')
END</SQL>.Value
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("gettralaivothuoc", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.gettralaivothuoc
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Back to the CreateProcedure helper for the stub, with the same layout as the first methods
    ''' in the class.
    ''' </summary>
    Function Store_deletephieutralai() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("deletephieutralai", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("deletephieutralai", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.deletephieutralai
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build with the helper-created stub.
    ''' </summary>
    Function Store_spduocsuangayduyettralai() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spduocsuangayduyettralai", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spduocsuangayduyettralai", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spduocsuangayduyettralai
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same pattern. spgettralaithuocct, spgettralaith and spgettralaitralaith below are three
    ''' separate objects with their own resource properties.
    ''' </summary>
    Function Store_spgettralaithuocct() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spgettralaithuocct", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spgettralaithuocct", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spgettralaithuocct
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build with the helper-created stub.
    ''' </summary>
    Function Store_spgetchitiettralaithsauno() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spgetchitiettralaithsauno", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spgetchitiettralaithsauno", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spgetchitiettralaithsauno
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Helper-stub counterpart of the distinct object built inline by Store_gettralaichuaduyet.
    ''' </summary>
    Function Store_spgettralaichuaduyet() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spgettralaichuaduyet", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spgettralaichuaduyet", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spgettralaichuaduyet
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build.
    ''' </summary>
    Function Store_spgettralaith() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spgettralaith", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spgettralaith", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spgettralaith
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build.
    ''' </summary>
    Function Store_spgettralaitralaith() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spgettralaitralaith", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spgettralaitralaith", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spgettralaitralaith
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build.
    ''' </summary>
    Function Store_spgettralaict() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spgettralaict", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spgettralaict", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spgettralaict
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build with the helper-created stub.
    ''' </summary>
    Function Store_sptonghoptralai() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("sptonghoptralai", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("sptonghoptralai", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.sptonghoptralai
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build.
    ''' </summary>
    Function Store_huytralaith() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("huytralaith", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("huytralaith", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.huytralaith
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build. settralaict and spdeltralaict below use different resource properties.
    ''' </summary>
    Function Store_settralaict() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("settralaict", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("settralaict", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.settralaict
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build.
    ''' </summary>
    Function Store_spdeltralaict() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spdeltralaict", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spdeltralaict", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spdeltralaict
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build.
    ''' </summary>
    Function Store_themtralai() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("themtralai", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("themtralai", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.themtralai
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build with the helper-created stub.
    ''' </summary>
    Function Store_spchkngaytralaict() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spchkngaytralaict", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spchkngaytralaict", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spchkngaytralaict
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build.
    ''' </summary>
    Function Store_checkDuyetTraLai() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("checkDuyetTraLai", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("checkDuyetTraLai", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.checkDuyetTraLai
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build.
    ''' </summary>
    Function Store_getduyethuytralai() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("getduyethuytralai", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("getduyethuytralai", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.getduyethuytralai
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build.
    ''' </summary>
    Function Store_getDStralai() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("getDStralai", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("getDStralai", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.getDStralai
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build with the helper-created stub.
    ''' </summary>
    Function Store_spgetdskhoakeylenhtralai() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spgetdskhoakeylenhtralai", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spgetdskhoakeylenhtralai", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spgetdskhoakeylenhtralai
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same pattern. spupdkysotralai here and spupdkysotralaith below differ only by the trailing
    ''' "th" and are separate objects, so check the suffix when editing either one.
    ''' </summary>
    Function Store_spupdkysotralai() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spupdkysotralai", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spupdkysotralai", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spupdkysotralai
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same pattern. spchkkysotralai and spchkkysotralaith are separate objects with separate
    ''' resource properties.
    ''' </summary>
    Function Store_spchkkysotralai() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spchkkysotralai", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spchkkysotralai", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spchkkysotralai
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build.
    ''' </summary>
    Function Store_getKhoaKhoTraLaiThuoc() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("getKhoaKhoTraLaiThuoc", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("getKhoaKhoTraLaiThuoc", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.getKhoaKhoTraLaiThuoc
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build with the helper-created stub.
    ''' </summary>
    Function Store_spchkkysotralaith() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spchkkysotralaith", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spchkkysotralaith", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spchkkysotralaith
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Same two-entry build with the helper-created stub.
    ''' </summary>
    Function Store_spupdkysotralaith() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("spupdkysotralaith", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("spupdkysotralaith", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.spupdkysotralaith
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Last of the procedure methods that use CreateProcedure. Its layout matches
    ''' Store_SpCheckTraQuaSoLuong.
    ''' </summary>
    Function Store_settralaivothuocct() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        e(e.Length - 1) = CreateProcedure("settralaivothuocct", e.Length)
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("settralaivothuocct", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.settralaivothuocct
        Return JsonSerializeObject(e)
    End Function

    ''' <summary>
    ''' Although it lacks the Store_ prefix, this returns the same two-entry JSON, but its stub
    ''' comes from CreateTrigger instead of CreateProcedure.
    ''' </summary>
    Function Trg_UpdateSoluongTralai() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        ' CreateTrigger takes the table name, tralaict, between the object name and the sequence
        ' number. The table must agree with the one named in the resource definition.
        e(e.Length - 1) = CreateTrigger("Trg_UpdateSoluongTralai", "tralaict", e.Length)
        ReDim Preserve e(0 To e.Length)
        ' The definition entry carries only the trigger name, not the table, just as the procedure
        ' entries carry only their names.
        e(e.Length - 1) = New SQL("Trg_UpdateSoluongTralai", e.Length)
        e(e.Length - 1).Content = My.Resources.ResSeltaro.Trg_UpdateSoluongTralai
        Return JsonSerializeObject(e)
    End Function
    ''' <summary>
    ''' Despite the Store_ prefix, this builds its stub through CreateFunction, not CreateProcedure.
    ''' </summary>
    Function Store_getalltralaibenhnhan() As String
        Dim e() As SQL
        ReDim Preserve e(0 To 0)

        ' CreateFunction is the only stub helper here that takes extra arguments, SqlDbType.Int
        ' from System.Data and the string "0", besides the name and sequence number.
        e(e.Length - 1) = CreateFunction("getalltralaibenhnhan", e.Length, SqlDbType.Int, "0")
        ReDim Preserve e(0 To e.Length)
        e(e.Length - 1) = New SQL("getalltralaibenhnhan", e.Length)
        ' The second entry is built exactly as for procedures and the trigger, so every method in
        ' the class returns a two-element JSON array numbered 1 and 2.
        e(e.Length - 1).Content = My.Resources.ResSeltaro.getalltralaibenhnhan
        Return JsonSerializeObject(e)
    End Function
End Class
