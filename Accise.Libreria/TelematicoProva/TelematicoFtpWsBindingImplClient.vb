' A Windows Communication Foundation (WCF) client proxy for the TelematicoFtpWsBindingImpl service
' contract, with the operations ls, dir, getlog, get, put and mget. Each operation comes in two
' pairs of methods, one synchronous and one asynchronous. In each pair, one method implements the
' interface and hands the request message object unchanged to the channel. The other builds that
' message from plain arguments and calls back through the interface. The synchronous helpers
' unwrap the return field from the response message. The asynchronous helpers return the whole
' response message in a Task.
Option Strict On
Option Explicit On


Namespace TelematicoProva
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these members. ClientBase(Of contract)
    ''' supplies a Channel typed as the contract interface, and every service call below goes
    ''' through it. ClientBase implements ICommunicationObject, so the caller should close or abort
    ''' an instance once it has finished with it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class TelematicoFtpWsBindingImplClient
        Inherits System.ServiceModel.ClientBase(Of Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl)
        Implements Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl
        
        ''' <summary>
        ''' The base class looks up the endpoint for this contract in the application configuration,
        ''' so that configuration must describe one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The name selects a specific endpoint element from configuration, for use when the
        ''' contract has more than one endpoint.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The binding comes from the named configuration entry, and the given address replaces the
        ''' address stored there.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Binding and address are supplied entirely in code, so no configuration entry is needed.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' This is the interface implementation for ls, hidden from IntelliSense by EditorBrowsable
        ''' Advanced. It forwards the prebuilt request to the channel and returns the service's
        ''' response message as is.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TelematicoProva_TelematicoFtpWsBindingImpl_ls(ByVal request As Accise.Libreria.TelematicoProva.lsRequest) As Accise.Libreria.TelematicoProva.lsResponse Implements Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl.ls
            Return MyBase.Channel.ls(request)
        End Function
        
        ''' <summary>
        ''' Unlike get, put, mget and getlog, the lsRequest carries pattern directly on the message
        ''' and has no Body wrapper. Casting Me to the interface routes the call through the
        ''' implementation above instead of touching Channel directly. Service faults and
        ''' communication errors surface as exceptions from that call.
        ''' </summary>
        Public Function ls(ByVal pattern As String) As String
            Dim inValue As Accise.Libreria.TelematicoProva.lsRequest = New Accise.Libreria.TelematicoProva.lsRequest()
            inValue.pattern = pattern
            Dim retVal As Accise.Libreria.TelematicoProva.lsResponse = CType(Me,Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl).ls(inValue)
            Return retVal.lsReturn
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TelematicoProva_TelematicoFtpWsBindingImpl_lsAsync(ByVal request As Accise.Libreria.TelematicoProva.lsRequest) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoProva.lsResponse) Implements Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl.lsAsync
            Return MyBase.Channel.lsAsync(request)
        End Function
        
        ''' <summary>
        ''' The caller awaits the Task and then reads lsReturn from the response itself, because
        ''' this helper does not unwrap it.
        ''' </summary>
        Public Function lsAsync(ByVal pattern As String) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoProva.lsResponse)
            Dim inValue As Accise.Libreria.TelematicoProva.lsRequest = New Accise.Libreria.TelematicoProva.lsRequest()
            inValue.pattern = pattern
            Return CType(Me,Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl).lsAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This is the interface implementation for dir, forwarding the request message to the
        ''' channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TelematicoProva_TelematicoFtpWsBindingImpl_dir(ByVal request As Accise.Libreria.TelematicoProva.dirRequest) As Accise.Libreria.TelematicoProva.dirResponse Implements Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl.dir
            Return MyBase.Channel.dir(request)
        End Function
        
        ''' <summary>
        ''' This has the same shape as ls: pattern goes straight onto the dirRequest, and the string
        ''' result is read from dirReturn on the response.
        ''' </summary>
        Public Function dir(ByVal pattern As String) As String
            Dim inValue As Accise.Libreria.TelematicoProva.dirRequest = New Accise.Libreria.TelematicoProva.dirRequest()
            inValue.pattern = pattern
            Dim retVal As Accise.Libreria.TelematicoProva.dirResponse = CType(Me,Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl).dir(inValue)
            Return retVal.dirReturn
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TelematicoProva_TelematicoFtpWsBindingImpl_dirAsync(ByVal request As Accise.Libreria.TelematicoProva.dirRequest) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoProva.dirResponse) Implements Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl.dirAsync
            Return MyBase.Channel.dirAsync(request)
        End Function
        
        ''' <summary>
        ''' This returns the full dirResponse Task. dirReturn must be read after completion.
        ''' </summary>
        Public Function dirAsync(ByVal pattern As String) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoProva.dirResponse)
            Dim inValue As Accise.Libreria.TelematicoProva.dirRequest = New Accise.Libreria.TelematicoProva.dirRequest()
            inValue.pattern = pattern
            Return CType(Me,Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl).dirAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The interface member here keeps the plain name getlog. The parameterless getlog below is
        ''' told apart from it only by its parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getlog(ByVal request As Accise.Libreria.TelematicoProva.getlogRequest) As Accise.Libreria.TelematicoProva.getlogResponse Implements Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl.getlog
            Return MyBase.Channel.getlog(request)
        End Function
        
        ''' <summary>
        ''' getlog takes no input, but a getlogRequestBody is still created and attached so that the
        ''' request has the same body-wrapped shape as the other body-based operations. The byte
        ''' array is read through retVal.Body, so a response without a body would raise a
        ''' NullReferenceException here.
        ''' </summary>
        Public Function getlog() As Byte()
            Dim inValue As Accise.Libreria.TelematicoProva.getlogRequest = New Accise.Libreria.TelematicoProva.getlogRequest()
            inValue.Body = New Accise.Libreria.TelematicoProva.getlogRequestBody()
            Dim retVal As Accise.Libreria.TelematicoProva.getlogResponse = CType(Me,Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl).getlog(inValue)
            Return retVal.Body.getlogReturn
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getlogAsync(ByVal request As Accise.Libreria.TelematicoProva.getlogRequest) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoProva.getlogResponse) Implements Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl.getlogAsync
            Return MyBase.Channel.getlogAsync(request)
        End Function
        
        ''' <summary>
        ''' This builds the same request with an empty body and returns the unwrapped Task.
        ''' getlogReturn is reached through Body once the Task has finished.
        ''' </summary>
        Public Function getlogAsync() As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoProva.getlogResponse)
            Dim inValue As Accise.Libreria.TelematicoProva.getlogRequest = New Accise.Libreria.TelematicoProva.getlogRequest()
            inValue.Body = New Accise.Libreria.TelematicoProva.getlogRequestBody()
            Return CType(Me,Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl).getlogAsync(inValue)
        End Function
        
        ''' <summary>
        ''' get is written in brackets because Get is a Visual Basic keyword. Brackets let it serve
        ''' as an identifier here and in the Channel call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TelematicoProva_TelematicoFtpWsBindingImpl_get(ByVal request As Accise.Libreria.TelematicoProva.getRequest) As Accise.Libreria.TelematicoProva.getResponse Implements Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl.[get]
            Return MyBase.Channel.[get](request)
        End Function
        
        ''' <summary>
        ''' The file name travels inside the request Body, and the file contents come back as bytes
        ''' in Body.getReturn.
        ''' </summary>
        Public Function [get](ByVal fileName As String) As Byte()
            Dim inValue As Accise.Libreria.TelematicoProva.getRequest = New Accise.Libreria.TelematicoProva.getRequest()
            inValue.Body = New Accise.Libreria.TelematicoProva.getRequestBody()
            inValue.Body.fileName = fileName
            Dim retVal As Accise.Libreria.TelematicoProva.getResponse = CType(Me,Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl).[get](inValue)
            Return retVal.Body.getReturn
        End Function
        
        ''' <summary>
        ''' This is the asynchronous interface implementation for get, forwarding the request to the
        ''' channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TelematicoProva_TelematicoFtpWsBindingImpl_getAsync(ByVal request As Accise.Libreria.TelematicoProva.getRequest) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoProva.getResponse) Implements Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl.getAsync
            Return MyBase.Channel.getAsync(request)
        End Function
        
        ''' <summary>
        ''' The request is built as in the synchronous get. The caller reads Body.getReturn from the
        ''' awaited getResponse.
        ''' </summary>
        Public Function getAsync(ByVal fileName As String) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoProva.getResponse)
            Dim inValue As Accise.Libreria.TelematicoProva.getRequest = New Accise.Libreria.TelematicoProva.getRequest()
            inValue.Body = New Accise.Libreria.TelematicoProva.getRequestBody()
            inValue.Body.fileName = fileName
            Return CType(Me,Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl).getAsync(inValue)
        End Function
        
        ''' <summary>
        ''' The interface implementation shares the name put with the convenience overload. The two
        ''' are told apart by signature, a single putRequest versus bytes and a name.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function put(ByVal request As Accise.Libreria.TelematicoProva.putRequest) As Accise.Libreria.TelematicoProva.putResponse Implements Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl.put
            Return MyBase.Channel.put(request)
        End Function
        
        ''' <summary>
        ''' The content bytes and the file name both go into the request Body. The string in
        ''' Body.putReturn is passed back to the caller unchanged and is not checked here.
        ''' </summary>
        Public Function put(ByVal fileMsg_Content() As Byte, ByVal fileMsg_Nome As String) As String
            Dim inValue As Accise.Libreria.TelematicoProva.putRequest = New Accise.Libreria.TelematicoProva.putRequest()
            inValue.Body = New Accise.Libreria.TelematicoProva.putRequestBody()
            inValue.Body.fileMsg_Content = fileMsg_Content
            inValue.Body.fileMsg_Nome = fileMsg_Nome
            Dim retVal As Accise.Libreria.TelematicoProva.putResponse = CType(Me,Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl).put(inValue)
            Return retVal.Body.putReturn
        End Function
        
        ''' <summary>
        ''' This is the asynchronous interface implementation for put, forwarding the prebuilt
        ''' request to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function putAsync(ByVal request As Accise.Libreria.TelematicoProva.putRequest) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoProva.putResponse) Implements Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl.putAsync
            Return MyBase.Channel.putAsync(request)
        End Function
        
        ''' <summary>
        ''' The body is filled exactly as in the synchronous put. The Task yields the whole
        ''' putResponse, and putReturn sits in its Body.
        ''' </summary>
        Public Function putAsync(ByVal fileMsg_Content() As Byte, ByVal fileMsg_Nome As String) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoProva.putResponse)
            Dim inValue As Accise.Libreria.TelematicoProva.putRequest = New Accise.Libreria.TelematicoProva.putRequest()
            inValue.Body = New Accise.Libreria.TelematicoProva.putRequestBody()
            inValue.Body.fileMsg_Content = fileMsg_Content
            inValue.Body.fileMsg_Nome = fileMsg_Nome
            Return CType(Me,Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl).putAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This is the interface implementation for mget, named like its convenience overload and
        ''' told apart by its single mgetRequest parameter.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function mget(ByVal request As Accise.Libreria.TelematicoProva.mgetRequest) As Accise.Libreria.TelematicoProva.mgetResponse Implements Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl.mget
            Return MyBase.Channel.mget(request)
        End Function
        
        ''' <summary>
        ''' mGetInput_Nome and mGetInput_Prog are copied into the request Body in that order, and
        ''' both are typed as strings. The bytes in Body.mgetReturn are returned unchanged.
        ''' </summary>
        Public Function mget(ByVal mGetInput_Nome As String, ByVal mGetInput_Prog As String) As Byte()
            Dim inValue As Accise.Libreria.TelematicoProva.mgetRequest = New Accise.Libreria.TelematicoProva.mgetRequest()
            inValue.Body = New Accise.Libreria.TelematicoProva.mgetRequestBody()
            inValue.Body.mGetInput_Nome = mGetInput_Nome
            inValue.Body.mGetInput_Prog = mGetInput_Prog
            Dim retVal As Accise.Libreria.TelematicoProva.mgetResponse = CType(Me,Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl).mget(inValue)
            Return retVal.Body.mgetReturn
        End Function
        
        ''' <summary>
        ''' This is the asynchronous interface implementation for mget, forwarding the request
        ''' message to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function mgetAsync(ByVal request As Accise.Libreria.TelematicoProva.mgetRequest) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoProva.mgetResponse) Implements Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl.mgetAsync
            Return MyBase.Channel.mgetAsync(request)
        End Function
        
        ''' <summary>
        ''' The two inputs are set on the Body as in the synchronous mget. The caller reads
        ''' Body.mgetReturn from the completed mgetResponse.
        ''' </summary>
        Public Function mgetAsync(ByVal mGetInput_Nome As String, ByVal mGetInput_Prog As String) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoProva.mgetResponse)
            Dim inValue As Accise.Libreria.TelematicoProva.mgetRequest = New Accise.Libreria.TelematicoProva.mgetRequest()
            inValue.Body = New Accise.Libreria.TelematicoProva.mgetRequestBody()
            inValue.Body.mGetInput_Nome = mGetInput_Nome
            inValue.Body.mGetInput_Prog = mGetInput_Prog
            Return CType(Me,Accise.Libreria.TelematicoProva.TelematicoFtpWsBindingImpl).mgetAsync(inValue)
        End Function
        
    End Class
    
End Namespace
