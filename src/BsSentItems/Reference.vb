Option Strict On
Option Explicit On


Namespace BsSentItems
    
    ''' <summary>
    ''' Calls one SOAP operation, BSSentItems, through WCF: it sends a user ID, a password, a report
    ''' date and a starting log ID, and it returns the XML element that the service sends back. The
    ''' four-argument client overload fills a request body and wraps it in an unwrapped message
    ''' contract. It then passes the request through this interface to the ClientBase channel and
    ''' takes the result element out of the response wrapper. The only state is the channel that
    ''' ClientBase holds, so pick an endpoint with a constructor before making any call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://www.textservice.example/", ConfigurationName:="BsSentItems.BSSentItemsSoap")>  _
    Public Interface BSSentItemsSoap
        
        ''' <summary>
        ''' The Action value is sent as the SOAP action of the request, and a ReplyAction of "*"
        ''' accepts a reply that carries any action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.textservice.example/BSSentItems", ReplyAction:="*")>  _
        Function BSSentItems(ByVal request As DravoVo.BsSentItems.BSSentItemsRequest) As DravoVo.BsSentItems.BSSentItemsResponse
    End Interface
    
    ''' <summary>
    ''' A data contract in the service namespace, whose members are written as child elements in
    ''' their Order sequence.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://www.textservice.example/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class BSSentItemsRequestBody
        
        ''' <summary>
        ''' Nothing for the user ID or password leaves the element out of the message. The Order
        ''' values fix the element sequence the service expects.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public strUserID As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public strPwd As String
        
        ''' <summary>
        ''' The date and start log ID are always sent, even at their defaults of Date.MinValue and
        ''' 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public dtDlrRptDate As Date
        
        ''' <summary>
        ''' This member is serialized as a 64-bit integer, so the service must accept a value of
        ''' that width.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>  _
        Public intStartLogID As Long
        
        ''' <summary>
        ''' Leaves the user ID and password as Nothing, so unless they are set, both elements are
        ''' left out of the message.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies the arguments as given, without checking them; a Nothing credential is simply not
        ''' serialized.
        ''' </summary>
        Public Sub New(ByVal strUserID As String, ByVal strPwd As String, ByVal dtDlrRptDate As Date, ByVal intStartLogID As Long)
            MyBase.New
            Me.strUserID = strUserID
            Me.strPwd = strPwd
            Me.dtDlrRptDate = dtDlrRptDate
            Me.intStartLogID = intStartLogID
        End Sub
    End Class
    
    ''' <summary>
    ''' Unwrapped, so Body itself is the SOAP body element, named BSSentItems in the service
    ''' namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class BSSentItemsRequest
        
        ''' <summary>
        ''' Body is the only body member, so its serialized form is the whole SOAP body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="BSSentItems", [Namespace]:="http://www.textservice.example/", Order:=0)>  _
        Public Body As BSSentItemsRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As BSSentItemsRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Mirrors the request body for the reply and holds one member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://www.textservice.example/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class BSSentItemsResponseBody
        
        ''' <summary>
        ''' The result arrives as raw XML; callers must parse the element themselves.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public BSSentItemsResult As System.Xml.XmlElement
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal BSSentItemsResult As System.Xml.XmlElement)
            MyBase.New
            Me.BSSentItemsResult = BSSentItemsResult
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class BSSentItemsResponse
        
        ''' <summary>
        ''' A reply body element is bound to Body only if it is named BSSentItemsResponse in the
        ''' service namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="BSSentItemsResponse", [Namespace]:="http://www.textservice.example/", Order:=0)>  _
        Public Body As BSSentItemsResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As BSSentItemsResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Each constructor picks the binding and address either from the app config by endpoint name
    ''' or from the arguments given.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class BSSentItemsSoapClient
        Inherits System.ServiceModel.ClientBase(Of DravoVo.BsSentItems.BSSentItemsSoap)
        Implements DravoVo.BsSentItems.BSSentItemsSoap
        
        ''' <summary>
        ''' With no arguments, ClientBase reads the endpoint for this contract from the application
        ''' configuration.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The binding comes from the named configuration entry, but the string address replaces
        ''' the configured address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Uses no configuration at all; the caller supplies both the binding and the address.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' This message-level overload is hidden from normal IntelliSense listing, and it takes and
        ''' returns the full wrapper objects.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function BSSentItems(ByVal request As DravoVo.BsSentItems.BSSentItemsRequest) As DravoVo.BsSentItems.BSSentItemsResponse Implements DravoVo.BsSentItems.BSSentItemsSoap.BSSentItems
            ' Faults and communication failures from the service come out of this call as
            ' exceptions.
            Return MyBase.Channel.BSSentItems(request)
        End Function
        
        ''' <summary>
        ''' Packs the four arguments into a request and returns only the XML result from the
        ''' response.
        ''' </summary>
        Public Function BSSentItems(ByVal strUserID As String, ByVal strPwd As String, ByVal dtDlrRptDate As Date, ByVal intStartLogID As Long) As System.Xml.XmlElement
            ' For example, a call whose password is Nothing and whose log ID is 0 produces a
            ' request that has no password element but still carries the date and a log ID of 0.
            Dim inValue As DravoVo.BsSentItems.BSSentItemsRequest = New DravoVo.BsSentItems.BSSentItemsRequest()
            inValue.Body = New DravoVo.BsSentItems.BSSentItemsRequestBody()
            inValue.Body.strUserID = strUserID
            inValue.Body.strPwd = strPwd
            inValue.Body.dtDlrRptDate = dtDlrRptDate
            inValue.Body.intStartLogID = intStartLogID
            ' The interface cast routes the call through the method above to the WCF channel.
            Dim retVal As DravoVo.BsSentItems.BSSentItemsResponse = CType(Me,DravoVo.BsSentItems.BSSentItemsSoap).BSSentItems(inValue)
            ' If the reply has no result element, this returns Nothing; if Body itself is Nothing,
            ' reading the result throws a NullReferenceException.
            Return retVal.Body.BSSentItemsResult
        End Function
    End Class
End Namespace
