Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace selvalin
    
    ''' <summary>
    ''' Handlers should check e.Error or e.Cancelled before reading e.Result, which otherwise
    ''' throws.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub activarprogramasfDominaCompletedEventHandler(ByVal sender As Object, ByVal e As activarprogramasfDominaCompletedEventArgs)
    
    ''' <summary>
    ''' Handler for the completion event whose arguments are eerdedragondominaCompletedEventArgs;
    ''' the same check of e.Error and e.Cancelled applies before e.Result is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub eerdedragondominaCompletedEventHandler(ByVal sender As Object, ByVal e As eerdedragondominaCompletedEventArgs)
    
    ''' <summary>
    ''' Same shape as the other handler delegates, differing only in the argument type, whose Result
    ''' is also a String array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub enterdedragon18CompletedEventHandler(ByVal sender As Object, ByVal e As enterdedragon18CompletedEventArgs)
    
    ''' <summary>
    ''' As with the other handlers, sender is whatever object raised the event, and e carries the
    ''' result or the failure.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")>  _
    Public Delegate Sub stock2tangoDominaCompletedEventHandler(ByVal sender As Object, ByVal e As stock2tangoDominaCompletedEventArgs)
    
    ''' <summary>
    ''' Carries the outcome of one asynchronous call. The base class holds the error, the cancel
    ''' flag and the caller's state object, and this class adds the raw result array read through
    ''' Result.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class eerdedragondominaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Object array whose first element holds the call's return value; the reference is kept as
        ''' passed rather than copied into a new array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can build these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor keeps exception, cancelled and userState, which back the Error,
            ' Cancelled and UserState properties that handlers read.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                ' Throws the call's error, wrapped in a TargetInvocationException, or an
                ' InvalidOperationException if the call was cancelled, so the results are read
                ' only after a successful call.
                Me.RaiseExceptionIfNecessary
                ' Only the first element holds the returned list. A value there that is not
                ' String() throws InvalidCastException, and Nothing comes back as Nothing.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Built like the other argument classes, so a change to how results are stored or read has to
    ''' be repeated in each of them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class activarprogramasfDominaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                ' Result is the only member here that throws on failure, so Error and Cancelled
                ' can be read safely first to decide whether to read it.
                Me.RaiseExceptionIfNecessary
                ' If the results array is empty, indexing it throws IndexOutOfRangeException, and
                ' if it is Nothing, NullReferenceException; both happen only after the error check
                ' passes.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class enterdedragon18CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' For example, a results array holding one String() of three names returns that
                ' same three-element array, and any elements after the first are ignored.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class stock2tangoDominaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is stored without checking its length, so a problem with it shows only
            ' when Result is read.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' As in the other classes, a cast failure here surfaces to the handler as
                ' InvalidCastException, not through e.Error.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class
End Namespace
