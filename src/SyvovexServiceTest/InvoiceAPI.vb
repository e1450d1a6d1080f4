' Declares the client-side SOAP contract for a remote invoice web service, used through the WCF
' channel stack rather than implemented locally. Each of the thirteen operations takes one request
' wrapper object and returns one response wrapper, so each call's parameters and results travel
' inside those message types instead of as separate arguments. All operations use XmlSerializer
' formatting, so the wrapper types' XML serialization attributes decide the element names on the
' wire. Operations do not depend on each other in this interface; any ordering between calls is up
' to the remote service.
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace SyvovexServiceTest
    
    ''' <summary>
    ''' ConfigurationName must match the contract attribute of an endpoint element in the
    ''' application's configuration, or a client built from config cannot find its endpoint. The
    ''' Namespace becomes the XML namespace of the messages, so it has to equal the service's
    ''' namespace exactly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://webservice.syvovex.com/", ConfigurationName:="SyvovexServiceTest.InvoiceAPI")>  _
    Public Interface InvoiceAPI
        
        ''' <summary>
        ''' Action and ReplyAction follow one pattern in every operation: the contract namespace,
        ''' the interface name, the operation name, then Request or Response. WCF matches messages
        ''' by these strings, not by the method name, so renaming the method keeps calls working
        ''' while editing an Action breaks them.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservice.syvovex.com/InvoiceAPI/ApplyInvoiceNumberRequest", ReplyAction:="http://webservice.syvovex.com/InvoiceAPI/ApplyInvoiceNumberResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ApplyInvoiceNumber(ByVal request As ApplyInvoiceNumberRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> ApplyInvoiceNumberResponse
        
        ''' <summary>
        ''' This operation declares a typed fault whose detail is IOException. A matching service
        ''' fault reaches the caller as FaultException(Of IOException), while undeclared faults
        ''' arrive as a plain FaultException.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservice.syvovex.com/InvoiceAPI/UploadVoidInvoiceRequest", ReplyAction:="http://webservice.syvovex.com/InvoiceAPI/UploadVoidInvoiceResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.FaultContractAttribute(GetType(System.IO.IOException), Action:="http://webservice.syvovex.com/InvoiceAPI/UploadVoidInvoice/Fault/IOException", Name:="IOException")>  _
        Function UploadVoidInvoice(ByVal request As UploadVoidInvoiceRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> UploadVoidInvoiceResponse
        
        ''' <summary>
        ''' No FaultContract is declared here, so any service fault from this call surfaces only as
        ''' an untyped FaultException.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservice.syvovex.com/InvoiceAPI/TakeInvoiceNumberRequest", ReplyAction:="http://webservice.syvovex.com/InvoiceAPI/TakeInvoiceNumberResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function TakeInvoiceNumber(ByVal request As TakeInvoiceNumberRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> TakeInvoiceNumberResponse
        
        ''' <summary>
        ''' This is the only operation whose fault detail type is System.Exception rather than
        ''' IOException. Callers catching FaultException(Of IOException) will therefore miss faults
        ''' from this call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservice.syvovex.com/InvoiceAPI/UploadAllowanceRequest", ReplyAction:="http://webservice.syvovex.com/InvoiceAPI/UploadAllowanceResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.FaultContractAttribute(GetType(System.Exception), Action:="http://webservice.syvovex.com/InvoiceAPI/UploadAllowance/Fault/Exception", Name:="Exception")>  _
        Function UploadAllowance(ByVal request As UploadAllowanceRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> UploadAllowanceResponse
        
        ''' <summary>
        ''' SupportFaults:=true lets the XmlSerializer, not the DataContractSerializer, read the
        ''' IOException fault detail. Without it the declared fault type would not be deserialized
        ''' in this format.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservice.syvovex.com/InvoiceAPI/UploadCancelInvoiceRequest", ReplyAction:="http://webservice.syvovex.com/InvoiceAPI/UploadCancelInvoiceResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.FaultContractAttribute(GetType(System.IO.IOException), Action:="http://webservice.syvovex.com/InvoiceAPI/UploadCancelInvoice/Fault/IOException", Name:="IOException")>  _
        Function UploadCancelInvoice(ByVal request As UploadCancelInvoiceRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> UploadCancelInvoiceResponse
        
        ''' <summary>
        ''' MessageParameter Name "return" sets the element name the response body is expected
        ''' under. Changing it breaks deserialization of the reply even though the .NET signature
        ''' stays the same.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservice.syvovex.com/InvoiceAPI/QueryInvoiceStatusRequest", ReplyAction:="http://webservice.syvovex.com/InvoiceAPI/QueryInvoiceStatusResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.FaultContractAttribute(GetType(System.IO.IOException), Action:="http://webservice.syvovex.com/InvoiceAPI/QueryInvoiceStatus/Fault/IOException", Name:="IOException")>  _
        Function QueryInvoiceStatus(ByVal request As QueryInvoiceStatusRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> QueryInvoiceStatusResponse
        
        ''' <summary>
        ''' A query with no declared fault, so error handling for it has to rely on the general
        ''' FaultException and CommunicationException paths.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservice.syvovex.com/InvoiceAPI/QueryOfficeInfoRequest", ReplyAction:="http://webservice.syvovex.com/InvoiceAPI/QueryOfficeInfoResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function QueryOfficeInfo(ByVal request As QueryOfficeInfoRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> QueryOfficeInfoResponse
        
        ''' <summary>
        ''' Typed IOException fault like the other upload and status calls. The request wrapper
        ''' alone defines which values are sent to be checked.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservice.syvovex.com/InvoiceAPI/CheckInvoiceNumberRequest", ReplyAction:="http://webservice.syvovex.com/InvoiceAPI/CheckInvoiceNumberResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.FaultContractAttribute(GetType(System.IO.IOException), Action:="http://webservice.syvovex.com/InvoiceAPI/CheckInvoiceNumber/Fault/IOException", Name:="IOException")>  _
        Function CheckInvoiceNumber(ByVal request As CheckInvoiceNumberRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> CheckInvoiceNumberResponse
        
        ''' <summary>
        ''' No typed fault is declared. The wrapper pair follows the same Request/Response naming
        ''' used by every operation in this contract.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservice.syvovex.com/InvoiceAPI/QueryLoveCodeRequest", ReplyAction:="http://webservice.syvovex.com/InvoiceAPI/QueryLoveCodeResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function QueryLoveCode(ByVal request As QueryLoveCodeRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> QueryLoveCodeResponse
        
        ''' <summary>
        ''' Declares the same IOException fault contract as UploadCancelInvoice, so both
        ''' cancellation calls can share one typed catch block.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservice.syvovex.com/InvoiceAPI/UploadCancelAllowanceRequest", ReplyAction:="http://webservice.syvovex.com/InvoiceAPI/UploadCancelAllowanceResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.FaultContractAttribute(GetType(System.IO.IOException), Action:="http://webservice.syvovex.com/InvoiceAPI/UploadCancelAllowance/Fault/IOException", Name:="IOException")>  _
        Function UploadCancelAllowance(ByVal request As UploadCancelAllowanceRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> UploadCancelAllowanceResponse
        
        ''' <summary>
        ''' IOException is declared as the typed fault. Adding another FaultContract requires that
        ''' the service actually emits that detail type under the matching Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservice.syvovex.com/InvoiceAPI/UploadInvoiceRequest", ReplyAction:="http://webservice.syvovex.com/InvoiceAPI/UploadInvoiceResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.FaultContractAttribute(GetType(System.IO.IOException), Action:="http://webservice.syvovex.com/InvoiceAPI/UploadInvoice/Fault/IOException", Name:="IOException")>  _
        Function UploadInvoice(ByVal request As UploadInvoiceRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> UploadInvoiceResponse
        
        ''' <summary>
        ''' Unlike most upload calls this one declares no fault contract, so service errors are not
        ''' typed here.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservice.syvovex.com/InvoiceAPI/RegisterInvoiceNumberRequest", ReplyAction:="http://webservice.syvovex.com/InvoiceAPI/RegisterInvoiceNumberResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function RegisterInvoiceNumber(ByVal request As RegisterInvoiceNumberRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> RegisterInvoiceNumberResponse
        
        ''' <summary>
        ''' Takes and returns wrapper messages like every other operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://webservice.syvovex.com/InvoiceAPI/DateTimeSyncRequest", ReplyAction:="http://webservice.syvovex.com/InvoiceAPI/DateTimeSyncResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DateTimeSync(ByVal request As DateTimeSyncRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> DateTimeSyncResponse
    End Interface
End Namespace
