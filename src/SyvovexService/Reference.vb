Namespace SyvovexService
    
    ''' <summary>
    ''' Reply message for the CheckInvoiceNumber operation. With IsWrapped set, the body member sits
    ''' inside one element named by WrapperName in the wrapper namespace. That name and namespace
    ''' must match what the service sends, or the reply is not read into this object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckInvoiceNumberResponse", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Public Class CheckInvoiceNumberResponse
        
        ''' <summary>
        ''' The brackets around return only escape the Visual Basic keyword, so the XML element is
        ''' still named return. Form Unqualified writes that child element without the wrapper's
        ''' namespace. If the reply carries no such element, the field stays Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As String
        
        ''' <summary>
        ''' Lets the object be created empty and filled in afterwards, as happens when a reply is
        ''' read.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the given string unchanged, with no check for Nothing or an empty string.
        ''' </summary>
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply message for UploadVoidInvoice. It has the same one-member layout as the other
    ''' responses: a single string named return at Order 0, inside a wrapper named after the
    ''' operation plus Response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadVoidInvoiceResponse", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Public Class UploadVoidInvoiceResponse
        
        ''' <summary>
        ''' Holds the service's answer as raw text, and nothing in this class parses it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the single body member directly.
        ''' </summary>
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for CheckInvoiceNumber. The wrapper element takes the bare operation name,
    ''' and the four body members are written in Order 0 to 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckInvoiceNumber", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Public Class CheckInvoiceNumberRequest
        
        ''' <summary>
        ''' applyid comes first, followed by the same office and till identifiers used by every
        ''' request.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public applyid As String
        
        ''' <summary>
        ''' officeid is the second element, at Order 1. Renumbering the Order values changes the
        ''' sequence of elements the service receives.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public officeid As String
        
        ''' <summary>
        ''' posno and posid are separate elements, at Orders 2 and 3. Mixing up their values still
        ''' serializes without complaint.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posno As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posid As String
        
        ''' <summary>
        ''' For callers that set the public fields one at a time before sending.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters follow the Order sequence, and each is stored exactly as passed, with no
        ''' validation.
        ''' </summary>
        Public Sub New(ByVal applyid As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String)
            MyBase.New
            Me.applyid = applyid
            Me.officeid = officeid
            Me.posno = posno
            Me.posid = posid
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply message for RegisterInvoiceNumber. It has the same single-string shape as the other
    ''' responses.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegisterInvoiceNumberResponse", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Public Class RegisterInvoiceNumberResponse
        
        ''' <summary>
        ''' The raw reply text, or Nothing when the return element is absent.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the reply string as given.
        ''' </summary>
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for RegisterInvoiceNumber. Its six members are year and month, then
    ''' invoicetype, then the three office and till identifiers that the other requests also carry.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegisterInvoiceNumber", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Public Class RegisterInvoiceNumberRequest
        
        ''' <summary>
        ''' year is a string, so whatever text the caller supplies is sent. This class does no
        ''' numeric or range check.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public year As String
        
        ''' <summary>
        ''' month is plain text too, so "3" and "03" are different values on the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public month As String
        
        ''' <summary>
        ''' invoicetype sits at Order 2, which pushes officeid, posno and posid to Orders 3, 4 and
        ''' 5. This differs from requests without invoicetype, where officeid is at Order 2.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public invoicetype As String
        
        ''' <summary>
        ''' officeid here is the fourth element, at Order 3.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public officeid As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posno As String
        
        ''' <summary>
        ''' posid is the last element, at Order 5.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posid As String
        
        ''' <summary>
        ''' Empty constructor for setting the six fields one by one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The arguments map one to one onto the Order sequence: year, month, invoicetype,
        ''' officeid, posno, posid.
        ''' </summary>
        Public Sub New(ByVal year As String, ByVal month As String, ByVal invoicetype As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String)
            MyBase.New
            Me.year = year
            Me.month = month
            Me.invoicetype = invoicetype
            Me.officeid = officeid
            Me.posno = posno
            Me.posid = posid
        End Sub
    End Class
    
    ''' <summary>
    ''' Proxy for the InvoiceAPI contract. Each instance owns one channel, so close it after use.
    ''' Once a call has faulted the channel, Close throws, and only Abort will release it. An
    ''' instance is not meant to be shared across concurrent callers without care.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class InvoiceAPIClient
        Inherits System.ServiceModel.ClientBase(Of InvPost.SyvovexServiceTest.InvoiceAPI)
        Implements InvPost.SyvovexServiceTest.InvoiceAPI
        
        ''' <summary>
        ''' Reads the endpoint for this contract from configuration. It throws if the config has no
        ''' endpoint for it, or more than one, because it cannot choose.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Looks up the endpoint element whose name equals endpointConfigurationName in
        ''' configuration, and takes both the binding and the address from it.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding from the named endpoint configuration, but uses this address instead
        ''' of the configured one.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Works like the string form, except that the address arrives as an EndpointAddress object
        ''' rather than being built from text.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Uses no configuration at all, so binding and address must both be complete here.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Typed overload that implements the interface member. The string overload below reaches
        ''' the service only through this method. EditorBrowsable Advanced lets editors hide it from
        ''' member lists, so the string overloads tend to show first.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UploadCancelInvoice(ByVal request As InvPost.SyvovexServiceTest.UploadCancelInvoiceRequest) As InvPost.SyvovexServiceTest.UploadCancelInvoiceResponse Implements InvPost.SyvovexServiceTest.InvoiceAPI.UploadCancelInvoice
            ' The channel is opened on first use of Channel. The call blocks until a reply arrives
            ' or the binding timeout expires. Service faults surface as FaultException, and
            ' transport failures as CommunicationException or TimeoutException.
            Return MyBase.Channel.UploadCancelInvoice(request)
        End Function
        
        ''' <summary>
        ''' Every parameter is a String, so passing officeid, posno and posid in the wrong order
        ''' still compiles and is only caught by the service. The order here matches the request's
        ''' Order values.
        ''' </summary>
        Public Function UploadCancelInvoice(ByVal invoicexml As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String) As String
            ' Each call builds a new request object, so no request state is carried from one call
            ' to the next.
            Dim inValue As InvPost.SyvovexServiceTest.UploadCancelInvoiceRequest = New InvPost.SyvovexServiceTest.UploadCancelInvoiceRequest()
            inValue.invoicexml = invoicexml
            inValue.officeid = officeid
            inValue.posno = posno
            inValue.posid = posid
            ' Casting Me to InvoiceAPI sends the call through the interface, which is implemented
            ' by the typed overload that takes the request object. The call therefore reaches the
            ' channel and does not recurse into this string overload.
            Dim retVal As InvPost.SyvovexServiceTest.UploadCancelInvoiceResponse = CType(Me,InvPost.SyvovexServiceTest.InvoiceAPI).UploadCancelInvoice(inValue)
            ' The reply string is passed through unparsed. It is Nothing when the response carries
            ' no return element.
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Sends the typed request straight to the channel. Faults and transport errors surface
        ''' here just as described for UploadCancelInvoice.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UploadCancelAllowance(ByVal request As InvPost.SyvovexServiceTest.UploadCancelAllowanceRequest) As InvPost.SyvovexServiceTest.UploadCancelAllowanceResponse Implements InvPost.SyvovexServiceTest.InvoiceAPI.UploadCancelAllowance
            Return MyBase.Channel.UploadCancelAllowance(request)
        End Function
        
        ''' <summary>
        ''' Follows the same pattern as UploadCancelInvoice: fill a request, call through the
        ''' interface, return the reply's string. The first element is allowancexml instead of
        ''' invoicexml.
        ''' </summary>
        Public Function UploadCancelAllowance(ByVal allowancexml As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String) As String
            Dim inValue As InvPost.SyvovexServiceTest.UploadCancelAllowanceRequest = New InvPost.SyvovexServiceTest.UploadCancelAllowanceRequest()
            inValue.allowancexml = allowancexml
            inValue.officeid = officeid
            inValue.posno = posno
            inValue.posid = posid
            ' Calling through the interface reaches the typed overload above, because only that
            ' overload implements UploadCancelAllowance. This string overload does not.
            Dim retVal As InvPost.SyvovexServiceTest.UploadCancelAllowanceResponse = CType(Me,InvPost.SyvovexServiceTest.InvoiceAPI).UploadCancelAllowance(inValue)
            ' Hands back the reply text unparsed. It is Nothing when the reply has no return
            ' element.
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Typed overload for callers that want the whole response object instead of just its
        ''' string.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ApplyInvoiceNumber(ByVal request As InvPost.SyvovexServiceTest.ApplyInvoiceNumberRequest) As InvPost.SyvovexServiceTest.ApplyInvoiceNumberResponse Implements InvPost.SyvovexServiceTest.InvoiceAPI.ApplyInvoiceNumber
            Return MyBase.Channel.ApplyInvoiceNumber(request)
        End Function
        
        ''' <summary>
        ''' Year and month go out as plain strings. No padding, range check or calendar conversion
        ''' happens here, so the caller must already supply the service's format.
        ''' </summary>
        Public Function ApplyInvoiceNumber(ByVal year As String, ByVal month As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String) As String
            ' The request has five members and no invoicetype, unlike RegisterInvoiceNumber, which
            ' takes invoicetype between month and officeid.
            Dim inValue As InvPost.SyvovexServiceTest.ApplyInvoiceNumberRequest = New InvPost.SyvovexServiceTest.ApplyInvoiceNumberRequest()
            inValue.year = year
            inValue.month = month
            inValue.officeid = officeid
            inValue.posno = posno
            inValue.posid = posid
            ' Routed through the interface to the typed ApplyInvoiceNumber overload, which passes
            ' the request to the channel.
            Dim retVal As InvPost.SyvovexServiceTest.ApplyInvoiceNumberResponse = CType(Me,InvPost.SyvovexServiceTest.InvoiceAPI).ApplyInvoiceNumber(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Sends the typed DateTimeSync request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function DateTimeSync(ByVal request As InvPost.SyvovexServiceTest.DateTimeSyncRequest) As InvPost.SyvovexServiceTest.DateTimeSyncResponse Implements InvPost.SyvovexServiceTest.InvoiceAPI.DateTimeSync
            Return MyBase.Channel.DateTimeSync(request)
        End Function
        
        ''' <summary>
        ''' Returns the service's reply as a string. Turning it into a time and setting the clock
        ''' are left to the caller.
        ''' </summary>
        Public Function DateTimeSync(ByVal officeid As String, ByVal posno As String, ByVal posid As String) As String
            ' Only the three shared identifiers go out. No time value is sent from the client
            ' side.
            Dim inValue As InvPost.SyvovexServiceTest.DateTimeSyncRequest = New InvPost.SyvovexServiceTest.DateTimeSyncRequest()
            inValue.officeid = officeid
            inValue.posno = posno
            inValue.posid = posid
            ' Goes through the interface cast to the typed overload, as the other string overloads
            ' do.
            Dim retVal As InvPost.SyvovexServiceTest.DateTimeSyncResponse = CType(Me,InvPost.SyvovexServiceTest.InvoiceAPI).DateTimeSync(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Sends the typed TakeInvoiceNumber request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TakeInvoiceNumber(ByVal request As InvPost.SyvovexServiceTest.TakeInvoiceNumberRequest) As InvPost.SyvovexServiceTest.TakeInvoiceNumberResponse Implements InvPost.SyvovexServiceTest.InvoiceAPI.TakeInvoiceNumber
            Return MyBase.Channel.TakeInvoiceNumber(request)
        End Function
        
        ''' <summary>
        ''' applyid has to be a value the service already knows. This client does not check it
        ''' before sending.
        ''' </summary>
        Public Function TakeInvoiceNumber(ByVal applyid As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String) As String
            ' applyid takes the first position, Order 0, ahead of the shared identifiers.
            Dim inValue As InvPost.SyvovexServiceTest.TakeInvoiceNumberRequest = New InvPost.SyvovexServiceTest.TakeInvoiceNumberRequest()
            inValue.applyid = applyid
            inValue.officeid = officeid
            inValue.posno = posno
            inValue.posid = posid
            ' Reaches the channel through the typed overload, and the reply's return string is the
            ' result.
            Dim retVal As InvPost.SyvovexServiceTest.TakeInvoiceNumberResponse = CType(Me,InvPost.SyvovexServiceTest.InvoiceAPI).TakeInvoiceNumber(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Sends the typed UploadInvoice request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UploadInvoice(ByVal request As InvPost.SyvovexServiceTest.UploadInvoiceRequest) As InvPost.SyvovexServiceTest.UploadInvoiceResponse Implements InvPost.SyvovexServiceTest.InvoiceAPI.UploadInvoice
            Return MyBase.Channel.UploadInvoice(request)
        End Function
        
        ''' <summary>
        ''' invoicexml is sent as escaped text, so it must already be a complete document. This
        ''' client does not validate it.
        ''' </summary>
        Public Function UploadInvoice(ByVal invoicexml As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String) As String
            ' Copies the four arguments into a new request in the order the message contract
            ' expects.
            Dim inValue As InvPost.SyvovexServiceTest.UploadInvoiceRequest = New InvPost.SyvovexServiceTest.UploadInvoiceRequest()
            inValue.invoicexml = invoicexml
            inValue.officeid = officeid
            inValue.posno = posno
            inValue.posid = posid
            Dim retVal As InvPost.SyvovexServiceTest.UploadInvoiceResponse = CType(Me,InvPost.SyvovexServiceTest.InvoiceAPI).UploadInvoice(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Sends the typed QueryLoveCode request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function QueryLoveCode(ByVal request As InvPost.SyvovexServiceTest.QueryLoveCodeRequest) As InvPost.SyvovexServiceTest.QueryLoveCodeResponse Implements InvPost.SyvovexServiceTest.InvoiceAPI.QueryLoveCode
            Return MyBase.Channel.QueryLoveCode(request)
        End Function
        
        ''' <summary>
        ''' Only the office and till identifiers are sent. The reply string carries the whole
        ''' result.
        ''' </summary>
        Public Function QueryLoveCode(ByVal officeid As String, ByVal posno As String, ByVal posid As String) As String
            Dim inValue As InvPost.SyvovexServiceTest.QueryLoveCodeRequest = New InvPost.SyvovexServiceTest.QueryLoveCodeRequest()
            inValue.officeid = officeid
            inValue.posno = posno
            inValue.posid = posid
            ' Calls the typed overload through the interface and returns its return field
            ' unchanged.
            Dim retVal As InvPost.SyvovexServiceTest.QueryLoveCodeResponse = CType(Me,InvPost.SyvovexServiceTest.InvoiceAPI).QueryLoveCode(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Sends the typed QueryOfficeInfo request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function QueryOfficeInfo(ByVal request As InvPost.SyvovexServiceTest.QueryOfficeInfoRequest) As InvPost.SyvovexServiceTest.QueryOfficeInfoResponse Implements InvPost.SyvovexServiceTest.InvoiceAPI.QueryOfficeInfo
            Return MyBase.Channel.QueryOfficeInfo(request)
        End Function
        
        ''' <summary>
        ''' Sends only the office and till identifiers and returns the reply string as is. Any
        ''' parsing of the result is left to the caller.
        ''' </summary>
        Public Function QueryOfficeInfo(ByVal officeid As String, ByVal posno As String, ByVal posid As String) As String
            Dim inValue As InvPost.SyvovexServiceTest.QueryOfficeInfoRequest = New InvPost.SyvovexServiceTest.QueryOfficeInfoRequest()
            inValue.officeid = officeid
            inValue.posno = posno
            inValue.posid = posid
            ' Routed through the interface to the typed overload, so this string overload does not
            ' call itself.
            Dim retVal As InvPost.SyvovexServiceTest.QueryOfficeInfoResponse = CType(Me,InvPost.SyvovexServiceTest.InvoiceAPI).QueryOfficeInfo(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Sends the typed UploadAllowance request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UploadAllowance(ByVal request As InvPost.SyvovexServiceTest.UploadAllowanceRequest) As InvPost.SyvovexServiceTest.UploadAllowanceResponse Implements InvPost.SyvovexServiceTest.InvoiceAPI.UploadAllowance
            Return MyBase.Channel.UploadAllowance(request)
        End Function
        
        ''' <summary>
        ''' The allowance XML is passed through unchanged as a string element.
        ''' </summary>
        Public Function UploadAllowance(ByVal allowancexml As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String) As String
            Dim inValue As InvPost.SyvovexServiceTest.UploadAllowanceRequest = New InvPost.SyvovexServiceTest.UploadAllowanceRequest()
            inValue.allowancexml = allowancexml
            inValue.officeid = officeid
            inValue.posno = posno
            inValue.posid = posid
            ' The interface cast selects the typed UploadAllowance, which passes the request to
            ' the channel.
            Dim retVal As InvPost.SyvovexServiceTest.UploadAllowanceResponse = CType(Me,InvPost.SyvovexServiceTest.InvoiceAPI).UploadAllowance(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Sends the typed UploadVoidInvoice request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function UploadVoidInvoice(ByVal request As InvPost.SyvovexServiceTest.UploadVoidInvoiceRequest) As InvPost.SyvovexServiceTest.UploadVoidInvoiceResponse Implements InvPost.SyvovexServiceTest.InvoiceAPI.UploadVoidInvoice
            Return MyBase.Channel.UploadVoidInvoice(request)
        End Function
        
        ''' <summary>
        ''' This version sends a void, while UploadCancelInvoice above uses the same parameter list
        ''' for cancellations. The method name is the only thing that distinguishes them.
        ''' </summary>
        Public Function UploadVoidInvoice(ByVal invoicexml As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String) As String
            Dim inValue As InvPost.SyvovexServiceTest.UploadVoidInvoiceRequest = New InvPost.SyvovexServiceTest.UploadVoidInvoiceRequest()
            inValue.invoicexml = invoicexml
            inValue.officeid = officeid
            inValue.posno = posno
            inValue.posid = posid
            ' Goes through the typed overload. The reply's return string is handed back without
            ' inspection.
            Dim retVal As InvPost.SyvovexServiceTest.UploadVoidInvoiceResponse = CType(Me,InvPost.SyvovexServiceTest.InvoiceAPI).UploadVoidInvoice(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Sends the typed QueryInvoiceStatus request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function QueryInvoiceStatus(ByVal request As InvPost.SyvovexServiceTest.QueryInvoiceStatusRequest) As InvPost.SyvovexServiceTest.QueryInvoiceStatusResponse Implements InvPost.SyvovexServiceTest.InvoiceAPI.QueryInvoiceStatus
            Return MyBase.Channel.QueryInvoiceStatus(request)
        End Function
        
        ''' <summary>
        ''' invoicedate is forwarded exactly as given. Its format is not checked here.
        ''' </summary>
        Public Function QueryInvoiceStatus(ByVal invoicenumber As String, ByVal invoicedate As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String) As String
            ' invoicenumber and invoicedate come first, at Orders 0 and 1. The shared identifiers
            ' follow.
            Dim inValue As InvPost.SyvovexServiceTest.QueryInvoiceStatusRequest = New InvPost.SyvovexServiceTest.QueryInvoiceStatusRequest()
            inValue.invoicenumber = invoicenumber
            inValue.invoicedate = invoicedate
            inValue.officeid = officeid
            inValue.posno = posno
            inValue.posid = posid
            ' Reaches the channel through the typed overload. A missing return element yields
            ' Nothing.
            Dim retVal As InvPost.SyvovexServiceTest.QueryInvoiceStatusResponse = CType(Me,InvPost.SyvovexServiceTest.InvoiceAPI).QueryInvoiceStatus(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Sends the typed RegisterInvoiceNumber request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RegisterInvoiceNumber(ByVal request As InvPost.SyvovexServiceTest.RegisterInvoiceNumberRequest) As InvPost.SyvovexServiceTest.RegisterInvoiceNumberResponse Implements InvPost.SyvovexServiceTest.InvoiceAPI.RegisterInvoiceNumber
            Return MyBase.Channel.RegisterInvoiceNumber(request)
        End Function
        
        ''' <summary>
        ''' The argument order differs from ApplyInvoiceNumber: invoicetype comes third, before
        ''' officeid.
        ''' </summary>
        Public Function RegisterInvoiceNumber(ByVal year As String, ByVal month As String, ByVal invoicetype As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String) As String
            ' All six fields are set in the same sequence as the message contract's Order values.
            Dim inValue As InvPost.SyvovexServiceTest.RegisterInvoiceNumberRequest = New InvPost.SyvovexServiceTest.RegisterInvoiceNumberRequest()
            inValue.year = year
            inValue.month = month
            inValue.invoicetype = invoicetype
            inValue.officeid = officeid
            inValue.posno = posno
            inValue.posid = posid
            ' The interface cast picks the typed overload, which sends the request over the
            ' channel.
            Dim retVal As InvPost.SyvovexServiceTest.RegisterInvoiceNumberResponse = CType(Me,InvPost.SyvovexServiceTest.InvoiceAPI).RegisterInvoiceNumber(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Sends the typed CheckInvoiceNumber request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CheckInvoiceNumber(ByVal request As InvPost.SyvovexServiceTest.CheckInvoiceNumberRequest) As InvPost.SyvovexServiceTest.CheckInvoiceNumberResponse Implements InvPost.SyvovexServiceTest.InvoiceAPI.CheckInvoiceNumber
            Return MyBase.Channel.CheckInvoiceNumber(request)
        End Function
        
        ''' <summary>
        ''' Shares its parameter list with TakeInvoiceNumber, so a call to the wrong one of the two
        ''' still compiles.
        ''' </summary>
        Public Function CheckInvoiceNumber(ByVal applyid As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String) As String
            Dim inValue As InvPost.SyvovexServiceTest.CheckInvoiceNumberRequest = New InvPost.SyvovexServiceTest.CheckInvoiceNumberRequest()
            inValue.applyid = applyid
            inValue.officeid = officeid
            inValue.posno = posno
            inValue.posid = posid
            ' Goes through the typed overload and returns the reply's return string unchanged.
            Dim retVal As InvPost.SyvovexServiceTest.CheckInvoiceNumberResponse = CType(Me,InvPost.SyvovexServiceTest.InvoiceAPI).CheckInvoiceNumber(inValue)
            Return retVal.[return]
        End Function
    End Class
    
End Namespace
