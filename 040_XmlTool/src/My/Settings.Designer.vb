Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "12.0."& _ 
        "0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property AsemblyPath() As String
            Get
                Return CType(Me("AsemblyPath"),String)
            End Get
            Set
                Me("AsemblyPath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath() As String
            Get
                Return CType(Me("XmlWritePath"),String)
            End Get
            Set
                Me("XmlWritePath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlReadPath() As String
            Get
                Return CType(Me("XmlReadPath"),String)
            End Get
            Set
                Me("XmlReadPath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property TuDongChay() As Boolean
            Get
                Return CType(Me("TuDongChay"),Boolean)
            End Get
            Set
                Me("TuDongChay") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("00:15:00")>  _
        Public Property TgTuDongChay() As Global.System.TimeSpan
            Get
                Return CType(Me("TgTuDongChay"),Global.System.TimeSpan)
            End Get
            Set
                Me("TgTuDongChay") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePathCopy1() As String
            Get
                Return CType(Me("XmlWritePathCopy1"),String)
            End Get
            Set
                Me("XmlWritePathCopy1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePathCopy2() As String
            Get
                Return CType(Me("XmlWritePathCopy2"),String)
            End Get
            Set
                Me("XmlWritePathCopy2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePathCopy3() As String
            Get
                Return CType(Me("XmlWritePathCopy3"),String)
            End Get
            Set
                Me("XmlWritePathCopy3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath97() As String
            Get
                Return CType(Me("XmlWritePath97"),String)
            End Get
            Set
                Me("XmlWritePath97") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath97Copy1() As String
            Get
                Return CType(Me("XmlWritePath97Copy1"),String)
            End Get
            Set
                Me("XmlWritePath97Copy1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath97Copy2() As String
            Get
                Return CType(Me("XmlWritePath97Copy2"),String)
            End Get
            Set
                Me("XmlWritePath97Copy2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath97Copy3() As String
            Get
                Return CType(Me("XmlWritePath97Copy3"),String)
            End Get
            Set
                Me("XmlWritePath97Copy3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath2076() As String
            Get
                Return CType(Me("XmlWritePath2076"),String)
            End Get
            Set
                Me("XmlWritePath2076") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath207697() As String
            Get
                Return CType(Me("XmlWritePath207697"),String)
            End Get
            Set
                Me("XmlWritePath207697") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Xml4210VienPhiPath() As String
            Get
                Return CType(Me("Xml4210VienPhiPath"),String)
            End Get
            Set
                Me("Xml4210VienPhiPath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property KhungGioTuDongChay() As String
            Get
                Return CType(Me("KhungGioTuDongChay"),String)
            End Get
            Set
                Me("KhungGioTuDongChay") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath130() As String
            Get
                Return CType(Me("XmlWritePath130"),String)
            End Get
            Set
                Me("XmlWritePath130") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath130CheckIn() As String
            Get
                Return CType(Me("XmlWritePath130CheckIn"),String)
            End Get
            Set
                Me("XmlWritePath130CheckIn") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath13097() As String
            Get
                Return CType(Me("XmlWritePath13097"),String)
            End Get
            Set
                Me("XmlWritePath13097") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath13097CheckIn() As String
            Get
                Return CType(Me("XmlWritePath13097CheckIn"),String)
            End Get
            Set
                Me("XmlWritePath13097CheckIn") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath130Copy1() As String
            Get
                Return CType(Me("XmlWritePath130Copy1"),String)
            End Get
            Set
                Me("XmlWritePath130Copy1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath130Copy2() As String
            Get
                Return CType(Me("XmlWritePath130Copy2"),String)
            End Get
            Set
                Me("XmlWritePath130Copy2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath130Copy3() As String
            Get
                Return CType(Me("XmlWritePath130Copy3"),String)
            End Get
            Set
                Me("XmlWritePath130Copy3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath13097Copy1() As String
            Get
                Return CType(Me("XmlWritePath13097Copy1"),String)
            End Get
            Set
                Me("XmlWritePath13097Copy1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath13097Copy2() As String
            Get
                Return CType(Me("XmlWritePath13097Copy2"),String)
            End Get
            Set
                Me("XmlWritePath13097Copy2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property XmlWritePath13097Copy3() As String
            Get
                Return CType(Me("XmlWritePath13097Copy3"),String)
            End Get
            Set
                Me("XmlWritePath13097Copy3") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.XmlTool.My.MySettings
            Get
                Return Global.XmlTool.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
