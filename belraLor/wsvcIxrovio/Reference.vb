Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace wsvcIxrovio
    
    ''' <summary>
    ''' ConfigurationName is the contract name looked up in the client endpoint configuration. Each
    ''' Action must equal the SOAP action the server dispatches on.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://torneNor.com/", ConfigurationName:="wsvcIxrovio.wsvcIxrovioSoap")>  _
    Public Interface wsvcIxrovioSoap
        
        ''' <summary>
        ''' ReplyAction "*" means the client does not check the action header on the reply, so only
        ''' the body elements decide whether the reply can be read. The request and reply types are
        ''' unwrapped message contracts, so the element names they declare make up the whole SOAP
        ''' body.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://torneNor.com/ping", ReplyAction:="*")>  _
        Function ping(ByVal request As pingRequest) As pingResponse
        
        ''' <summary>
        ''' The request carries the submitBadQuestionRequestBody fields and the reply yields one
        ''' string. Any meaning of that string is set by the server, since nothing in this client
        ''' reads it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://torneNor.com/submitBadQuestion", ReplyAction:="*")>  _
        Function submitBadQuestion(ByVal request As submitBadQuestionRequest) As submitBadQuestionResponse
        
        ''' <summary>
        ''' The reply is read into ArrayOfAnyType, so catalog entries arrive as untyped objects
        ''' rather than as a generated item class.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://torneNor.com/requestMaterialCatalog", ReplyAction:="*")>  _
        Function requestMaterialCatalog(ByVal request As requestMaterialCatalogRequest) As requestMaterialCatalogResponse
        
        ''' <summary>
        ''' Takes the same programCode as the catalog call plus a name, and returns a single string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://torneNor.com/requestMaterial", ReplyAction:="*")>  _
        Function requestMaterial(ByVal request As requestMaterialRequest) As requestMaterialResponse
    End Interface
    
    ''' <summary>
    ''' The DataContract namespace must equal the one on the wrapping MessageBodyMember, or the
    ''' child elements will be written in a namespace the server does not expect.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://torneNor.com/")>  _
    Public Class submitBadQuestionRequestBody
        
        ''' <summary>
        ''' Order fixes the element sequence in the serialized body, so renumbering or inserting
        ''' members changes the message format. Strings left as Nothing are omitted, because
        ''' EmitDefaultValue is false, while timestamp is always written.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public timestamp As Date
        
        ''' <summary>
        ''' Worked example: with questionSetName and notes set to Nothing, the body holds timestamp,
        ''' reference, questionText and answerText, in that order.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public questionSetName As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public reference As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public questionText As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public answerText As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=5)>  _
        Public notes As String
        
        ''' <summary>
        ''' Leaves every string as Nothing and timestamp at the Date default of 1 January 0001. That
        ''' default is still sent, because timestamp does not set EmitDefaultValue to false.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Only copies its arguments. The client overload does not call it and assigns the same
        ''' fields one by one, so both paths produce the same body.
        ''' </summary>
        Public Sub New(ByVal timestamp As Date, ByVal questionSetName As String, ByVal reference As String, ByVal questionText As String, ByVal answerText As String, ByVal notes As String)
            MyBase.New
            Me.timestamp = timestamp
            Me.questionSetName = questionSetName
            Me.reference = reference
            Me.questionText = questionText
            Me.answerText = answerText
            Me.notes = notes
        End Sub
    End Class
    
    ''' <summary>
    ''' IsWrapped false stops WCF from adding its own wrapper element. The Body member's Name
    ''' therefore supplies the element the server dispatches on, here "ping".
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class pingRequest
        
        ''' <summary>
        ''' Renaming this element or moving it to another namespace would send a body the server's
        ''' "ping" operation does not recognise.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="ping", [Namespace]:="http://torneNor.com/", Order:=0)>  _
        Public Body As belraLor.wsvcIxrovio.pingRequestBody
        
        ''' <summary>
        ''' Leaves Body as Nothing. It must be assigned before the message is sent, or the request
        ''' body will lack the operation element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the given body as it is and does not check it for Nothing.
        ''' </summary>
        Public Sub New(ByVal Body As belraLor.wsvcIxrovio.pingRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Has no data members, so it is written as an empty "ping" element with no children.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://torneNor.com/")>  _
    Public Class pingRequestBody
        
        ''' <summary>
        ''' Nothing needs to be set before use because the type carries no fields.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
    End Class
    
    ''' <summary>
    ''' Reading the reply looks for a "pingResponse" element in this namespace. If it is absent,
    ''' Body stays Nothing and the plain ping overload then fails when it reads Body.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class pingResponse
        
        ''' <summary>
        ''' The name and namespace here must match the reply the server writes, not the request.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="pingResponse", [Namespace]:="http://torneNor.com/", Order:=0)>  _
        Public Body As belraLor.wsvcIxrovio.pingResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As belraLor.wsvcIxrovio.pingResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://torneNor.com/")>  _
    Public Class pingResponseBody
        
        ''' <summary>
        ''' When the reply omits this element, the field is left as Nothing rather than an empty
        ''' string.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public pingResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal pingResult As String)
            MyBase.New
            Me.pingResult = pingResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps submitBadQuestionRequestBody the same way pingRequest wraps its body. The element name
    ''' "submitBadQuestion" is what routes the call on the server.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class submitBadQuestionRequest
        
        ''' <summary>
        ''' The element name repeats the operation name from the Action on the interface, so both
        ''' must change together.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="submitBadQuestion", [Namespace]:="http://torneNor.com/", Order:=0)>  _
        Public Body As belraLor.wsvcIxrovio.submitBadQuestionRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the body as given, so any later change to that body object before the call also
        ''' changes what is sent.
        ''' </summary>
        Public Sub New(ByVal Body As belraLor.wsvcIxrovio.submitBadQuestionRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Reads the "submitBadQuestionResponse" element. If the reply lacks it, Body is Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class submitBadQuestionResponse
        
        ''' <summary>
        ''' Reply-side element name and namespace, matched when the response is read.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="submitBadQuestionResponse", [Namespace]:="http://torneNor.com/", Order:=0)>  _
        Public Body As belraLor.wsvcIxrovio.submitBadQuestionResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As belraLor.wsvcIxrovio.submitBadQuestionResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://torneNor.com/")>  _
    Public Class submitBadQuestionResponseBody
        
        ''' <summary>
        ''' Nothing here means the reply left out the result element. It does not by itself mean the
        ''' submission failed.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public submitBadQuestionResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal submitBadQuestionResult As String)
            MyBase.New
            Me.submitBadQuestionResult = submitBadQuestionResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Unwrapped request contract whose single body element "requestMaterialCatalog" carries the
    ''' program code.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class requestMaterialCatalogRequest
        
        ''' <summary>
        ''' Element name that must match both the server's operation and the Action given on the
        ''' interface.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="requestMaterialCatalog", [Namespace]:="http://torneNor.com/", Order:=0)>  _
        Public Body As belraLor.wsvcIxrovio.requestMaterialCatalogRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As belraLor.wsvcIxrovio.requestMaterialCatalogRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds only programCode. A body with programCode set to Nothing serializes as an empty
    ''' "requestMaterialCatalog" element.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://torneNor.com/")>  _
    Public Class requestMaterialCatalogRequestBody
        
        ''' <summary>
        ''' Sent as a string without any checks here, so validating the code is left to the server.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public programCode As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal programCode As String)
            MyBase.New
            Me.programCode = programCode
        End Sub
    End Class
    
    ''' <summary>
    ''' Reads the "requestMaterialCatalogResponse" element. If it is absent, Body is Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class requestMaterialCatalogResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="requestMaterialCatalogResponse", [Namespace]:="http://torneNor.com/", Order:=0)>  _
        Public Body As belraLor.wsvcIxrovio.requestMaterialCatalogResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As belraLor.wsvcIxrovio.requestMaterialCatalogResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds the catalog list exactly as it was deserialized.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://torneNor.com/")>  _
    Public Class requestMaterialCatalogResponseBody
        
        ''' <summary>
        ''' Nothing means the reply had no result element. An empty list means the element was
        ''' present with no "anyType" children.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public requestMaterialCatalogResult As belraLor.wsvcIxrovio.ArrayOfAnyType
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal requestMaterialCatalogResult As belraLor.wsvcIxrovio.ArrayOfAnyType)
            MyBase.New
            Me.requestMaterialCatalogResult = requestMaterialCatalogResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Unwrapped request contract for "requestMaterial". Its body carries programCode followed by
    ''' name.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class requestMaterialRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="requestMaterial", [Namespace]:="http://torneNor.com/", Order:=0)>  _
        Public Body As belraLor.wsvcIxrovio.requestMaterialRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As belraLor.wsvcIxrovio.requestMaterialRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Element order is programCode, then name. With name set to Nothing, only programCode is
    ''' written.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://torneNor.com/")>  _
    Public Class requestMaterialRequestBody
        
        ''' <summary>
        ''' Same field and position as in requestMaterialCatalogRequestBody, so callers can pass one
        ''' code value to both calls.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public programCode As String
        
        ''' <summary>
        ''' Order 1 places this after programCode. Swapping the two Order values would change the
        ''' element sequence on the wire.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public name As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal programCode As String, ByVal name As String)
            MyBase.New
            Me.programCode = programCode
            Me.name = name
        End Sub
    End Class
    
    ''' <summary>
    ''' Reads the "requestMaterialResponse" element into Body, which stays Nothing if the element is
    ''' missing.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class requestMaterialResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="requestMaterialResponse", [Namespace]:="http://torneNor.com/", Order:=0)>  _
        Public Body As belraLor.wsvcIxrovio.requestMaterialResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As belraLor.wsvcIxrovio.requestMaterialResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds the single string result returned by requestMaterial.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://torneNor.com/")>  _
    Public Class requestMaterialResponseBody
        
        ''' <summary>
        ''' Left as Nothing when the reply has no result element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public requestMaterialResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal requestMaterialResult As String)
            MyBase.New
            Me.requestMaterialResult = requestMaterialResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Each list item is written as an "anyType" element. Because items are typed as Object, the
    ''' serializer picks each one's type from the data in the reply, so callers must test element
    ''' types before casting.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.CollectionDataContractAttribute(Name:="ArrayOfAnyType", [Namespace]:="http://torneNor.com/", ItemName:="anyType"),  _
     System.SerializableAttribute()>  _
    Public Class ArrayOfAnyType
        Inherits System.Collections.Generic.List(Of Object)
    End Class
    
    ''' <summary>
    ''' Client proxy. Each operation comes in two forms: the message-contract method implementing
    ''' the interface, and a public overload that builds the request body from plain arguments and
    ''' returns the result field.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class wsvcIxrovioSoapClient
        Inherits System.ServiceModel.ClientBase(Of belraLor.wsvcIxrovio.wsvcIxrovioSoap)
        Implements belraLor.wsvcIxrovio.wsvcIxrovioSoap
        
        ''' <summary>
        ''' Takes its endpoint from the application config, which must hold exactly one client
        ''' endpoint whose contract matches the ConfigurationName below.
        ''' </summary>
        Public Sub New()
            ' Throws when the configuration cannot supply a single endpoint for the contract, as
            ' described above.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks a named endpoint from the configuration. Use this when several endpoints share the
        ''' contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Binding and behaviours still come from the named configuration entry, while the string
        ''' replaces its address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but the address is already parsed, so it can carry identity
        ''' and headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file. The caller chooses the binding, so its settings must agree
        ''' with what the server expects.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Hidden from normal IntelliSense so that callers see the plain overload first.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function ping(ByVal request As pingRequest) As pingResponse Implements belraLor.wsvcIxrovio.wsvcIxrovioSoap.ping
            ' MyBase.Channel is created and opened on first use. Communication, fault and timeout
            ' exceptions pass through unchanged, and once the channel has faulted, this client has
            ' to be aborted and replaced rather than reused.
            Return MyBase.Channel.ping(request)
        End Function
        
        ''' <summary>
        ''' Sends an empty ping body and returns the server's string. The string is Nothing if the
        ''' reply's body held no pingResult.
        ''' </summary>
        Public Function ping() As String
            Dim inValue As pingRequest = New pingRequest
            inValue.Body = New pingRequestBody
            ' The call goes through the interface so it binds to the message-contract method
            ' rather than to this overload.
            Dim retVal As pingResponse = CType(Me,belraLor.wsvcIxrovio.wsvcIxrovioSoap).ping(inValue)
            ' A reply without a body makes this throw NullReferenceException rather than return
            ' Nothing.
            Return retVal.Body.pingResult
        End Function
        
        ''' <summary>
        ''' Passes the prepared message straight to the channel. Callers who need the raw response
        ''' object use this form.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function submitBadQuestion(ByVal request As submitBadQuestionRequest) As submitBadQuestionResponse Implements belraLor.wsvcIxrovio.wsvcIxrovioSoap.submitBadQuestion
            Return MyBase.Channel.submitBadQuestion(request)
        End Function
        
        ''' <summary>
        ''' Any string argument passed as Nothing is left out of the serialized body.
        ''' </summary>
        Public Function submitBadQuestion(ByVal timestamp As Date, ByVal questionSetName As String, ByVal reference As String, ByVal questionText As String, ByVal answerText As String, ByVal notes As String) As String
            ' A fresh request and body are built on every call, so concurrent calls share no
            ' request state.
            Dim inValue As submitBadQuestionRequest = New submitBadQuestionRequest
            inValue.Body = New submitBadQuestionRequestBody
            inValue.Body.timestamp = timestamp
            inValue.Body.questionSetName = questionSetName
            inValue.Body.reference = reference
            inValue.Body.questionText = questionText
            inValue.Body.answerText = answerText
            inValue.Body.notes = notes
            ' The call goes through the interface so that it binds to the message-contract method
            ' rather than to this overload.
            Dim retVal As submitBadQuestionResponse = CType(Me,belraLor.wsvcIxrovio.wsvcIxrovioSoap).submitBadQuestion(inValue)
            ' A reply without a body makes this throw NullReferenceException rather than return
            ' Nothing.
            Return retVal.Body.submitBadQuestionResult
        End Function
        
        ''' <summary>
        ''' The Implements clause, not the method name, binds this to the contract's
        ''' requestMaterialCatalog, so calls made through the interface reach it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function wsvcIxrovio_wsvcIxrovioSoap_requestMaterialCatalog(ByVal request As requestMaterialCatalogRequest) As requestMaterialCatalogResponse Implements belraLor.wsvcIxrovio.wsvcIxrovioSoap.requestMaterialCatalog
            ' Forwards to the channel's requestMaterialCatalog, the same operation named on the
            ' contract.
            Return MyBase.Channel.requestMaterialCatalog(request)
        End Function
        
        ''' <summary>
        ''' The result is an untyped array, so what its elements are depends entirely on the
        ''' server's reply.
        ''' </summary>
        Public Function requestMaterialCatalog(ByVal programCode As String) As ArrayOfAnyType
            ' Builds the unwrapped request with programCode as its only body field.
            Dim inValue As requestMaterialCatalogRequest = New requestMaterialCatalogRequest
            inValue.Body = New requestMaterialCatalogRequestBody
            inValue.Body.programCode = programCode
            ' The cast to the interface dispatches to the renamed implementing method above,
            ' because this class's own requestMaterialCatalog name belongs to the plain overload.
            Dim retVal As requestMaterialCatalogResponse = CType(Me,belraLor.wsvcIxrovio.wsvcIxrovioSoap).requestMaterialCatalog(inValue)
            ' Returns the list object exactly as deserialized. It is Nothing when the reply
            ' omitted the result, and it throws if the reply body itself was missing.
            Return retVal.Body.requestMaterialCatalogResult
        End Function
        
        ''' <summary>
        ''' Hands the message to the channel without inspecting it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function requestMaterial(ByVal request As requestMaterialRequest) As requestMaterialResponse Implements belraLor.wsvcIxrovio.wsvcIxrovioSoap.requestMaterial
            Return MyBase.Channel.requestMaterial(request)
        End Function
        
        ''' <summary>
        ''' Both arguments are copied into a new body. Passing name as Nothing sends only the
        ''' programCode element.
        ''' </summary>
        Public Function requestMaterial(ByVal programCode As String, ByVal name As String) As String
            Dim inValue As requestMaterialRequest = New requestMaterialRequest
            inValue.Body = New requestMaterialRequestBody
            inValue.Body.programCode = programCode
            inValue.Body.name = name
            ' Goes through the interface to reach the message-contract method instead of calling
            ' this overload again.
            Dim retVal As requestMaterialResponse = CType(Me,belraLor.wsvcIxrovio.wsvcIxrovioSoap).requestMaterial(inValue)
            ' A reply lacking its body element throws here, while a body without the result
            ' returns Nothing.
            Return retVal.Body.requestMaterialResult
        End Function
    End Class
    
End Namespace
