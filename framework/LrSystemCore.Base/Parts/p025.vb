' Framework members that 023 (procedures worklist) and 025 (treatment sheet) need: the W* screen wrappers' base.
Namespace LrSystemCore

    ''' <summary>
    ''' A wrapper (W*) of a screen: it keeps the screen's class name and constructor arguments and makes the
    ''' screen when opened, finding the class by name in the loaded assemblies (and those the program
    ''' references), so a part opens a screen of another part without referencing it. A screen that stands in
    ''' no assembly of the build is not made: TaoForm gives Nothing and nothing opens.
    ''' </summary>
    Public Class WBase
        Public ReadOnly Property TenForm As String
        Public ReadOnly Property ThamSo As Object()
        ''' <summary>The screen, once made.</summary>
        Public Property Form As Form

        Public Sub New(ByVal tenForm As String, ByVal ParamArray thamSo() As Object)
            Me.TenForm = tenForm
            Me.ThamSo = thamSo
        End Sub

        ''' <summary>Makes the screen (once) and gives it; Nothing when its class is in no assembly here.</summary>
        Public Overridable Function TaoForm() As Form
            If Form IsNot Nothing Then Return Form
            Dim t As Type = TimKieu(TenForm)
            If t Is Nothing Then Return Nothing
            Form = CType(Activator.CreateInstance(t, Reflection.BindingFlags.CreateInstance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.OptionalParamBinding, Nothing, ThamSo, Nothing), Form)
            Return Form
        End Function

        ''' <summary>Makes the screen and gives it (the argument is the caller's variable for it).</summary>
        Public Function WBaseToObject(ByVal o As Object) As Form
            Return TaoForm()
        End Function

        ''' <summary>The Form class of that name in the loaded assemblies or those the program references.</summary>
        Public Shared Function TimKieu(ByVal ten As String) As Type
            Dim dsAsm As New List(Of Reflection.Assembly)(AppDomain.CurrentDomain.GetAssemblies())
            Dim goc = Reflection.Assembly.GetEntryAssembly()
            If goc IsNot Nothing Then
                For Each an In goc.GetReferencedAssemblies()
                    Try
                        dsAsm.Add(Reflection.Assembly.Load(an))
                    Catch ex As Exception
                    End Try
                Next
            End If
            For Each a In dsAsm
                Dim ds As Type()
                Try
                    ds = a.GetTypes()
                Catch ex As Reflection.ReflectionTypeLoadException
                    ds = ex.Types.Where(Function(x) x IsNot Nothing).ToArray()
                End Try
                Dim t = ds.FirstOrDefault(Function(x) x.Name = ten AndAlso GetType(Form).IsAssignableFrom(x) AndAlso Not x.IsAbstract)
                If t IsNot Nothing Then Return t
            Next
            Return Nothing
        End Function
    End Class

    Partial Public Module ModOpenForm
        ''' <summary>Opens the screen of a wrapper like OpenNewFormWBase opens a form; gives the screen (Nothing when it isn't here).</summary>
        Public Function OpenNewFormWBase(ByVal w As WBase, Optional ByVal name As String = "", Optional ByVal title As String = "", Optional ByVal dialog As Boolean = False,
                                         Optional ByVal owner As IWin32Window = Nothing, Optional ByRef ketQua As DialogResult = DialogResult.Cancel, Optional ByVal b1 As Boolean = False) As Object
            Return OpenNewFormWBase(CObj(w.TaoForm()), name, title, dialog, owner, ketQua, b1)
        End Function
    End Module

End Namespace
