Namespace MyAPI

    ''' <summary>
    ''' Client of the SMS gateway's web service: SOAP 1.1, document/literal, wrapped. The address is
    ''' the program setting FendaLia_MyAPI_API (app.config).
    ''' </summary>
    <Global.System.Web.Services.WebServiceBinding(Name:="APISoap", [Namespace]:=API.NS)>
    Public Class API
        Inherits Global.System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Namespace of the service's elements and the prefix of every SOAP action below, so each
        ''' action reads NS, a slash and the method name; the service has to recognise that action,
        ''' or the call fails.
        ''' </summary>
        Friend Const NS As String = "http://tempuri.org/MyAPI"

        Public Sub New()
            ' The address is taken from the settings when the client is made; callers can still
            ' change Url or set Proxy afterwards, as isOnline sets the proxy before its first
            ' call.
            Me.Url = My.Settings.FendaLia_MyAPI_API
        End Sub

        <Global.System.Web.Services.Protocols.SoapDocumentMethod(NS & "/Send_STR_STR", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function Send_STR_STR(ByVal Username As String, ByVal Password As String, ByVal XMLString As String) As String
            ' Invoke sends the array's values, in this order, as the parameters of the wrapped
            ' request and returns the response's out values; element 0 is the result string.
            Return CStr(Me.Invoke("Send_STR_STR", New Object() {Username, Password, XMLString})(0))
        End Function

        <Global.System.Web.Services.Protocols.SoapDocumentMethod(NS & "/Reply_STR_STR", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function Reply_STR_STR(ByVal Username As String, ByVal Password As String, ByVal XMLString As String) As String
            ' Same shape as Send_STR_STR: the operation name passed to Invoke must match the one
            ' in this method's SoapDocumentMethod action.
            Return CStr(Me.Invoke("Reply_STR_STR", New Object() {Username, Password, XMLString})(0))
        End Function

        <Global.System.Web.Services.Protocols.SoapDocumentMethod(NS & "/Credits_STR", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function Credits_STR(ByVal Username As String, ByVal Password As String) As String
            ' Carries no XML; isOnline counts any answer to this call as online and any exception
            ' from it as offline.
            Return CStr(Me.Invoke("Credits_STR", New Object() {Username, Password})(0))
        End Function

        <Global.System.Web.Services.Protocols.SoapDocumentMethod(NS & "/Send_DS_DS", RequestNamespace:=NS, ResponseNamespace:=NS, Use:=Global.System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=Global.System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function Send_DS_DS(ByVal Username As String, ByVal Password As String, ByVal XMLData As DataSet) As DataSet
            ' The DataSet travels serialised inside the SOAP body both ways; the first out value
            ' is cast back to a DataSet.
            Return CType(Me.Invoke("Send_DS_DS", New Object() {Username, Password, XMLData})(0), DataSet)
        End Function

    End Class

End Namespace
