' Sends pattern strings, file names and byte content to a remote SOAP service and returns its
' string or byte-array replies, through a WCF client that implements the
' TelematicoFtpWsBindingImpl contract. Each call follows one path. A plain-argument overload packs
' its arguments into a request message and sends it through the explicit contract implementation
' to ClientBase.Channel. It then unpacks one return field from the response message. Two
' namespaces declare the same operations under different configuration names, so the endpoint in
' the application configuration decides which contract applies. The file also holds three
' enumerations and an interface for classes that read and save DataTable rows over a SqlClient
' connection.
Imports System.ServiceModel.Description
Imports Microsoft.VisualBasic
Imports System.Net.Sockets
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.ServiceModel
Imports System.CodeDom.Compiler
Imports System.Windows.Forms

Namespace TelematicoReale

    ''' <summary>
    ''' One instance owns one channel, and every call below shares it. ClientBase creates and opens
    ''' that channel on the first use of Channel. After a communication fault the instance cannot be
    ''' reused and must be replaced. DebuggerStepThrough makes the debugger step over these members
    ''' rather than into them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>
    Public Class TelematicoFtpWsBindingImplClient
        Inherits System.ServiceModel.ClientBase(Of Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl)
        Implements Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl

        ''' <summary>
        ''' Reads the endpoint from configuration whose contract attribute equals
        ''' "TelematicoReale.TelematicoFtpWsBindingImpl". ClientBase throws if no endpoint or more
        ''' than one endpoint matches.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Selects the endpoint by its name attribute, which is needed when several configured
        ''' endpoints share the same contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub

        ''' <summary>
        ''' Takes binding and behaviours from the named endpoint but replaces its address with this
        ''' string, which must parse as an absolute URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        ''' <summary>
        ''' Reads nothing from configuration. The caller supplies the binding and address in code,
        ''' and they must match what the service expects.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub

        ''' <summary>
        ''' Explicit contract member, hidden from IntelliSense by EditorBrowsable Advanced. It
        ''' forwards the whole request message to the channel unchanged and returns the whole
        ''' response.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Function TelematicoReale_TelematicoFtpWsBindingImpl_ls(ByVal request As Accise.Libreria.TelematicoReale.lsRequest) As Accise.Libreria.TelematicoReale.lsResponse Implements Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl.ls
            Return MyBase.Channel.ls(request)
        End Function

        ''' <summary>
        ''' Puts the pattern directly on lsRequest, with no Body wrapper, unlike get, put, mget and
        ''' getlog. It returns the lsReturn string. For example, ls("*.xml") sends pattern "*.xml"
        ''' and hands back whatever string the reply carries in lsReturn.
        ''' </summary>
        Public Function ls(ByVal pattern As String) As String
            Dim inValue As Accise.Libreria.TelematicoReale.lsRequest = New Accise.Libreria.TelematicoReale.lsRequest()
            inValue.pattern = pattern
            ' The class exposes the contract's ls only under the longer explicit name, so casting
            ' Me to the interface is how this overload reaches the member at 39.
            Dim retVal As Accise.Libreria.TelematicoReale.lsResponse = CType(Me, Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl).ls(inValue)
            Return retVal.lsReturn
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Function TelematicoReale_TelematicoFtpWsBindingImpl_lsAsync(ByVal request As Accise.Libreria.TelematicoReale.lsRequest) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoReale.lsResponse) Implements Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl.lsAsync
            Return MyBase.Channel.lsAsync(request)
        End Function

        ''' <summary>
        ''' Unlike ls(String), this returns the task of the whole response rather than the string,
        ''' so callers read lsReturn after awaiting. Service faults surface when the task is
        ''' awaited, not here.
        ''' </summary>
        Public Function lsAsync(ByVal pattern As String) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoReale.lsResponse)
            Dim inValue As Accise.Libreria.TelematicoReale.lsRequest = New Accise.Libreria.TelematicoReale.lsRequest()
            inValue.pattern = pattern
            Return CType(Me, Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl).lsAsync(inValue)
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Function TelematicoReale_TelematicoFtpWsBindingImpl_dir(ByVal request As Accise.Libreria.TelematicoReale.dirRequest) As Accise.Libreria.TelematicoReale.dirResponse Implements Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl.dir
            Return MyBase.Channel.dir(request)
        End Function

        ''' <summary>
        ''' Same shape as ls(String) but sent with Action "dir". The pattern sits directly on
        ''' dirRequest and the result comes from dirReturn.
        ''' </summary>
        Public Function dir(ByVal pattern As String) As String
            Dim inValue As Accise.Libreria.TelematicoReale.dirRequest = New Accise.Libreria.TelematicoReale.dirRequest()
            inValue.pattern = pattern
            Dim retVal As Accise.Libreria.TelematicoReale.dirResponse = CType(Me, Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl).dir(inValue)
            Return retVal.dirReturn
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Function TelematicoReale_TelematicoFtpWsBindingImpl_dirAsync(ByVal request As Accise.Libreria.TelematicoReale.dirRequest) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoReale.dirResponse) Implements Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl.dirAsync
            Return MyBase.Channel.dirAsync(request)
        End Function

        ''' <summary>
        ''' Returns the full dirResponse task; the caller extracts dirReturn once it completes.
        ''' </summary>
        Public Function dirAsync(ByVal pattern As String) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoReale.dirResponse)
            Dim inValue As Accise.Libreria.TelematicoReale.dirRequest = New Accise.Libreria.TelematicoReale.dirRequest()
            inValue.pattern = pattern
            Return CType(Me, Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl).dirAsync(inValue)
        End Function

        ''' <summary>
        ''' This explicit member keeps the contract name without a prefix and is public. It
        ''' overloads getlog() by parameter list, and the parameterless version below wraps it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Function getlog(ByVal request As Accise.Libreria.TelematicoReale.getlogRequest) As Accise.Libreria.TelematicoReale.getlogResponse Implements Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl.getlog
            Return MyBase.Channel.getlog(request)
        End Function

        ''' <summary>
        ''' The operation takes no input, yet both the request and an empty getlogRequestBody are
        ''' created, so Body is not Nothing when the message is built. If a reply arrives with Body
        ''' set to Nothing, reading getlogReturn throws NullReferenceException.
        ''' </summary>
        Public Function getlog() As Byte()
            Dim inValue As Accise.Libreria.TelematicoReale.getlogRequest = New Accise.Libreria.TelematicoReale.getlogRequest()
            inValue.Body = New Accise.Libreria.TelematicoReale.getlogRequestBody()
            Dim retVal As Accise.Libreria.TelematicoReale.getlogResponse = CType(Me, Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl).getlog(inValue)
            Return retVal.Body.getlogReturn
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Function getlogAsync(ByVal request As Accise.Libreria.TelematicoReale.getlogRequest) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoReale.getlogResponse) Implements Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl.getlogAsync
            Return MyBase.Channel.getlogAsync(request)
        End Function

        ''' <summary>
        ''' Builds the same empty-body request as getlog() but returns the whole response task
        ''' instead of the byte array.
        ''' </summary>
        Public Function getlogAsync() As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoReale.getlogResponse)
            Dim inValue As Accise.Libreria.TelematicoReale.getlogRequest = New Accise.Libreria.TelematicoReale.getlogRequest()
            inValue.Body = New Accise.Libreria.TelematicoReale.getlogRequestBody()
            Return CType(Me, Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl).getlogAsync(inValue)
        End Function

        ''' <summary>
        ''' Explicit member for the contract's get, prefixed so it does not clash with the bracketed
        ''' [get](String) overload below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Function TelematicoReale_TelematicoFtpWsBindingImpl_get(ByVal request As Accise.Libreria.TelematicoReale.getRequest) As Accise.Libreria.TelematicoReale.getResponse Implements Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl.get
            Return MyBase.Channel.get(request)
        End Function

        ''' <summary>
        ''' The brackets let the VB keyword Get serve as a method name. For example, [get]("a.xml")
        ''' sets Body.fileName to "a.xml" and returns the bytes found in Body.getReturn.
        ''' </summary>
        Public Function [get](ByVal fileName As String) As Byte()
            Dim inValue As Accise.Libreria.TelematicoReale.getRequest = New Accise.Libreria.TelematicoReale.getRequest()
            inValue.Body = New Accise.Libreria.TelematicoReale.getRequestBody()
            inValue.Body.fileName = fileName
            Dim retVal As Accise.Libreria.TelematicoReale.getResponse = CType(Me, Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl).get(inValue)
            Return retVal.Body.getReturn
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Function TelematicoReale_TelematicoFtpWsBindingImpl_getAsync(ByVal request As Accise.Libreria.TelematicoReale.getRequest) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoReale.getResponse) Implements Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl.getAsync
            Return MyBase.Channel.getAsync(request)
        End Function

        ''' <summary>
        ''' Fills Body.fileName exactly as [get] does, but leaves unpacking of Body.getReturn to the
        ''' caller after the task completes.
        ''' </summary>
        Public Function getAsync(ByVal fileName As String) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoReale.getResponse)
            Dim inValue As Accise.Libreria.TelematicoReale.getRequest = New Accise.Libreria.TelematicoReale.getRequest()
            inValue.Body = New Accise.Libreria.TelematicoReale.getRequestBody()
            inValue.Body.fileName = fileName
            Return CType(Me, Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl).getAsync(inValue)
        End Function

        ''' <summary>
        ''' Public explicit member under the contract name. It overloads the two-argument put by
        ''' parameter list.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Function put(ByVal request As Accise.Libreria.TelematicoReale.putRequest) As Accise.Libreria.TelematicoReale.putResponse Implements Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl.put
            Return MyBase.Channel.put(request)
        End Function

        ''' <summary>
        ''' For example, put(bytes, "a.xml") stores the byte array in Body.fileMsg_Content and
        ''' "a.xml" in Body.fileMsg_Nome, then returns the Body.putReturn string from the reply.
        ''' </summary>
        Public Function put(ByVal fileMsg_Content() As Byte, ByVal fileMsg_Nome As String) As String
            Dim inValue As Accise.Libreria.TelematicoReale.putRequest = New Accise.Libreria.TelematicoReale.putRequest()
            inValue.Body = New Accise.Libreria.TelematicoReale.putRequestBody()
            inValue.Body.fileMsg_Content = fileMsg_Content
            inValue.Body.fileMsg_Nome = fileMsg_Nome
            Dim retVal As Accise.Libreria.TelematicoReale.putResponse = CType(Me, Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl).put(inValue)
            Return retVal.Body.putReturn
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Function putAsync(ByVal request As Accise.Libreria.TelematicoReale.putRequest) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoReale.putResponse) Implements Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl.putAsync
            Return MyBase.Channel.putAsync(request)
        End Function

        ''' <summary>
        ''' Builds the same two-field body as put but returns the task of the full putResponse.
        ''' </summary>
        Public Function putAsync(ByVal fileMsg_Content() As Byte, ByVal fileMsg_Nome As String) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoReale.putResponse)
            Dim inValue As Accise.Libreria.TelematicoReale.putRequest = New Accise.Libreria.TelematicoReale.putRequest()
            inValue.Body = New Accise.Libreria.TelematicoReale.putRequestBody()
            inValue.Body.fileMsg_Content = fileMsg_Content
            inValue.Body.fileMsg_Nome = fileMsg_Nome
            Return CType(Me, Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl).putAsync(inValue)
        End Function

        ''' <summary>
        ''' Public explicit member for mget, overloaded with the two-string version below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Function mget(ByVal request As Accise.Libreria.TelematicoReale.mgetRequest) As Accise.Libreria.TelematicoReale.mgetResponse Implements Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl.mget
            Return MyBase.Channel.mget(request)
        End Function

        ''' <summary>
        ''' Both strings travel in the body, Nome first and Prog second, and the reply's
        ''' Body.mgetReturn bytes are returned. For example, mget("a.xml", "1") sets mGetInput_Nome
        ''' to "a.xml" and mGetInput_Prog to "1".
        ''' </summary>
        Public Function mget(ByVal mGetInput_Nome As String, ByVal mGetInput_Prog As String) As Byte()
            Dim inValue As Accise.Libreria.TelematicoReale.mgetRequest = New Accise.Libreria.TelematicoReale.mgetRequest()
            inValue.Body = New Accise.Libreria.TelematicoReale.mgetRequestBody()
            inValue.Body.mGetInput_Nome = mGetInput_Nome
            inValue.Body.mGetInput_Prog = mGetInput_Prog
            Dim retVal As Accise.Libreria.TelematicoReale.mgetResponse = CType(Me, Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl).mget(inValue)
            Return retVal.Body.mgetReturn
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Function mgetAsync(ByVal request As Accise.Libreria.TelematicoReale.mgetRequest) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoReale.mgetResponse) Implements Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl.mgetAsync
            Return MyBase.Channel.mgetAsync(request)
        End Function

        ''' <summary>
        ''' Same body as mget, but the caller must read Body.mgetReturn from the awaited response.
        ''' </summary>
        Public Function mgetAsync(ByVal mGetInput_Nome As String, ByVal mGetInput_Prog As String) As System.Threading.Tasks.Task(Of Accise.Libreria.TelematicoReale.mgetResponse)
            Dim inValue As Accise.Libreria.TelematicoReale.mgetRequest = New Accise.Libreria.TelematicoReale.mgetRequest()
            inValue.Body = New Accise.Libreria.TelematicoReale.mgetRequestBody()
            inValue.Body.mGetInput_Nome = mGetInput_Nome
            inValue.Body.mGetInput_Prog = mGetInput_Prog
            Return CType(Me, Accise.Libreria.TelematicoReale.TelematicoFtpWsBindingImpl).mgetAsync(inValue)
        End Function
    End Class

    ''' <summary>
    ''' Namespace sets the XML namespace of the contract's messages. ConfigurationName is the value
    ''' a configured endpoint's contract attribute must match for the client constructors to find
    ''' it.
    ''' </summary>
    <GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    <ServiceContract(Namespace:="http://webservices.ftp.telematico.dogana.dogane.ag_dogane.finanze.it", ConfigurationName:="TelematicoReale.TelematicoFtpWsBindingImpl")> _
    Public Interface TelematicoFtpWsBindingImpl

        ''' <summary>
        ''' Action "ls" is the action value the request carries. ReplyAction "*" accepts a reply
        ''' with any action. MessageParameter names the return element lsReturn.
        ''' </summary>
        <OperationContract(Action:="ls", ReplyAction:="*")> _
        Function ls(ByVal request As lsRequest) As <MessageParameter(Name:="lsReturn")> lsResponse

        ''' <summary>
        ''' WCF pairs ls and lsAsync by name as one operation, so both must keep the same Action
        ''' value.
        ''' </summary>
        <OperationContract(Action:="ls", ReplyAction:="*")> _
        Function lsAsync(ByVal request As lsRequest) As Task(Of lsResponse)

        ''' <summary>
        ''' Same pattern as ls, under Action "dir" with the return element named dirReturn.
        ''' </summary>
        <OperationContract(Action:="dir", ReplyAction:="*")> _
        Function dir(ByVal request As dirRequest) As <MessageParameter(Name:="dirReturn")> dirResponse

        <OperationContract(Action:="dir", ReplyAction:="*")> _
        Function dirAsync(ByVal request As dirRequest) As Task(Of dirResponse)

        ''' <summary>
        ''' Carries a request message whose body has no fields set by the client.
        ''' </summary>
        <OperationContract(Action:="getlog", ReplyAction:="*")> _
        Function getlog(ByVal request As getlogRequest) As getlogResponse

        <OperationContract(Action:="getlog", ReplyAction:="*")> _
        Function getlogAsync(ByVal request As getlogRequest) As Task(Of getlogResponse)

        ''' <summary>
        ''' Bracketed because Get is a VB keyword. The file name travels inside the request body.
        ''' </summary>
        <OperationContract(Action:="get", ReplyAction:="*")> _
        Function [get](ByVal request As getRequest) As getResponse

        <OperationContract(Action:="get", ReplyAction:="*")> _
        Function getAsync(ByVal request As getRequest) As Task(Of getResponse)

        ''' <summary>
        ''' Sends a byte array and a name inside the body and replies with a string.
        ''' </summary>
        <OperationContract(Action:="put", ReplyAction:="*")> _
        Function put(ByVal request As putRequest) As putResponse

        <OperationContract(Action:="put", ReplyAction:="*")> _
        Function putAsync(ByVal request As putRequest) As Task(Of putResponse)

        ''' <summary>
        ''' Takes two strings in the body and replies with a byte array.
        ''' </summary>
        <OperationContract(Action:="mget", ReplyAction:="*")> _
        Function mget(ByVal request As mgetRequest) As mgetResponse

        <OperationContract(Action:="mget", ReplyAction:="*")> _
        Function mgetAsync(ByVal request As mgetRequest) As Task(Of mgetResponse)
    End Interface

