' Message classes of the customs "Telematico" service reference, which the repo lacks: written
' from what the client above reads and writes (ls/dir carry their fields directly, the others
' wrap them in a Body). Same shapes in TelematicoProva and TelematicoReale.
Imports System.Runtime.Serialization
Imports System.ServiceModel

Namespace TelematicoProva

    ''' <summary>
    ''' IsWrapped with WrapperName "ls" puts pattern inside an ls element in namespace NS. The
    ''' member's Namespace "" makes the pattern child element unqualified.
    ''' </summary>
    <MessageContract(WrapperName:="ls", WrapperNamespace:=lsRequest.NS, IsWrapped:=True)>
    Public Class lsRequest
        ''' <summary>
        ''' This one constant serves as the wrapper namespace for ls and dir and as the element
        ''' namespace of every Body member below. Changing it changes the XML of every operation in
        ''' this namespace.
        ''' </summary>
        Friend Const NS As String = "http://webservices.ftp.telematico.dogana.dogane.ag_dogane.finanze.it"
        <MessageBodyMember(Namespace:="", Order:=0)> Public pattern As String
    End Class

    <MessageContract(WrapperName:="lsResponse", WrapperNamespace:=lsRequest.NS, IsWrapped:=True)>
    Public Class lsResponse
        ''' <summary>
        ''' The reply to ls comes back as a single string in lsReturn.
        ''' </summary>
        <MessageBodyMember(Namespace:="", Order:=0)> Public lsReturn As String
    End Class

    ''' <summary>
    ''' dir has the same shape as ls: a wrapped element holding one unqualified pattern string.
    ''' </summary>
    <MessageContract(WrapperName:="dir", WrapperNamespace:=lsRequest.NS, IsWrapped:=True)>
    Public Class dirRequest
        <MessageBodyMember(Namespace:="", Order:=0)> Public pattern As String
    End Class

    <MessageContract(WrapperName:="dirResponse", WrapperNamespace:=lsRequest.NS, IsWrapped:=True)>
    Public Class dirResponse
        <MessageBodyMember(Namespace:="", Order:=0)> Public dirReturn As String
    End Class

    ''' <summary>
    ''' IsWrapped False means there is no extra wrapper. The Body member itself, named getlog in NS,
    ''' becomes the operation element, and the DataContract fields of its type become its children.
    ''' </summary>
    <MessageContract(IsWrapped:=False)>
    Public Class getlogRequest
        <MessageBodyMember(Name:="getlog", Namespace:=lsRequest.NS, Order:=0)> Public Body As getlogRequestBody
    End Class

    ''' <summary>
    ''' This type has no data members, so the getlog element is sent empty.
    ''' </summary>
    <DataContract(Namespace:="")>
    Public Class getlogRequestBody
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class getlogResponse
        <MessageBodyMember(Name:="getlogResponse", Namespace:=lsRequest.NS, Order:=0)> Public Body As getlogResponseBody
    End Class

    <DataContract(Namespace:="")>
    Public Class getlogResponseBody
        ''' <summary>
        ''' DataContractSerializer writes Byte() fields as base64 text.
        ''' </summary>
        <DataMember(Order:=0)> Public getlogReturn As Byte()
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class getRequest
        <MessageBodyMember(Name:="get", Namespace:=lsRequest.NS, Order:=0)> Public Body As getRequestBody
    End Class

    <DataContract(Namespace:="")>
    Public Class getRequestBody
        ''' <summary>
        ''' The single fileName string is the only input to get.
        ''' </summary>
        <DataMember(Order:=0)> Public fileName As String
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class getResponse
        <MessageBodyMember(Name:="getResponse", Namespace:=lsRequest.NS, Order:=0)> Public Body As getResponseBody
    End Class

    <DataContract(Namespace:="")>
    Public Class getResponseBody
        <DataMember(Order:=0)> Public getReturn As Byte()
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class putRequest
        <MessageBodyMember(Name:="put", Namespace:=lsRequest.NS, Order:=0)> Public Body As putRequestBody
    End Class

    <DataContract(Namespace:="")>
    Public Class putRequestBody
        ''' <summary>
        ''' Order fixes the element sequence: the content bytes come first, then the name. Swapping
        ''' these values changes the XML sent.
        ''' </summary>
        <DataMember(Order:=0)> Public fileMsg_Content As Byte()
        <DataMember(Order:=1)> Public fileMsg_Nome As String
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class putResponse
        <MessageBodyMember(Name:="putResponse", Namespace:=lsRequest.NS, Order:=0)> Public Body As putResponseBody
    End Class

    <DataContract(Namespace:="")>
    Public Class putResponseBody
        ''' <summary>
        ''' The put reply is a single string.
        ''' </summary>
        <DataMember(Order:=0)> Public putReturn As String
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class mgetRequest
        <MessageBodyMember(Name:="mget", Namespace:=lsRequest.NS, Order:=0)> Public Body As mgetRequestBody
    End Class

    <DataContract(Namespace:="")>
    Public Class mgetRequestBody
        ''' <summary>
        ''' Nome is written before Prog, as Order 0 and 1 require.
        ''' </summary>
        <DataMember(Order:=0)> Public mGetInput_Nome As String
        <DataMember(Order:=1)> Public mGetInput_Prog As String
    End Class

    <MessageContract(IsWrapped:=False)>
    Public Class mgetResponse
        <MessageBodyMember(Name:="mgetResponse", Namespace:=lsRequest.NS, Order:=0)> Public Body As mgetResponseBody
    End Class

    <DataContract(Namespace:="")>
    Public Class mgetResponseBody
        ''' <summary>
        ''' The mget reply carries its data as base64 bytes.
        ''' </summary>
        <DataMember(Order:=0)> Public mgetReturn As Byte()
    End Class

End Namespace
