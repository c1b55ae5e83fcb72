''' <summary>
''' Each Store_ method builds a fresh array on every call and returns one install batch. The batch
''' holds two SQL steps in a fixed order. Step 1 is built by ModChung from the object name, and step
''' 2 carries the body text from the resources. The name string appears in both steps and as the
''' resource property name, and all three must match or the two steps would refer to different
''' objects.
''' </summary>
Public Class CreateStore

    ''' <summary>
    ''' Returns the batch for spGet_NgayDangKy_CCHN. The step numbers are read from the array length
    ''' after each resize, so here they come out as 1 and 2. To add a step, insert another
    ''' resize-and-assign pair where that step should sit. Every later step number then shifts up by
    ''' one.
    ''' </summary>
    Public Function Store_spGet_NgayDangKy_CCHN() As String
        ' The array starts empty, so Length is 0 and the first ReDim Preserve below yields exactly
        ' one slot.
        Dim lst As SQL() = {}

        ' ReDim Preserve lst(n) sets the upper bound to n, so passing the old Length grows the
        ' array by one and keeps earlier entries. After this line Length is 1 and the new slot is
        ' lst(0).
        ReDim Preserve lst(lst.Length)
        ' Length is read after the resize, so this step gets the number 1. It is placed at index
        ' 0, ahead of the body step.
        lst(lst.Length - 1) = ModChung.CreateProcedure("spGet_NgayDangKy_CCHN", lst.Length)

        ' The array grows to two slots, and Preserve keeps the step already stored in lst(0).
        ReDim Preserve lst(lst.Length)
        ' The body step lands at index 1 but carries the number 2, passed as text ("2") where step
        ' 1 received an Integer. The third argument is an empty string for every body step in this
        ' class. My.Resources.spGet_NgayDangKy_CCHN is a generated property, so renaming or
        ' deleting the resource stops the build instead of failing later.
        lst(lst.Length - 1) = New SQL("spGet_NgayDangKy_CCHN", CStr(lst.Length), "") With {.Content = My.Resources.spGet_NgayDangKy_CCHN}
        ' Return runs only after both slots are filled, so the string handed back describes the
        ' full two-step batch, and anything assigned to lst after this line would be lost. Nothing
        ' is kept between calls, so two calls produce two separate serializations of equal
        ' content.
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' This is the only batch whose first step uses ModChung.DropFunction instead of
    ''' ModChung.CreateProcedure. A new batch for fnchkegfr-style objects follows this shape, and
    ''' every other batch follows the CreateProcedure shape.
    ''' </summary>
    Public Function Store_fnchkegfr() As String
        ' Starting from an empty literal matters for the numbering. Had this been declared as Dim
        ' lst(0), Length would already be 1, the first ReDim would raise it to 2, and DropFunction
        ' would be handed 2 instead of 1.
        Dim lst As SQL() = {}

        ' With Length at 0 this is ReDim Preserve lst(0), giving a one-slot array whose only index
        ' is 0.
        ReDim Preserve lst(lst.Length)
        ' Numbering works as in the procedure batches, so DropFunction receives 1.
        lst(lst.Length - 1) = ModChung.DropFunction("fnchkegfr", lst.Length)

        ' Length is 1 here, so the statement becomes ReDim Preserve lst(1). The drop step stays at
        ' index 0, and index 1 holds Nothing until the next line fills it.
        ReDim Preserve lst(lst.Length)
        ' The resource property and the name given to DropFunction must both be fnchkegfr.
        lst(lst.Length - 1) = New SQL("fnchkegfr", CStr(lst.Length), "") With {.Content = My.Resources.fnchkegfr}
        ' Index order and step number agree in this batch: index 0 was built with 1 and index 1
        ' with "2". Swapping the two assignment lines would give the body the number "1" and push
        ' the drop step to 2.
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' From here on every batch repeats the layout of Store_spGet_NgayDangKy_CCHN with its own name
    ''' in three places: the first step, the body step and the resource property.
    ''' </summary>
    Public Function Store_spchkchuyenmonsaochep() As String
        ' Batch for spchkchuyenmonsaochep. The array is a local, like in every method here, so
        ' repeated or concurrent calls never share or grow the same lst.
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        ' Whatever ModChung.CreateProcedure returns is stored straight into an element of an SQL
        ' array. The Integer 1 is the only number it receives, and the name literal is its only
        ' other input.
        lst(lst.Length - 1) = ModChung.CreateProcedure("spchkchuyenmonsaochep", lst.Length)

        ReDim Preserve lst(lst.Length)
        ' Content is set by the With initializer after the constructor has run, so any value the
        ' SQL constructor gives Content is replaced by the resource text.
        lst(lst.Length - 1) = New SQL("spchkchuyenmonsaochep", CStr(lst.Length), "") With {.Content = My.Resources.spchkchuyenmonsaochep}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spchkdahoichanylenh. A copy of this method can serve as the template for a new
    ''' object: change the method name and the three name occurrences together, and leave both ReDim
    ''' lines in place so the numbers stay 1 and "2".
    ''' </summary>
    Public Function Store_spchkdahoichanylenh() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spchkdahoichanylenh", lst.Length)

        ReDim Preserve lst(lst.Length)
        ' If the resource property here were swapped for another, for example
        ' My.Resources.spchkdakhoaylenh, the build would still succeed, yet step 1 would name
        ' spchkdahoichanylenh while the body text came from the other object.
        lst(lst.Length - 1) = New SQL("spchkdahoichanylenh", CStr(lst.Length), "") With {.Content = My.Resources.spchkdahoichanylenh}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    ''' <summary>
    ''' Batch for spchkdakhoaylenh, numbered 1 and "2" like its neighbours. Nothing built by
    ''' Store_spchkdahoichanylenh carries over, since each method starts from its own empty array.
    ''' </summary>
    Public Function Store_spchkdakhoaylenh() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spchkdakhoaylenh", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spchkdakhoaylenh", CStr(lst.Length), "") With {.Content = My.Resources.spchkdakhoaylenh}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    Public Function Store_spchkgiuongghep() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        ' lst.Length is 1 at this point only because the array was empty before the single resize
        ' above.
        lst(lst.Length - 1) = ModChung.CreateProcedure("spchkgiuongghep", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spchkgiuongghep", CStr(lst.Length), "") With {.Content = My.Resources.spchkgiuongghep}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    ''' <summary>
    ''' Batch for spchkkedichvutrunggio. Its name differs from spchkkethuoctrunggio in the next
    ''' method only in the middle, so when copying between the two, check all three occurrences and
    ''' not just the first.
    ''' </summary>
    Public Function Store_spchkkedichvutrunggio() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spchkkedichvutrunggio", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spchkkedichvutrunggio", CStr(lst.Length), "") With {.Content = My.Resources.spchkkedichvutrunggio}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    Public Function Store_spchkkethuoctrunggio() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spchkkethuoctrunggio", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spchkkethuoctrunggio", CStr(lst.Length), "") With {.Content = My.Resources.spchkkethuoctrunggio}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    ''' <summary>
    ''' CreateStore declares no fields, so calling this or any other Store_ method leaves the
    ''' instance unchanged, and any instance returns the same strings.
    ''' </summary>
    Public Function Store_spchkkysothanhtoan() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spchkkysothanhtoan", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spchkkysothanhtoan", CStr(lst.Length), "") With {.Content = My.Resources.spchkkysothanhtoan}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    ''' <summary>
    ''' The method hands back a string rather than lst itself, so a caller cannot add, remove or
    ''' reorder steps in the array after the call.
    ''' </summary>
    Public Function Store_spchksaocheptotrinh() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spchksaocheptotrinh", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spchksaocheptotrinh", CStr(lst.Length), "") With {.Content = My.Resources.spchksaocheptotrinh}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    Public Function Store_spchkttchitiet() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spchkttchitiet", lst.Length)

        ReDim Preserve lst(lst.Length)
        ' The name argument to New SQL is a plain string literal, like the one given to
        ' CreateProcedure two lines above. Unlike the resource property, a typo in either literal
        ' is not caught by the compiler.
        lst(lst.Length - 1) = New SQL("spchkttchitiet", CStr(lst.Length), "") With {.Content = My.Resources.spchkttchitiet}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spchkttcuongphieu. The first argument to CreateProcedure and to New SQL must be
    ''' character-for-character the same text.
    ''' </summary>
    Public Function Store_spchkttcuongphieu() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spchkttcuongphieu", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spchkttcuongphieu", CStr(lst.Length), "") With {.Content = My.Resources.spchkttcuongphieu}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spchktttonke, the same two-step layout with its own name in three places.
    ''' </summary>
    Public Function Store_spchktttonke() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spchktttonke", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spchktttonke", CStr(lst.Length), "") With {.Content = My.Resources.spchktttonke}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spchktttrungdichvu. The second ReDim grows lst from one slot to two, so the body
    ''' step goes to index 1 with the number "2".
    ''' </summary>
    Public Function Store_spchktttrungdichvu() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spchktttrungdichvu", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spchktttrungdichvu", CStr(lst.Length), "") With {.Content = My.Resources.spchktttrungdichvu}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spdelchitietlieudung. Each of the del, get, ins and upd chitietlieudung objects
    ''' has its own method, so getting the batches for all four takes four calls.
    ''' </summary>
    Public Function Store_spdelchitietlieudung() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spdelchitietlieudung", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spdelchitietlieudung", CStr(lst.Length), "") With {.Content = My.Resources.spdelchitietlieudung}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spdelthanhtoan. This name is a prefix of spdelthanhtoanct in the next method, so a
    ''' text replace of spdelthanhtoan across the class would also rewrite the other method's name
    ''' into a new name ending in ct.
    ''' </summary>
    Public Function Store_spdelthanhtoan() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spdelthanhtoan", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spdelthanhtoan", CStr(lst.Length), "") With {.Content = My.Resources.spdelthanhtoan}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spdelthanhtoanct. All three occurrences must keep the ct ending. Dropping it in
    ''' one place would pair step 1 for one object with the body of the other.
    ''' </summary>
    Public Function Store_spdelthanhtoanct() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spdelthanhtoanct", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spdelthanhtoanct", CStr(lst.Length), "") With {.Content = My.Resources.spdelthanhtoanct}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spgetchitietlieudung, with step 1 at index 0 and the body at index 1.
    ''' </summary>
    Public Function Store_spgetchitietlieudung() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spgetchitietlieudung", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spgetchitietlieudung", CStr(lst.Length), "") With {.Content = My.Resources.spgetchitietlieudung}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    Public Function Store_spgetsogiuongdake() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spgetsogiuongdake", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spgetsogiuongdake", CStr(lst.Length), "") With {.Content = My.Resources.spgetsogiuongdake}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spgetthanhtoan. The longer spgetthanhtoanct names below are separate objects with
    ''' separate resources, and none of them is included here.
    ''' </summary>
    Public Function Store_spgetthanhtoan() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spgetthanhtoan", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spgetthanhtoan", CStr(lst.Length), "") With {.Content = My.Resources.spgetthanhtoan}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spgetthanhtoanctdichvu. The body text comes only from the resource property named
    ''' on the body line, not from the name literal.
    ''' </summary>
    Public Function Store_spgetthanhtoanctdichvu() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spgetthanhtoanctdichvu", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spgetthanhtoanctdichvu", CStr(lst.Length), "") With {.Content = My.Resources.spgetthanhtoanctdichvu}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    ''' <summary>
    ''' Batch for spgetthanhtoanctthuoc, the same shape as spgetthanhtoanctdichvu above with a
    ''' different name in all three places.
    ''' </summary>
    Public Function Store_spgetthanhtoanctthuoc() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spgetthanhtoanctthuoc", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spgetthanhtoanctthuoc", CStr(lst.Length), "") With {.Content = My.Resources.spgetthanhtoanctthuoc}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    Public Function Store_spgetthuthuatsaochep() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spgetthuthuatsaochep", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spgetthuthuatsaochep", CStr(lst.Length), "") With {.Content = My.Resources.spgetthuthuatsaochep}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    Public Function Store_spgettienichdichvu() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spgettienichdichvu", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spgettienichdichvu", CStr(lst.Length), "") With {.Content = My.Resources.spgettienichdichvu}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spinschitietlieudung. Step numbers come from lst.Length, so they stay 1 and "2"
    ''' however many methods the class holds.
    ''' </summary>
    Public Function Store_spinschitietlieudung() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spinschitietlieudung", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spinschitietlieudung", CStr(lst.Length), "") With {.Content = My.Resources.spinschitietlieudung}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spinsthanhtoan. As with the del pair, spinsthanhtoanct below shares this name as a
    ''' prefix, so search-and-replace edits need care.
    ''' </summary>
    Public Function Store_spinsthanhtoan() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spinsthanhtoan", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spinsthanhtoan", CStr(lst.Length), "") With {.Content = My.Resources.spinsthanhtoan}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    Public Function Store_spinsthanhtoanct() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spinsthanhtoanct", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spinsthanhtoanct", CStr(lst.Length), "") With {.Content = My.Resources.spinsthanhtoanct}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spsaocheppttt. The body step is passed an empty third argument, like every body
    ''' step in the class.
    ''' </summary>
    Public Function Store_spsaocheppttt() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spsaocheppttt", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spsaocheppttt", CStr(lst.Length), "") With {.Content = My.Resources.spsaocheppttt}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    ''' <summary>
    ''' Batch for spsaochepylenh, with its name appearing in the method name, the first step, the
    ''' body step and the resource property.
    ''' </summary>
    Public Function Store_spsaochepylenh() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spsaochepylenh", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spsaochepylenh", CStr(lst.Length), "") With {.Content = My.Resources.spsaochepylenh}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spupdchitietbuoidung. Its name differs from spupdchitietlieudung in the next
    ''' method by only a few letters, and mixing them in one method would still compile.
    ''' </summary>
    Public Function Store_spupdchitietbuoidung() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spupdchitietbuoidung", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spupdchitietbuoidung", CStr(lst.Length), "") With {.Content = My.Resources.spupdchitietbuoidung}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spupdchitietlieudung. The resource property on the body line is the only place
    ''' where the body text for this object is read.
    ''' </summary>
    Public Function Store_spupdchitietlieudung() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spupdchitietlieudung", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spupdchitietlieudung", CStr(lst.Length), "") With {.Content = My.Resources.spupdchitietlieudung}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    Public Function Store_spupdkhoamoylenh() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spupdkhoamoylenh", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spupdkhoamoylenh", CStr(lst.Length), "") With {.Content = My.Resources.spupdkhoamoylenh}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    Public Function Store_spupdkysotodieutri() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spupdkysotodieutri", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spupdkysotodieutri", CStr(lst.Length), "") With {.Content = My.Resources.spupdkysotodieutri}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spupdthanhtoan. Seven methods below use names that start with spupdthanhtoanct,
    ''' each with its own resource, so check every suffix when copying one of them.
    ''' </summary>
    Public Function Store_spupdthanhtoan() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spupdthanhtoan", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spupdthanhtoan", CStr(lst.Length), "") With {.Content = My.Resources.spupdthanhtoan}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    Public Function Store_spupdthanhtoanct() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spupdthanhtoanct", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spupdthanhtoanct", CStr(lst.Length), "") With {.Content = My.Resources.spupdthanhtoanct}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    ''' <summary>
    ''' Batch for spupdthanhtoanctcachdung. Only the suffix after spupdthanhtoanct tells it apart
    ''' from its neighbours in all three places.
    ''' </summary>
    Public Function Store_spupdthanhtoanctcachdung() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spupdthanhtoanctcachdung", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spupdthanhtoanctcachdung", CStr(lst.Length), "") With {.Content = My.Resources.spupdthanhtoanctcachdung}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    Public Function Store_spupdthanhtoanctghichu() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spupdthanhtoanctghichu", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spupdthanhtoanctghichu", CStr(lst.Length), "") With {.Content = My.Resources.spupdthanhtoanctghichu}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    Public Function Store_spupdthanhtoanctlydokedon() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spupdthanhtoanctlydokedon", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spupdthanhtoanctlydokedon", CStr(lst.Length), "") With {.Content = My.Resources.spupdthanhtoanctlydokedon}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    Public Function Store_spupdthanhtoanctmagop() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spupdthanhtoanctmagop", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spupdthanhtoanctmagop", CStr(lst.Length), "") With {.Content = My.Resources.spupdthanhtoanctmagop}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    ''' <summary>
    ''' Batch for spupdthanhtoanctstt. With two slots after the second ReDim, the serialized array
    ''' has exactly two entries.
    ''' </summary>
    Public Function Store_spupdthanhtoanctstt() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spupdthanhtoanctstt", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spupdthanhtoanctstt", CStr(lst.Length), "") With {.Content = My.Resources.spupdthanhtoanctstt}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    Public Function Store_spupdthanhtoanctthutuke() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spupdthanhtoanctthutuke", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spupdthanhtoanctthutuke", CStr(lst.Length), "") With {.Content = My.Resources.spupdthanhtoanctthutuke}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function



    ''' <summary>
    ''' Batch for spgetylenhsauquarimex, the same layout as the batches above.
    ''' </summary>
    Public Function Store_spgetylenhsauquarimex() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spgetylenhsauquarimex", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spgetylenhsauquarimex", CStr(lst.Length), "") With {.Content = My.Resources.spgetylenhsauquarimex}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spgetdm11. The digits belong to the object name and are unrelated to the step
    ''' numbers 1 and "2", which come from lst.Length.
    ''' </summary>
    Public Function Store_spgetdm11() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spgetdm11", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spgetdm11", CStr(lst.Length), "") With {.Content = My.Resources.spgetdm11}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spgetdm12. Renaming it to another digit means changing the method name, both
    ''' literals and the resource property.
    ''' </summary>
    Public Function Store_spgetdm12() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spgetdm12", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spgetdm12", CStr(lst.Length), "") With {.Content = My.Resources.spgetdm12}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    Public Function Store_spgetdm14() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spgetdm14", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spgetdm14", CStr(lst.Length), "") With {.Content = My.Resources.spgetdm14}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    Public Function Store_spgetdm15() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spgetdm15", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spgetdm15", CStr(lst.Length), "") With {.Content = My.Resources.spgetdm15}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

    ''' <summary>
    ''' Batch for spgetdmkhuvuccls. Step 1 is built from the name alone, and step 2 pairs that same
    ''' name with the resource body.
    ''' </summary>
    Public Function Store_spgetdmkhuvuccls() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spgetdmkhuvuccls", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spgetdmkhuvuccls", CStr(lst.Length), "") With {.Content = My.Resources.spgetdmkhuvuccls}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function


    ''' <summary>
    ''' Last batch in the class. A new method can be added after it with the same layout, and
    ''' nothing else in CreateStore needs updating because the class keeps no list of its methods.
    ''' </summary>
    Public Function Store_spgetdsdvcb24hchualam() As String
        Dim lst As SQL() = {}

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = ModChung.CreateProcedure("spgetdsdvcb24hchualam", lst.Length)

        ReDim Preserve lst(lst.Length)
        lst(lst.Length - 1) = New SQL("spgetdsdvcb24hchualam", CStr(lst.Length), "") With {.Content = My.Resources.spgetdsdvcb24hchualam}
        Return ModSolvoNix.JsonSerializeObject(lst)
    End Function

End Class
