' Defines the request and response message shapes for a SOAP web service's operations, with each
' request class paired with a response class whose single string member carries the reply. A
' client fills a request object's public fields, and WCF writes them as child elements of one
' wrapper element named after the operation; the reply's wrapper element is read back into the
' matching response object. No state is shared between calls and no input is checked, so every
' value travels as a plain string exactly as the caller set it, including whole XML documents,
' dates, years and months. The element order fixed by each member's Order value is part of the
' wire format, so reordering members or their Order values changes what the service receives.
Option Strict On
Option Explicit On


Namespace SyvovexServiceTest
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadAllowance", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class UploadAllowanceRequest
        
        ''' <summary>
        ''' Body of the UploadAllowance call. Because IsWrapped is true, the four members become
        ''' children of a single UploadAllowance element in the service namespace, written in Order
        ''' sequence 0 to 3. Form Unqualified means these children carry no namespace of their own
        ''' even though the wrapper does, and the XmlElement attribute takes effect only when
        ''' messages go through XmlSerializer. The document is sent as string content, so any markup
        ''' in it is entity-escaped: a value beginning "&lt;Allowance&gt;" goes out as
        ''' "&amp;lt;Allowance&amp;gt;". Partial lets another file add members, and any added
        ''' MessageBodyMember would join this body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public allowancexml As String
        
        ''' <summary>
        ''' Order 1 places this directly after the payload. In every request class here, officeid,
        ''' posno and posid are the last three members, so the identifying values always follow the
        ''' operation-specific ones.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public officeid As String
        
        ''' <summary>
        ''' XmlSerializer normally omits a string field that is left Nothing instead of sending it
        ''' as an empty element, so the service sees a missing posno element rather than an empty
        ''' one.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posno As String
        
        ''' <summary>
        ''' Order 3 is the highest value in this class. A new member needs its own Order value, and
        ''' moving an existing value changes the element sequence the service parses.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posid As String
        
        ''' <summary>
        ''' Lets a serializer create an empty instance and set the fields one at a time when reading
        ''' a message. Callers can also use it and assign the public fields afterwards.
        ''' DebuggerStepThrough on the class makes the debugger step over this constructor and the
        ''' other one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets all four members in the same order as their Order values. Arguments are stored as
        ''' given, with no trimming, validation or null checks, so a Nothing argument leaves that
        ''' field Nothing.
        ''' </summary>
        Public Sub New(ByVal allowancexml As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String)
            MyBase.New
            ' The Me qualifier is required because each parameter shadows the field of the same
            ' name. Without it, the assignment would write the parameter to itself and leave the
            ' field Nothing.
            Me.allowancexml = allowancexml
            Me.officeid = officeid
            Me.posno = posno
            Me.posid = posid
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadAllowanceResponse", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class UploadAllowanceResponse
        
        ''' <summary>
        ''' The brackets are needed because Return is a Visual Basic keyword. They give the field
        ''' the plain name return, so the reply element inside the UploadAllowanceResponse wrapper
        ''' is matched to it. The string is stored as received and is not interpreted here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As String
        
        ''' <summary>
        ''' Used when a reply is read. The instance starts with [return] as Nothing until the body
        ''' element is found and assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Builds a response directly, for example to stand in for a service reply.
        ''' </summary>
        Public Sub New(ByVal [return] As String)
            MyBase.New
            ' Me.[return] is the field and the unqualified [return] on the right is the parameter.
            ' Dropping Me would assign the parameter to itself.
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadCancelInvoice", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class UploadCancelInvoiceRequest
        
        ''' <summary>
        ''' Same four-member layout as UploadAllowanceRequest. The differences are the invoice
        ''' document at Order 0 and the wrapper name UploadCancelInvoice, so on the wire the two
        ''' differ only by wrapper and first child element names.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public invoicexml As String
        
        ''' <summary>
        ''' Identifying values again occupy Order 1 to 3 after the payload, matching the other
        ''' document-upload requests.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public officeid As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posno As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posid As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The argument order is payload first, then the three identifying values, mirroring the
        ''' Order values. All four are strings, so swapped arguments still compile.
        ''' </summary>
        Public Sub New(ByVal invoicexml As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String)
            MyBase.New
            Me.invoicexml = invoicexml
            Me.officeid = officeid
            Me.posno = posno
            Me.posid = posid
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadCancelInvoiceResponse", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class UploadCancelInvoiceResponse
        
        ''' <summary>
        ''' Holds the single return element of the UploadCancelInvoiceResponse wrapper. Any status
        ''' or error text the service sends stays inside this string.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="QueryInvoiceStatus", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class QueryInvoiceStatusRequest
        
        ''' <summary>
        ''' Five members at Order 0 to 4. For example, new QueryInvoiceStatusRequest(n, d, o, p, i)
        ''' produces a QueryInvoiceStatus wrapper whose children are invoicenumber, invoicedate,
        ''' officeid, posno and posid, in that order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public invoicenumber As String
        
        ''' <summary>
        ''' A String rather than a Date, so no date formatting happens here. The text the caller
        ''' supplies is exactly what the service receives, and any expected format has to be
        ''' produced before this field is set.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public invoicedate As String
        
        ''' <summary>
        ''' Order 2 here, not 1, because two query values precede the identifying trio.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public officeid As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posno As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posid As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The five parameters follow the Order values. Because all are strings, passing the date
        ''' before the number still compiles but puts each value in the other's element.
        ''' </summary>
        Public Sub New(ByVal invoicenumber As String, ByVal invoicedate As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String)
            MyBase.New
            Me.invoicenumber = invoicenumber
            Me.invoicedate = invoicedate
            Me.officeid = officeid
            Me.posno = posno
            Me.posid = posid
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="QueryInvoiceStatusResponse", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class QueryInvoiceStatusResponse
        
        ''' <summary>
        ''' The status comes back as one string in the QueryInvoiceStatusResponse wrapper. Reading
        ''' any structure out of it is up to the caller.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="QueryOfficeInfo", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class QueryOfficeInfoRequest
        
        ''' <summary>
        ''' Carries only the three identifying values, so officeid takes Order 0 here instead of
        ''' following a payload as it does in the upload requests.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public officeid As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posno As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posid As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the three identifying values in Order sequence. The same constructor shape appears
        ''' in QueryLoveCodeRequest and DateTimeSyncRequest.
        ''' </summary>
        Public Sub New(ByVal officeid As String, ByVal posno As String, ByVal posid As String)
            MyBase.New
            Me.officeid = officeid
            Me.posno = posno
            Me.posid = posid
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckInvoiceNumber", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class CheckInvoiceNumberRequest
        
        ''' <summary>
        ''' The applyid value goes first at Order 0, then the identifying trio at 1 to 3, inside a
        ''' CheckInvoiceNumber wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public applyid As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public officeid As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posno As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posid As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the four strings unchanged. An empty applyid is sent as an empty element, while
        ''' Nothing is normally omitted.
        ''' </summary>
        Public Sub New(ByVal applyid As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String)
            MyBase.New
            Me.applyid = applyid
            Me.officeid = officeid
            Me.posno = posno
            Me.posid = posid
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="CheckInvoiceNumberResponse", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class CheckInvoiceNumberResponse
        
        ''' <summary>
        ''' Holds the single reply string of the CheckInvoiceNumberResponse wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="QueryLoveCodeResponse", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class QueryLoveCodeResponse
        
        ''' <summary>
        ''' This response class appears before its request class in the file. Class declaration
        ''' order has no effect on serialization, because only the wrapper name and member
        ''' attributes shape the message.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Lets a response be built by hand with a chosen return value, for example to exercise
        ''' code that reads the reply without calling the service.
        ''' </summary>
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadCancelAllowance", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class UploadCancelAllowanceRequest
        
        ''' <summary>
        ''' Same layout as UploadAllowanceRequest, with allowancexml at Order 0, but the wrapper is
        ''' UploadCancelAllowance. The element names inside are identical, so only the wrapper name
        ''' separates an upload from a cancellation.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public allowancexml As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public officeid As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posno As String
        
        ''' <summary>
        ''' The last member at Order 3, keeping the identifying trio at the end, as in every other
        ''' request.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posid As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The parameter order matches the Order values. The allowance document is passed as text
        ''' and escaped on the wire, not embedded as child XML.
        ''' </summary>
        Public Sub New(ByVal allowancexml As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String)
            MyBase.New
            Me.allowancexml = allowancexml
            Me.officeid = officeid
            Me.posno = posno
            Me.posid = posid
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadInvoice", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class UploadInvoiceRequest
        
        ''' <summary>
        ''' Body of UploadInvoice. The invoicexml element is at Order 0, followed by officeid, posno
        ''' and posid, and the document string is entity-escaped when serialized.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public invoicexml As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public officeid As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posno As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posid As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' All four strings are assigned unchanged. A caller building an upload must have produced
        ''' the complete document text first, because nothing here builds or checks it.
        ''' </summary>
        Public Sub New(ByVal invoicexml As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String)
            MyBase.New
            Me.invoicexml = invoicexml
            Me.officeid = officeid
            Me.posno = posno
            Me.posid = posid
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegisterInvoiceNumber", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class RegisterInvoiceNumberRequest
        
        ''' <summary>
        ''' Six members, the most of any request here: year, month and invoicetype at Order 0 to 2,
        ''' then the identifying values at 3 to 5. Year and month are strings, so digit count and
        ''' leading zeros are whatever the caller passes.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public year As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public month As String
        
        ''' <summary>
        ''' Order 2 places invoicetype after year and month, and its values are passed through
        ''' without checking.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public invoicetype As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public officeid As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posno As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posid As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Six parameters of the same type, so swapping year and month compiles silently. Callers
        ''' must keep the argument order aligned with the Order values, year first and posid last.
        ''' </summary>
        Public Sub New(ByVal year As String, ByVal month As String, ByVal invoicetype As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String)
            MyBase.New
            Me.year = year
            Me.month = month
            Me.invoicetype = invoicetype
            Me.officeid = officeid
            Me.posno = posno
            ' This is the last of six assignments. Each uses Me because the parameters share the
            ' field names.
            Me.posid = posid
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="RegisterInvoiceNumberResponse", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class RegisterInvoiceNumberResponse
        
        ''' <summary>
        ''' Holds the reply to RegisterInvoiceNumber as one string in its wrapper. Any numbers it
        ''' contains must be parsed by the caller.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="QueryOfficeInfoResponse", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class QueryOfficeInfoResponse
        
        ''' <summary>
        ''' Holds the reply to QueryOfficeInfo. Like every response here, it has exactly one member
        ''' at Order 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="QueryLoveCode", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class QueryLoveCodeRequest
        
        ''' <summary>
        ''' Same three members and Order values as QueryOfficeInfoRequest and DateTimeSyncRequest.
        ''' The three differ on the wire only by the wrapper element name QueryLoveCode.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public officeid As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posno As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posid As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns the identifying trio in Order sequence, with no validation.
        ''' </summary>
        Public Sub New(ByVal officeid As String, ByVal posno As String, ByVal posid As String)
            MyBase.New
            Me.officeid = officeid
            Me.posno = posno
            Me.posid = posid
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadCancelAllowanceResponse", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class UploadCancelAllowanceResponse
        
        ''' <summary>
        ''' Holds the reply to UploadCancelAllowance in its return element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadInvoiceResponse", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class UploadInvoiceResponse
        
        ''' <summary>
        ''' Holds the reply to UploadInvoice in its return element. An absent element leaves the
        ''' field Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DateTimeSync", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class DateTimeSyncRequest
        
        ''' <summary>
        ''' Body of DateTimeSync, which carries only the identifying values at Order 0 to 2 inside a
        ''' DateTimeSync wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public officeid As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posno As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posid As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the three strings as given, in the same order as the Order values.
        ''' </summary>
        Public Sub New(ByVal officeid As String, ByVal posno As String, ByVal posid As String)
            MyBase.New
            Me.officeid = officeid
            Me.posno = posno
            Me.posid = posid
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DateTimeSyncResponse", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Partial Public Class DateTimeSyncResponse
        
        ''' <summary>
        ''' The time value comes back as a string like every other reply here. Converting it to a
        ''' Date, and choosing the format for that conversion, is left to the caller.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Builds a reply object directly, and sets [return] to the given string without parsing
        ''' it.
        ''' </summary>
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
End Namespace