End Namespace
Namespace TelematicoProva

    ''' <summary>
    ''' Declares the same operations and XML namespace as TelematicoReale's contract but a different
    ''' ConfigurationName. The configuration therefore picks between them through each endpoint's
    ''' contract attribute.
    ''' </summary>
    <GeneratedCode("System.ServiceModel", "4.0.0.0")> _
    <ServiceContract(Namespace:="http://webservices.ftp.telematico.dogana.dogane.ag_dogane.finanze.it", ConfigurationName:="TelematicoProva.TelematicoFtpWsBindingImpl")> _
    Public Interface TelematicoFtpWsBindingImpl

        ' CODEGEN: Generazione di un contratto di messaggio perché l'azione 'ls' non è RPC né avvolta nel documento.
        <OperationContract(Action:="ls", ReplyAction:="*")> _
        Function ls(ByVal request As lsRequest) As <MessageParameter(Name:="lsReturn")> lsResponse

        ''' <summary>
        ''' Paired with ls by name and Action, as in the other contract.
        ''' </summary>
        <OperationContract(Action:="ls", ReplyAction:="*")> _
        Function lsAsync(ByVal request As lsRequest) As Task(Of lsResponse)

        ' CODEGEN: Generazione di un contratto di messaggio perché l'azione 'dir' non è RPC né avvolta nel documento.
        <OperationContract(Action:="dir", ReplyAction:="*")> _
        Function dir(ByVal request As dirRequest) As <MessageParameter(Name:="dirReturn")> dirResponse

        ''' <summary>
        ''' Task form of dir, sharing its Action.
        ''' </summary>
        <OperationContract(Action:="dir", ReplyAction:="*")> _
        Function dirAsync(ByVal request As dirRequest) As Task(Of dirResponse)

        ' CODEGEN: Generazione di un contratto di messaggio perché l'azione 'getlog' non è RPC né avvolta nel documento.
        <OperationContract(Action:="getlog", ReplyAction:="*")> _
        Function getlog(ByVal request As getlogRequest) As getlogResponse

        ''' <summary>
        ''' Task form of getlog, sharing its Action.
        ''' </summary>
        <OperationContract(Action:="getlog", ReplyAction:="*")> _
        Function getlogAsync(ByVal request As getlogRequest) As Task(Of getlogResponse)

        ' CODEGEN: Generazione di un contratto di messaggio perché l'azione 'get' non è RPC né avvolta nel documento.
        <OperationContract(Action:="get", ReplyAction:="*")> _
        Function [get](ByVal request As getRequest) As getResponse

        ''' <summary>
        ''' Task form of get, sharing its Action.
        ''' </summary>
        <OperationContract(Action:="get", ReplyAction:="*")> _
        Function getAsync(ByVal request As getRequest) As Task(Of getResponse)

        ' CODEGEN: Generazione di un contratto di messaggio perché l'azione 'put' non è RPC né avvolta nel documento.
        <OperationContract(Action:="put", ReplyAction:="*")> _
        Function put(ByVal request As putRequest) As putResponse

        ''' <summary>
        ''' Task form of put, sharing its Action.
        ''' </summary>
        <OperationContract(Action:="put", ReplyAction:="*")> _
        Function putAsync(ByVal request As putRequest) As Task(Of putResponse)

        ' CODEGEN: Generazione di un contratto di messaggio perché l'azione 'mget' non è RPC né avvolta nel documento.
        <OperationContract(Action:="mget", ReplyAction:="*")> _
        Function mget(ByVal request As mgetRequest) As mgetResponse

        ''' <summary>
        ''' Task form of mget, sharing its Action.
        ''' </summary>
        <OperationContract(Action:="mget", ReplyAction:="*")> _
        Function mgetAsync(ByVal request As mgetRequest) As Task(Of mgetResponse)
    End Interface

End Namespace
''' <summary>
''' Values start at 1, so an unassigned variable of this type holds 0, which matches no member.
''' </summary>
Public Enum TipoAperturaReportEnum
    Stampa = 1
    Anteprima = 2
    ScegliStampanteStampa = 3
    EsportaPDF = 4
