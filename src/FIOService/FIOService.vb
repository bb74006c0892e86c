' Client proxy that calls a SOAP web service over HTTP, with one operation per public method, each
' having a blocking form and a Begin/End asynchronous pair. Every call packs its arguments into an
' object array in declaration order and hands it to the inherited Invoke or BeginInvoke. It then
' unpacks the reply array, whose element 0 is the Integer result and whose later elements are the
' ByRef parameters in order. The operations come in two sets with identical shapes, one plain and
' one with a Local suffix, and each exchanges a string N, an error string E, and either a byte
' array C or a Boolean F. The constructor fixes a default endpoint, but the inherited Url property
' can replace it before a call, as clsMUGPDAWebFIO does.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace FIOService

    ''' <summary>
    ''' The binding attribute ties every operation below to one SOAP binding name and namespace, and
    ''' DebuggerStepThrough makes the debugger step over these wrappers instead of into them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="FIOServiceSoap", [Namespace]:="http://calnenex.com/FIO/FIOService")>  _
    Public Class FIOService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Builds a proxy aimed at a built-in endpoint; inherited settings such as Timeout keep
        ''' their defaults unless the caller changes them.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' SetupWebFIOObject overwrites this with its own URL property right after
            ' construction, so this default matters only to callers that leave Url unchanged.
            Me.Url = "https://support.calnenex.com/fio/fio.asmx"
        End Sub

        ''' <summary>
        ''' The SOAP action, the namespaces and the Wrapped/Literal style fix the message shape: the
        ''' request is one element named after the operation whose children are the parameters, and
        ''' the reply is read back as the result followed by each ByRef parameter. Renaming or
        ''' reordering parameters therefore changes the wire format.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://calnenex.com/FIO/FIOService/R", RequestNamespace:="http://calnenex.com/FIO/FIOService", ResponseNamespace:="http://calnenex.com/FIO/FIOService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function R(ByVal N As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByRef C() As Byte, ByRef E As String) As Integer
            ' C and E are ByRef, so they are sent in the request and also come back in the reply;
            ' the object array must list the parameters in their declared order.
            Dim results() As Object = Me.Invoke("R", New Object() {N, C, E})
            ' Reply element 1 replaces the caller's C; the base64Binary mapping carries the bytes
            ' as base64 text in the XML.
            C = CType(results(1),Byte())
            E = CType(results(2),String)
            ' Element 0 is the Integer result; ReadFile treats any nonzero value as failure and
            ' reports E.
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' Starts the same call without blocking; C and E are only sent here, and their reply
        ''' values come back only through EndR.
        ''' </summary>
        Public Function BeginR(ByVal N As String, ByVal C() As Byte, ByVal E As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("R", New Object() {N, C, E}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes a call started by BeginR and blocks until the reply arrives if it has not yet.
        ''' The IAsyncResult must be the one BeginR returned, and a SOAP fault from the server is
        ''' raised here as an exception.
        ''' </summary>
        Public Function EndR(ByVal asyncResult As System.IAsyncResult, ByRef C() As Byte, ByRef E As String) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            C = CType(results(1),Byte())
            E = CType(results(2),String)
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' Same message style as R, but C is ByVal, so the bytes go out only and the reply carries
        ''' just the result and E.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://calnenex.com/FIO/FIOService/W", RequestNamespace:="http://calnenex.com/FIO/FIOService", ResponseNamespace:="http://calnenex.com/FIO/FIOService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function W(ByVal N As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal C() As Byte, ByRef E As String) As Integer
            ' Because C is not ByRef it is absent from the reply, which moves E to index 1.
            Dim results() As Object = Me.Invoke("W", New Object() {N, C, E})
            E = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' E is sent with the request; its reply value is read back by EndW.
        ''' </summary>
        Public Function BeginW(ByVal N As String, ByVal C() As Byte, ByVal E As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("W", New Object() {N, C, E}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Reply layout matches W: index 0 result, index 1 E.
        ''' </summary>
        Public Function EndW(ByVal asyncResult As System.IAsyncResult, ByRef E As String) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            E = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' Same signature and reply layout as W, but with its own SOAP action and request element,
        ''' so the server dispatches it as a separate operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://calnenex.com/FIO/FIOService/A", RequestNamespace:="http://calnenex.com/FIO/FIOService", ResponseNamespace:="http://calnenex.com/FIO/FIOService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function A(ByVal N As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal C() As Byte, ByRef E As String) As Integer
            Dim results() As Object = Me.Invoke("A", New Object() {N, C, E})
            E = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' The values passed here are only sent; EndA returns the result and E.
        ''' </summary>
        Public Function BeginA(ByVal N As String, ByVal C() As Byte, ByVal E As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("A", New Object() {N, C, E}, callback, asyncState)
        End Function

        Public Function EndA(ByVal asyncResult As System.IAsyncResult, ByRef E As String) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            E = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' F takes the place of the byte array; being ByRef, the caller's current value is sent and
        ''' the server's value replaces it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://calnenex.com/FIO/FIOService/X", RequestNamespace:="http://calnenex.com/FIO/FIOService", ResponseNamespace:="http://calnenex.com/FIO/FIOService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function X(ByVal N As String, ByRef F As Boolean, ByRef E As String) As Integer
            Dim results() As Object = Me.Invoke("X", New Object() {N, F, E})
            ' FileExists reads this returned F as whether the path was found.
            F = CType(results(1),Boolean)
            E = CType(results(2),String)
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' F and E travel in the request only; their answered values come from EndX.
        ''' </summary>
        Public Function BeginX(ByVal N As String, ByVal F As Boolean, ByVal E As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("X", New Object() {N, F, E}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Reply layout matches X: result, then F, then E.
        ''' </summary>
        Public Function EndX(ByVal asyncResult As System.IAsyncResult, ByRef F As Boolean, ByRef E As String) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            F = CType(results(1),Boolean)
            E = CType(results(2),String)
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' Carries no payload: the request holds N and E, and the reply holds the result and E.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://calnenex.com/FIO/FIOService/D", RequestNamespace:="http://calnenex.com/FIO/FIOService", ResponseNamespace:="http://calnenex.com/FIO/FIOService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function D(ByVal N As String, ByRef E As String) As Integer
            Dim results() As Object = Me.Invoke("D", New Object() {N, E})
            E = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' Only N and E are sent; EndD returns the result and E.
        ''' </summary>
        Public Function BeginD(ByVal N As String, ByVal E As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("D", New Object() {N, E}, callback, asyncState)
        End Function

        Public Function EndD(ByVal asyncResult As System.IAsyncResult, ByRef E As String) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            E = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' Each Local operation repeats the parameter shape of its plain counterpart under a
        ''' separate SOAP action; ReadFile and FileExists choose RLocal/XLocal or R/X from their
        ''' bLocal flag.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://calnenex.com/FIO/FIOService/RLocal", RequestNamespace:="http://calnenex.com/FIO/FIOService", ResponseNamespace:="http://calnenex.com/FIO/FIOService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RLocal(ByVal N As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByRef C() As Byte, ByRef E As String) As Integer
            ' Reply order matches R: result, then C, then E.
            Dim results() As Object = Me.Invoke("RLocal", New Object() {N, C, E})
            C = CType(results(1),Byte())
            E = CType(results(2),String)
            Return CType(results(0),Integer)
        End Function

        Public Function BeginRLocal(ByVal N As String, ByVal C() As Byte, ByVal E As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RLocal", New Object() {N, C, E}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Same unpacking as EndR: C at index 1 and E at index 2.
        ''' </summary>
        Public Function EndRLocal(ByVal asyncResult As System.IAsyncResult, ByRef C() As Byte, ByRef E As String) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            C = CType(results(1),Byte())
            E = CType(results(2),String)
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' Like W, C is ByVal here, so the reply holds only the result and E.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://calnenex.com/FIO/FIOService/WLocal", RequestNamespace:="http://calnenex.com/FIO/FIOService", ResponseNamespace:="http://calnenex.com/FIO/FIOService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WLocal(ByVal N As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal C() As Byte, ByRef E As String) As Integer
            Dim results() As Object = Me.Invoke("WLocal", New Object() {N, C, E})
            E = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function

        Public Function BeginWLocal(ByVal N As String, ByVal C() As Byte, ByVal E As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("WLocal", New Object() {N, C, E}, callback, asyncState)
        End Function

        Public Function EndWLocal(ByVal asyncResult As System.IAsyncResult, ByRef E As String) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            E = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' Same shape as A: bytes out only, result and E back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://calnenex.com/FIO/FIOService/ALocal", RequestNamespace:="http://calnenex.com/FIO/FIOService", ResponseNamespace:="http://calnenex.com/FIO/FIOService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ALocal(ByVal N As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal C() As Byte, ByRef E As String) As Integer
            Dim results() As Object = Me.Invoke("ALocal", New Object() {N, C, E})
            E = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function

        Public Function BeginALocal(ByVal N As String, ByVal C() As Byte, ByVal E As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ALocal", New Object() {N, C, E}, callback, asyncState)
        End Function

        Public Function EndALocal(ByVal asyncResult As System.IAsyncResult, ByRef E As String) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            E = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' Same shape as X: F is sent and replaced by the server's value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://calnenex.com/FIO/FIOService/XLocal", RequestNamespace:="http://calnenex.com/FIO/FIOService", ResponseNamespace:="http://calnenex.com/FIO/FIOService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function XLocal(ByVal N As String, ByRef F As Boolean, ByRef E As String) As Integer
            Dim results() As Object = Me.Invoke("XLocal", New Object() {N, F, E})
            F = CType(results(1),Boolean)
            E = CType(results(2),String)
            Return CType(results(0),Integer)
        End Function

        Public Function BeginXLocal(ByVal N As String, ByVal F As Boolean, ByVal E As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("XLocal", New Object() {N, F, E}, callback, asyncState)
        End Function

        ''' <summary>
        ''' F is index 1 and E index 2, as in EndX.
        ''' </summary>
        Public Function EndXLocal(ByVal asyncResult As System.IAsyncResult, ByRef F As Boolean, ByRef E As String) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            F = CType(results(1),Boolean)
            E = CType(results(2),String)
            Return CType(results(0),Integer)
        End Function

        ''' <summary>
        ''' Same shape as D, with no payload beyond N and E.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://calnenex.com/FIO/FIOService/DLocal", RequestNamespace:="http://calnenex.com/FIO/FIOService", ResponseNamespace:="http://calnenex.com/FIO/FIOService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DLocal(ByVal N As String, ByRef E As String) As Integer
            Dim results() As Object = Me.Invoke("DLocal", New Object() {N, E})
            E = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function

        Public Function BeginDLocal(ByVal N As String, ByVal E As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DLocal", New Object() {N, E}, callback, asyncState)
        End Function

        Public Function EndDLocal(ByVal asyncResult As System.IAsyncResult, ByRef E As String) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            E = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function
    End Class

End Namespace
