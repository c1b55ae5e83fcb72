Option Strict On
Option Explicit On


Namespace SrvDangKyKCB
    
    ''' <summary>
    ''' RunSQLCompletedEventArgs carries the outcome of an asynchronous RunSQL call to its
    ''' completion handler, and Result reads the first element of the results array as the call's
    ''' string reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RunSQLCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Set only by the constructor, and Result reads index 0, so a null or empty array throws
        ''' when Result is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Only code in the same assembly can create it; the exception, cancelled flag and
        ''' userState go to the base class, which exposes them as Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' AsyncCompletedEventArgs.RaiseExceptionIfNecessary throws
                ' InvalidOperationException when the call was cancelled, or a
                ' TargetInvocationException wrapping Error when it failed, so a result is never
                ' returned from a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' A first element that is not a String raises InvalidCastException, and Nothing is
                ' returned as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as RunSQLCompletedEventArgs, for RunSQLEncode: the constructor stores the results
    ''' array, and Result first runs the failure check, then casts element 0 to String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RunSQLEncodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as RunSQLCompletedEventArgs, for GetDSDKOnline, with the same throw-on-error or
    ''' cancel rule before element 0 is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDSDKOnlineCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as RunSQLCompletedEventArgs, for UploadDatatablex, with the same throw-on-error
    ''' or cancel rule before element 0 is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadDatatablexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Subscribers receive the sender and typed arguments whose Result gives the GetDSDKOnline
    ''' string reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub GetDSDKOnlineCompletedEventHandler(ByVal sender As Object, ByVal e As GetDSDKOnlineCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub RunSQLCompletedEventHandler(ByVal sender As Object, ByVal e As RunSQLCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub RunSQLEncodeCompletedEventHandler(ByVal sender As Object, ByVal e As RunSQLEncodeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub UploadDatatablexCompletedEventHandler(ByVal sender As Object, ByVal e As UploadDatatablexCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for getData completion; the synchronous getData call in XmlDataHelper does not
    ''' go through it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getDataCompletedEventHandler(ByVal sender As Object, ByVal e As getDataCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub getDataTableCompletedEventHandler(ByVal sender As Object, ByVal e As getDataTableCompletedEventArgs)
End Namespace
