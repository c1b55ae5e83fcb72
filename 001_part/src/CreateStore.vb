' Each function here returns, as one JSON string, the setup for a single named stored procedure.
' It builds a two-entry SQL array. The first entry comes from CreateProcedure. The second carries
' the procedure's script text, read from the project's embedded resources under the same name.
' JsonSerializeObject then turns the array into the string. No state is shared and every call
' builds a fresh array, so the functions can be called in any order and any number of times.
Imports LrSystemCore

''' <summary>
''' Has no fields or constructor logic. Its functions are declared without an access modifier, which
''' makes them Public in a Visual Basic class, so any caller holding an instance can use them.
''' </summary>
Public Class CreateStore


    ''' <summary>
    ''' Pattern shared by every function below: entry 1 comes from CreateProcedure and entry 2 holds
    ''' the resource script, each given its one-based position as the second argument.
    ''' </summary>
    Function Store_spchkkysotheodoicns() As String
        ' The variable starts as Nothing; the ReDim Preserve on the next line is what first
        ' allocates it.
        Dim data As SQL()
        ' ReDim Preserve on a Nothing array simply creates one, so after this line data.Length is
        ' 1. CreateProcedure therefore receives 1, and its result goes into slot 0.
        ReDim Preserve data(0)
        ' This name string must match the one passed to SQL below and the resource property used
        ' for Content, or the two entries would refer to different procedures.
        data(data.Length - 1) = CreateProcedure("spchkkysotheodoicns", data.Length)
        ' The new upper bound is data.Length, which is 1, so the array grows to two slots and
        ' Preserve keeps slot 0. The next line then sees data.Length as 2 and fills slot 1 with
        ' position 2.
        ReDim Preserve data(data.Length)
        ' The initializer sets Content after the constructor runs, so the resource text replaces
        ' any value the constructor gave it. My.Resources members are typed at compile time, so
        ' renaming or removing the resource breaks the build rather than failing at run time.
        data(data.Length - 1) = New SQL("spchkkysotheodoicns", data.Length, "") With {
            .Content = My.Resources.spchkkysotheodoicns
        }
        ' No exception handling is present, so anything thrown by CreateProcedure, the SQL
        ' constructor or JsonSerializeObject reaches the caller with no partial string returned.
        Return JsonSerializeObject(data)
    End Function

    ''' <summary>
    ''' Same layout as above with a different name; a change to the layout has to be repeated by
    ''' hand in every function of the class.
    ''' </summary>
    Function Store_spdeltheodoicns() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spdeltheodoicns", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spdeltheodoicns", data.Length, "") With {
            .Content = My.Resources.spdeltheodoicns
        }
        Return JsonSerializeObject(data)
    End Function

    ''' <summary>
    ''' To add another procedure, copy one of these functions, replace all three occurrences of the
    ''' name, and add an embedded resource with exactly that name.
    ''' </summary>
    Function Store_spdeltheodoicnsghichu() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spdeltheodoicnsghichu", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spdeltheodoicnsghichu", data.Length, "") With {
            .Content = My.Resources.spdeltheodoicnsghichu
        }
        Return JsonSerializeObject(data)
    End Function

    ''' <summary>
    ''' Position numbers come from data.Length rather than literals, so reordering the ReDim and
    ''' assignment lines would change the numbers the two entries receive.
    ''' </summary>
    Function Store_spdeltheodoicnstheodoi() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spdeltheodoicnstheodoi", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spdeltheodoicnstheodoi", data.Length, "") With {
            .Content = My.Resources.spdeltheodoicnstheodoi
        }
        Return JsonSerializeObject(data)
    End Function

    Function Store_spgettheodoicns() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spgettheodoicns", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spgettheodoicns", data.Length, "") With {
            .Content = My.Resources.spgettheodoicns
        }
        Return JsonSerializeObject(data)
    End Function

    ''' <summary>
    ''' The third SQL constructor argument is an empty string in every function of this class; only
    ''' the name and Content vary between them.
    ''' </summary>
    Function Store_spgettheodoicnsghichu() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spgettheodoicnsghichu", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spgettheodoicnsghichu", data.Length, "") With {
            .Content = My.Resources.spgettheodoicnsghichu
        }
        Return JsonSerializeObject(data)
    End Function

    Function Store_spgettheodoicnstheodoi() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spgettheodoicnstheodoi", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spgettheodoicnstheodoi", data.Length, "") With {
            .Content = My.Resources.spgettheodoicnstheodoi
        }
        Return JsonSerializeObject(data)
    End Function

    ''' <summary>
    ''' Each call reads My.Resources again and serializes a new array; nothing is cached between
    ''' calls.
    ''' </summary>
    Function Store_spinstheodoicns() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spinstheodoicns", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spinstheodoicns", data.Length, "") With {
            .Content = My.Resources.spinstheodoicns
        }
        Return JsonSerializeObject(data)
    End Function

    Function Store_spinstheodoicnsghichu() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spinstheodoicnsghichu", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spinstheodoicnsghichu", data.Length, "") With {
            .Content = My.Resources.spinstheodoicnsghichu
        }
        Return JsonSerializeObject(data)
    End Function

    Function Store_spinstheodoicnstheodoi() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spinstheodoicnstheodoi", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spinstheodoicnstheodoi", data.Length, "") With {
            .Content = My.Resources.spinstheodoicnstheodoi
        }
        Return JsonSerializeObject(data)
    End Function

    ''' <summary>
    ''' Like every other function here, it takes no parameters, so the output depends only on the
    ''' embedded resource text and on what CreateProcedure and JsonSerializeObject produce for this
    ''' name.
    ''' </summary>
    Function Store_spsaocheptheodoicns() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spsaocheptheodoicns", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spsaocheptheodoicns", data.Length, "") With {
            .Content = My.Resources.spsaocheptheodoicns
        }
        Return JsonSerializeObject(data)
    End Function

    Function Store_spupdkysotheodoicns() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spupdkysotheodoicns", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spupdkysotheodoicns", data.Length, "") With {
            .Content = My.Resources.spupdkysotheodoicns
        }
        Return JsonSerializeObject(data)
    End Function

    ''' <summary>
    ''' Entry order stays fixed across all functions: the CreateProcedure result always sits in slot
    ''' 0 and the resource script always sits in slot 1.
    ''' </summary>
    Function Store_spupdtheodoicns() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spupdtheodoicns", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spupdtheodoicns", data.Length, "") With {
            .Content = My.Resources.spupdtheodoicns
        }
        Return JsonSerializeObject(data)
    End Function

    Function Store_spupdtheodoicnsghichu() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spupdtheodoicnsghichu", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spupdtheodoicnsghichu", data.Length, "") With {
            .Content = My.Resources.spupdtheodoicnsghichu
        }
        Return JsonSerializeObject(data)
    End Function

    Function Store_spupdtheodoicnstheodoi() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spupdtheodoicnstheodoi", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spupdtheodoicnstheodoi", data.Length, "") With {
            .Content = My.Resources.spupdtheodoicnstheodoi
        }
        Return JsonSerializeObject(data)
    End Function


    ''' <summary>
    ''' The function name is always Store_ followed by the exact procedure name, which keeps lookup
    ''' by name straightforward when adding or removing entries.
    ''' </summary>
    Function Store_spdeltheodoicnshanhdong() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spdeltheodoicnshanhdong", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spdeltheodoicnshanhdong", data.Length, "") With {
            .Content = My.Resources.spdeltheodoicnshanhdong
        }
        Return JsonSerializeObject(data)
    End Function

    Function Store_spdeltheodoicnskhaibaohd() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spdeltheodoicnskhaibaohd", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spdeltheodoicnskhaibaohd", data.Length, "") With {
            .Content = My.Resources.spdeltheodoicnskhaibaohd
        }
        Return JsonSerializeObject(data)
    End Function

    ''' <summary>
    ''' Only the literal name and the resource property distinguish this function from its
    ''' neighbours; the array-building steps are identical.
    ''' </summary>
    Function Store_spgettheodoicnskhaibaohd() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spgettheodoicnskhaibaohd", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spgettheodoicnskhaibaohd", data.Length, "") With {
            .Content = My.Resources.spgettheodoicnskhaibaohd
        }
        Return JsonSerializeObject(data)
    End Function

    Function Store_spgettheodoicnshanhdong() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spgettheodoicnshanhdong", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spgettheodoicnshanhdong", data.Length, "") With {
            .Content = My.Resources.spgettheodoicnshanhdong
        }
        Return JsonSerializeObject(data)
    End Function

    Function Store_spinstheodoicnskhaibaohd() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spinstheodoicnskhaibaohd", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spinstheodoicnskhaibaohd", data.Length, "") With {
            .Content = My.Resources.spinstheodoicnskhaibaohd
        }
        Return JsonSerializeObject(data)
    End Function


    ''' <summary>
    ''' A mismatch between the literal name and the resource property would still compile as long as
    ''' the property exists, so both must be checked together when editing.
    ''' </summary>
    Function Store_spinstheodoicnshanhdong() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spinstheodoicnshanhdong", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spinstheodoicnshanhdong", data.Length, "") With {
            .Content = My.Resources.spinstheodoicnshanhdong
        }
        Return JsonSerializeObject(data)
    End Function


    Function Store_spupdtheodoicnskhaibaohd() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spupdtheodoicnskhaibaohd", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spupdtheodoicnskhaibaohd", data.Length, "") With {
            .Content = My.Resources.spupdtheodoicnskhaibaohd
        }
        Return JsonSerializeObject(data)
    End Function


    Function Store_spupdtheodoicnshanhdong() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spupdtheodoicnshanhdong", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spupdtheodoicnshanhdong", data.Length, "") With {
            .Content = My.Resources.spupdtheodoicnshanhdong
        }
        Return JsonSerializeObject(data)
    End Function

    ''' <summary>
    ''' This name has no sp prefix, but the code treats it exactly like the others; no prefix is
    ''' checked or added anywhere in the class.
    ''' </summary>
    Function Store_getcnsthuongquytheodoi() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("getcnsthuongquytheodoi", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("getcnsthuongquytheodoi", data.Length, "") With {
            .Content = My.Resources.getcnsthuongquytheodoi
        }
        Return JsonSerializeObject(data)
    End Function

    ''' <summary>
    ''' Names beginning with s rather than sp also get no special handling; the literal is passed
    ''' through unchanged to both entries.
    ''' </summary>
    Function Store_sgetcnschandoandieuduong() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("sgetcnschandoandieuduong", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("sgetcnschandoandieuduong", data.Length, "") With {
            .Content = My.Resources.sgetcnschandoandieuduong
        }
        Return JsonSerializeObject(data)
    End Function

    Function Store_sgettheodoicnsquyuoc() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("sgettheodoicnsquyuoc", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("sgettheodoicnsquyuoc", data.Length, "") With {
            .Content = My.Resources.sgettheodoicnsquyuoc
        }
        Return JsonSerializeObject(data)
    End Function

    ''' <summary>
    ''' The resource text is assigned as is, so any change to the script is made in the embedded
    ''' resource, not in this class.
    ''' </summary>
    Function Store_sgetdmcnschamsoc() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("sgetdmcnschamsoc", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("sgetdmcnschamsoc", data.Length, "") With {
            .Content = My.Resources.sgetdmcnschamsoc
        }
        Return JsonSerializeObject(data)
    End Function
    ''' <summary>
    ''' Last of the functions and built the same way: a two-slot array, positions 1 and 2,
    ''' serialized to one string.
    ''' </summary>
    Function Store_spgettienichquyuoccns() As String
        Dim data As SQL()
        ReDim Preserve data(0)
        data(data.Length - 1) = CreateProcedure("spgettienichquyuoccns", data.Length)
        ReDim Preserve data(data.Length)
        data(data.Length - 1) = New SQL("spgettienichquyuoccns", data.Length, "") With {
            .Content = My.Resources.spgettienichquyuoccns
        }
        ' A caller that needs only the script text still receives the CreateProcedure entry
        ' alongside it in this string.
        Return JsonSerializeObject(data)
    End Function

End Class
