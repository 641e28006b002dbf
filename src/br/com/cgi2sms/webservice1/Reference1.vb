Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace br.com.cgi2sms.webservice1

    ''' <summary>
    ''' HTTPS twin of the proxy in the webservice namespace, with the same operations and data
    ''' shapes but its own binding name. Types here are distinct from the other namespace's
    ''' same-named classes, so a Target or Message built for one proxy cannot be passed to the
    ''' other. The SoapInclude list lets the serializer handle types that occur only inside arrays.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Web.Services.WebServiceBindingAttribute(Name:="VolaSDKSecureSoapBinding", [Namespace]:="https://webservice.cgi2sms.com.br/axis/services/VolaSDKSecure"), _
    System.Xml.Serialization.SoapIncludeAttribute(GetType(TargetPartResult)), _
    System.Xml.Serialization.SoapIncludeAttribute(GetType(ReceivedPartResult)), _
    System.Xml.Serialization.SoapIncludeAttribute(GetType(Target)), _
    System.Xml.Serialization.SoapIncludeAttribute(GetType(Message)), _
    System.Xml.Serialization.SoapIncludeAttribute(GetType(StatusPartResult))> _
    Public Class VolaSDKService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' The default endpoint uses HTTPS, so requests travel over TLS handled by the .NET HTTP
        ''' stack. Url can still be reassigned before calling.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.Url = "https://webservice.cgi2sms.com.br/axis/services/VolaSDKSecure"
        End Sub

        ''' <summary>
        ''' The response namespace names the HTTPS service and must match what the server writes, or
        ''' the reply element is not recognized and deserialization fails.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://webservice.vola.com.br", ResponseNamespace:="https://webservice.cgi2sms.com.br/axis/services/VolaSDKSecure")> _
        Public Function getCredit(ByVal user As String, ByVal password As String) As <System.Xml.Serialization.SoapElementAttribute("getCreditReturn")> CreditResult
            ' Invoke locates this method by the string name and maps the array to its parameters
            ' by position. Keep name, attributes and order aligned.
            Dim results() As Object = Me.Invoke("getCredit", New Object() {user, password})
            Return CType(results(0), CreditResult)
        End Function

        ''' <summary>
        ''' Asynchronous start of getCredit. Pass the IAsyncResult to EndgetCredit exactly once to
        ''' obtain the CreditResult.
        ''' </summary>
        Public Function BegingetCredit(ByVal user As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getCredit", New Object() {user, password}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Blocks until the reply arrives and rethrows any SOAP fault or network error raised
        ''' during the call.
        ''' </summary>
        Public Overloads Function EndgetCredit(ByVal asyncResult As System.IAsyncResult) As CreditResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), CreditResult)
        End Function

        ''' <summary>
        ''' Sends a single SMS and returns the service's integer code from the sendMessageReturn
        ''' element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://webservice.vola.com.br", ResponseNamespace:="https://webservice.cgi2sms.com.br/axis/services/VolaSDKSecure")> _
        Public Function sendMessage(ByVal user As String, ByVal password As String, ByVal testMode As Boolean, ByVal sender As String, ByVal target As String, ByVal body As String, ByVal ID As String, ByVal schedule As String) As <System.Xml.Serialization.SoapElementAttribute("sendMessageReturn")> Integer
            ' Argument order here defines the wire order: user, password, testMode, sender,
            ' target, body, ID, schedule.
            Dim results() As Object = Me.Invoke("sendMessage", New Object() {user, password, testMode, sender, target, body, ID, schedule})
            Return CType(results(0), Integer)
        End Function

        ''' <summary>
        ''' Mirrors sendMessage's parameters. The array must match them because BeginInvoke looks up
        ''' sendMessage by name.
        ''' </summary>
        Public Function BeginsendMessage(ByVal user As String, ByVal password As String, ByVal testMode As Boolean, ByVal sender As String, ByVal target As String, ByVal body As String, ByVal ID As String, ByVal schedule As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("sendMessage", New Object() {user, password, testMode, sender, target, body, ID, schedule}, callback, asyncState)
        End Function

        Public Overloads Function EndsendMessage(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), Integer)
        End Function

        ''' <summary>
        ''' Sends one text to many Target entries sharing sender and schedule. The Target type here
        ''' is this namespace's own class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://webservice.vola.com.br", ResponseNamespace:="https://webservice.cgi2sms.com.br/axis/services/VolaSDKSecure")> _
        Public Function sendBatch(ByVal user As String, ByVal password As String, ByVal testMode As Boolean, ByVal message As String, ByVal sender As String, ByVal target() As Target, ByVal schedule As String) As <System.Xml.Serialization.SoapElementAttribute("sendBatchReturn")> SendResult
            ' The Target array is written as an encoded SOAP array, relying on Target being listed
            ' in SoapInclude.
            Dim results() As Object = Me.Invoke("sendBatch", New Object() {user, password, testMode, message, sender, target, schedule})
            Return CType(results(0), SendResult)
        End Function

        Public Function BeginsendBatch(ByVal user As String, ByVal password As String, ByVal testMode As Boolean, ByVal message As String, ByVal sender As String, ByVal target() As Target, ByVal schedule As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("sendBatch", New Object() {user, password, testMode, message, sender, target, schedule}, callback, asyncState)
        End Function

        Public Overloads Function EndsendBatch(ByVal asyncResult As System.IAsyncResult) As SendResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), SendResult)
        End Function

        ''' <summary>
        ''' Each Message in the array is sent with its own fields, unlike sendBatch where text,
        ''' sender and schedule are shared.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://webservice.vola.com.br", ResponseNamespace:="https://webservice.cgi2sms.com.br/axis/services/VolaSDKSecure")> _
        Public Function sendSeveralMessage(ByVal user As String, ByVal password As String, ByVal testMode As Boolean, ByVal message() As Message) As <System.Xml.Serialization.SoapElementAttribute("sendSeveralMessageReturn")> SendResult
            Dim results() As Object = Me.Invoke("sendSeveralMessage", New Object() {user, password, testMode, message})
            Return CType(results(0), SendResult)
        End Function

        Public Function BeginsendSeveralMessage(ByVal user As String, ByVal password As String, ByVal testMode As Boolean, ByVal message() As Message, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("sendSeveralMessage", New Object() {user, password, testMode, message}, callback, asyncState)
        End Function

        Public Overloads Function EndsendSeveralMessage(ByVal asyncResult As System.IAsyncResult) As SendResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), SendResult)
        End Function

        ''' <summary>
        ''' Looks up status for the given message IDs. Each returned StatusPartResult carries an ID,
        ''' a numeric status and an explanation string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://webservice.vola.com.br", ResponseNamespace:="https://webservice.cgi2sms.com.br/axis/services/VolaSDKSecure")> _
        Public Function getMessageStatus(ByVal user As String, ByVal password As String, ByVal ids() As String) As <System.Xml.Serialization.SoapElementAttribute("getMessageStatusReturn")> MessageStatusResult
            Dim results() As Object = Me.Invoke("getMessageStatus", New Object() {user, password, ids})
            Return CType(results(0), MessageStatusResult)
        End Function

        Public Function BegingetMessageStatus(ByVal user As String, ByVal password As String, ByVal ids() As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("getMessageStatus", New Object() {user, password, ids}, callback, asyncState)
        End Function

        Public Overloads Function EndgetMessageStatus(ByVal asyncResult As System.IAsyncResult) As MessageStatusResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), MessageStatusResult)
        End Function

        ''' <summary>
        ''' Polls for incoming messages using only the credentials.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://webservice.vola.com.br", ResponseNamespace:="https://webservice.cgi2sms.com.br/axis/services/VolaSDKSecure")> _
        Public Function messageReceive(ByVal user As String, ByVal password As String) As <System.Xml.Serialization.SoapElementAttribute("messageReceiveReturn")> MessageReceiveResult
            Dim results() As Object = Me.Invoke("messageReceive", New Object() {user, password})
            Return CType(results(0), MessageReceiveResult)
        End Function

        Public Function BeginmessageReceive(ByVal user As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("messageReceive", New Object() {user, password}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Rethrows faults from the call. The returned MessageReceiveResult's messages array can be
        ''' Nothing.
        ''' </summary>
        Public Overloads Function EndmessageReceive(ByVal asyncResult As System.IAsyncResult) As MessageReceiveResult
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), MessageReceiveResult)
        End Function
    End Class

    ''' <summary>
    ''' Type name and namespace tie this class to the server's encoded type. Field names are element
    ''' names, so renaming a field breaks the mapping.
    ''' </summary>
    <System.Xml.Serialization.SoapTypeAttribute("CreditResult", "urn:BeanService")> _
    Public Class CreditResult

        ''' <summary>
        ''' Single precision keeps about seven significant digits of the balance.
        ''' </summary>
        Public credit As Single

        Public result As Integer
    End Class

    <System.Xml.Serialization.SoapTypeAttribute("ReceivedPartResult", "urn:BeanService")> _
    Public Class ReceivedPartResult

        ''' <summary>
        ''' Kept as the raw string the service sends and not parsed.
        ''' </summary>
        Public dateTime As String

        Public message As String

        Public sender As String
    End Class

    <System.Xml.Serialization.SoapTypeAttribute("MessageReceiveResult", "urn:BeanService")> _
    Public Class MessageReceiveResult

        ''' <summary>
        ''' Read separately from messages, with no consistency check between them.
        ''' </summary>
        Public messageCount As Integer

        Public messages() As ReceivedPartResult

        Public result As Integer
    End Class

    <System.Xml.Serialization.SoapTypeAttribute("StatusPartResult", "urn:BeanService")> _
    Public Class StatusPartResult

        Public ID As String

        Public explanation As String

        Public status As Integer
    End Class

    <System.Xml.Serialization.SoapTypeAttribute("MessageStatusResult", "urn:BeanService")> _
    Public Class MessageStatusResult

        Public result As Integer

        Public status() As StatusPartResult
    End Class

    ''' <summary>
    ''' Used only as an element of the sendSeveralMessage array.
    ''' </summary>
    <System.Xml.Serialization.SoapTypeAttribute("Message", "urn:BeanService")> _
    Public Class Message

        Public ID As String

        Public body As String

        Public schedule As String

        Public sender As String

        Public target As String
    End Class

    <System.Xml.Serialization.SoapTypeAttribute("TargetPartResult", "urn:BeanService")> _
    Public Class TargetPartResult

        ''' <summary>
        ''' Code for a single target within a send reply.
        ''' </summary>
        Public result As Integer

        Public target As String
    End Class

    <System.Xml.Serialization.SoapTypeAttribute("SendResult", "urn:BeanService")> _
    Public Class SendResult

        ''' <summary>
        ''' Reply array for both batch sends. It is Nothing when the element is absent.
        ''' </summary>
        Public messages() As TargetPartResult

        Public result As Integer
    End Class

    <System.Xml.Serialization.SoapTypeAttribute("Target", "urn:BeanService")> _
    Public Class Target

        ''' <summary>
        ''' Caller-chosen identifier paired with the phone number it applies to.
        ''' </summary>
        Public ID As String

        Public phone As String
    End Class

End Namespace