End Enum

''' <summary>
''' Utente is 0 and is therefore what an unassigned variable of this type holds. The other two
''' members are negative.
''' </summary>
Public Enum eTipoInstallazione
    NonIstallato = -2
    Macchina = -1
    Utente = 0
End Enum

''' <summary>
''' Entrambi equals Commento Or Operazione (1 Or 2 = 3), so a bitwise And of Entrambi with either
''' other member is nonzero. The enum has no Flags attribute, so only these three values have names.
''' </summary>
Public Enum TipoMessaggioEnum
    Commento = 1
    Operazione = 2
    Entrambi = 3
End Enum

''' <summary>
''' Contract for table classes. Implementers load rows into a DataTable and save a changed DataTable
''' back through a SqlClient adapter. The interface itself enforces no order among its calls.
''' </summary>
Public Interface iTabella
    ''' <summary>
    ''' Receives a single DataRow and answers with a Boolean.
    ''' </summary>
    Function EsisteRecord(ByVal rw As DataRow) As Boolean
    Function Leggi() As DataTable
    ''' <summary>
    ''' The AncheZero overload mirrors ValoriParametriSelect(AncheZero), so implementers can pass
    ''' the same flag through to the select parameters.
    ''' </summary>
    Function Leggi(AncheZero As Boolean) As DataTable
    ''' <summary>
    ''' Takes the SqlConnection the adapter will use, so implementers can build their commands
    ''' against it.
    ''' </summary>
    Sub PreparaAdapter(ByVal vCN As SqlClient.SqlConnection)
    ''' <summary>
    ''' Returns a DialogResult rather than a Boolean, so callers branch on dialog outcomes such as
    ''' OK or Cancel.
    ''' </summary>
    Function Salva(ByVal vDT As DataTable) As DialogResult
    Sub ValoriParametriSelect()
    Sub ValoriParametriSelect(AncheZero As Boolean)

    ''' <summary>
    ''' These five members pair with the Select, Insert, Delete and Update parameter sets and the
    ''' primary key of the DataTable returned by Leggi.
    ''' </summary>
    Sub ImpostaChiavePrimaria()
    Sub ImpostaParametriSelect()
    Sub ImpostaParametriInsert()
    Sub ImpostaParametriDelete()
    Sub ImpostaParametriUpdate()
End Interface
